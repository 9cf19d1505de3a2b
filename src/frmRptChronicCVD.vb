''' <summary>
''' Builds a report of risk levels (CVD 1–5) for people on the chronic register whose CHRONIC codes
''' match E10–E14 or I1, over a date range chosen in two pickers. cmdProcess_Click can first score
''' everyone through cvdProcess. For each person that runs CheckDM, which gathers diabetes,
''' blood-pressure, smoking and lab inputs into shared tmp fields, and then CheckCVD, which looks
''' the level up in l_cvd and writes an n_cvd row. ShowData then reads n_cvd back as per-village
''' counts, and ShowData2 lists individuals under village, level and area filters. Both display
''' paths also fill DataTables (dsRpt2, dsRpt) that the two print buttons pass to local RDLC
''' reports; those buttons stay disabled until a display has produced rows.
''' </summary>
Public Class frmRptChronicCVD
    Private ds As DataSet
    ''' <summary>
    ''' Per-person rows for the name-list report; DisplayData2 rebuilds it and cmdPrintReport2_Click
    ''' binds its first table.
    ''' </summary>
    Private dsRpt As New DataSet
    ''' <summary>
    ''' Per-village rows for the summary report; DisplayData rebuilds it and cmdPrintReport1_Click
    ''' binds its first table.
    ''' </summary>
    Private dsRpt2 As New DataSet
    ''' <summary>
    ''' One report data source shared by both print handlers; each handler renames it and points it
    ''' at its own table before adding it to a new viewer.
    ''' </summary>
    Private CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
    ''' <summary>
    ''' Start and end of the range as Gregorian yyyyMMdd strings, pasted unquoted into SQL and so
    ''' compared as numbers; each method that queries by date rebuilds them from the pickers first.
    ''' </summary>
    Dim tmpDate1 As String = ""
    Dim tmpDate2 As String = ""
    Dim tmpPid As String = ""
    ''' <summary>
    ''' tmpDM through tmpSBP2_DATE, apart from tmpAge and tmpSex, hold scratch state for one person:
    ''' CheckDM resets and fills them and CheckCVD reads them, so the two must run in that order for
    ''' the same person.
    ''' </summary>
    Dim tmpDM As String = ""
    Dim tmpSBP As String = ""
    Dim tmpDBP As String = ""
    Dim tmpSBP1 As String = ""
    Dim tmpDBP1 As String = ""
    Dim tmpSBP2 As String = ""
    Dim tmpDBP2 As String = ""
    Dim tmpSmoke As String = ""
    Dim tmpCHOL As String = ""
    Dim tmpCHOL_DATE As String = ""
    ''' <summary>
    ''' Set by cvdProcess from the person query before CheckDM runs; CheckDM does not reset them.
    ''' </summary>
    Dim tmpAge As String = ""
    Dim tmpSex As String = ""
    Dim tmpCVD As String = ""
    Dim tmpCHOLRESULT As String = ""
    Dim tmpSBP1_DATE As String = ""
    Dim tmpSBP2_DATE As String = ""

    Private Sub frmRptChronicCVD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both print buttons stay off until a display method has built the table their report
        ' needs.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        ' These labels show the processed range and stay blank until cmdProcess_Click runs;
        ' DisplayData and DisplayData2 copy Label4 into the report header.
        Me.Label4.Text = ""
        Me.Label3.Text = ""


        ' Zero-width TAMBON and VILLAGE columns keep the area keys on each row without showing
        ' them; DisplayData adds subitems in exactly this column order.
        With ListView1
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 100, HorizontalAlignment.Right)
            .Columns.Add("ประเมิน", 100, HorizontalAlignment.Right)
            .Columns.Add("เสี่ยง <10%", 100, HorizontalAlignment.Right)
            .Columns.Add("เสี่ยง 10 - < 20%", 100, HorizontalAlignment.Right)
            .Columns.Add("เสี่ยง 20 - < 30%", 100, HorizontalAlignment.Right)
            .Columns.Add("เสี่ยง 30 - < 40%", 100, HorizontalAlignment.Right)
            .Columns.Add("เสี่ยง => 40%", 100, HorizontalAlignment.Right)
        End With
        Me.ListView1.View = View.Details
        Me.ListView1.GridLines = True

        ' ROWID and DATE_SERV are hidden by zero width; DisplayData2 adds subitems in this column
        ' order, and ListView2_DoubleClick reads the PID from subitem 1.
        With ListView2
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ประเมิน", 100, HorizontalAlignment.Center)
            .Columns.Add("ความเสี่ยง", 100, HorizontalAlignment.Center)
            .Columns.Add("ผู้ประเมิน", 120, HorizontalAlignment.Left)
        End With
        Me.ListView2.View = View.Details
        Me.ListView2.GridLines = True

        ' AutoDate must set the pickers before the range strings are derived from them.
        AutoDate()
        ' Subtracting 543 turns the picker's Buddhist-era year into the Gregorian year stored in
        ' the tables: a picker on 1 Oct 2567 formats as 25671001 and yields 2024 joined to 1001,
        ' giving 20241001.
        tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543).ToString & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543).ToString & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
    End Sub
    ''' <summary>
    ''' Presets the pickers to the October-to-September year that contains the server date. The
    ''' first four characters of MySQL_Sysdate are the year in the pickers' era, and characters 5–6
    ''' are the month. Months 1–9 belong to the year that began the previous October: month 05 of
    ''' 2567 gives 01/10/2566 to 30/09/2567, while month 11 of 2567 gives 01/10/2567 to 30/09/2568.
    ''' </summary>
    Private Sub AutoDate()
        Dim strYear As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)
        Dim strMonth As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 2)
        If CInt(strMonth) < 10 Then
            ' Subtraction binds tighter than &, so strYear - 1 is computed as a number before it
            ' is joined; the current culture then converts the dd/MM/yyyy text to the date
            ' assigned to Value.
            DateTimePicker1.Value = "01/10/" & strYear - 1
            DateTimePicker2.Value = "30/09/" & strYear
        Else
            DateTimePicker1.Value = "01/10/" & strYear
            DateTimePicker2.Value = "30/09/" & strYear + 1
        End If
    End Sub
    ''' <summary>
    ''' Runs a full refresh. It checks that a target group is chosen, rebuilds the range and labels,
    ''' reloads the village picker, optionally scores everyone (CheckBox2) and redraws the village
    ''' summary. The name list is cleared and its print disabled because its rows no longer match
    ''' the new range.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcess.Click
        ' ShowData and ShowData2 build their area filter from these three buttons, so processing
        ' is refused while none is selected.
        If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False Then
            MessageBox.Show("กรุณาเลือกกลุ่มเป้าหมายก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        ' Same derivation as in the load handler; the subtraction happens before &, so the result
        ' is the numeric year followed by MMdd.
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        Me.Label4.Text = DateTimePicker1.Value.ToString("d MMM yyyy")
        Me.Label3.Text = DateTimePicker2.Value.ToString("d MMM yyyy")
        ' Unbinding first stops the old list from lingering when the new query returns no rows,
        ' because the rebinding below is skipped then.
        cboVillage.DataSource = Nothing
        ' The first half of the union lists numbered villages, keyed as
        ' changwat+ampur+tambon+village, which is 8 characters or 00000000 when the person has no
        ' home row. The second half lists village '00' entries, one per VILLANAME, with VILLANAME
        ' appended to the key, so that key is longer than 8 characters when VILLANAME has text.
        ' ShowData2 uses the key length to choose which column to match. REPLACE collapses the
        ' label built for a missing tambon with village 00 into the bare fallback label.
        Dim dsVill As DataSet = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT REPLACE(CONCAT('ต.',IFNULL(D.TAMBOL_NAME,'นอกเขตฯ'),' ม.', IFNULL(C.VILLAGE,'00')),'ต.นอกเขตฯ ม.00','นอกเขตฯ') AS VILLNAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLAGE),'00000000') AS TV,TAMBOL_ID,C.VILLAGE,VILLANAME " & _
                                                       "FROM m_chronic A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN l_cat D ON(C.TAMBON = TAMBOL_ID AND C.AMPUR = D.AMPHUR_ID AND C.CHANGWAT = D.PROVINCE_ID) " & _
                                                       "WHERE IFNULL(C.VILLAGE,'') <> '00' GROUP BY C.TAMBON,C.VILLAGE) UNION " & _
                                                       "(SELECT CONCAT('ต.',IFNULL(D.TAMBOL_NAME,'นอกเขตฯ'),' ', VILLANAME) AS VILLNAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLANAME),'00000000') AS TV,TAMBOL_ID,C.VILLAGE,VILLANAME " & _
                                                       "FROM m_chronic A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN l_cat D ON(C.TAMBON = TAMBOL_ID AND C.AMPUR = D.AMPHUR_ID AND C.CHANGWAT = D.PROVINCE_ID) " & _
                                                       "WHERE IFNULL(C.VILLAGE,'') = '00' GROUP BY C.TAMBON,C.VILLANAME) " & _
                                                       "ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        If dsVill.Tables(0).Rows.Count > 0 Then
            With Me.cboVillage
                .DataSource = dsVill.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                ' Selecting the first entry gives ShowData2 a SelectedValue to filter on when
                ' chkVill is ticked.
                .SelectedIndex = 0
            End With
        End If

        ' Scoring writes to n_cvd, so it must finish before ShowData reads the counts back.
        If CheckBox2.Checked Then
            Call cvdProcess()
        End If
        ListView2.Items.Clear()
        cmdPrintReport2.Enabled = False
        Call ShowData()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Scores each active registry person whose CHRONIC matches the E10–E14 or I1 patterns, with
    ''' TYPEDISCH '03' and DISCHARGE '9'. GROUP BY A.PID gives one row per person even when several
    ''' m_chronic rows match. Age is in whole years to the server's current date, not to the end of
    ''' the chosen range.
    ''' </summary>
    Private Sub cvdProcess()
        Dim dsDM As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,TIMESTAMPDIFF(YEAR, BIRTH, CURDATE()) AS age,SEX", _
                                                        " m_chronic A JOIN m_person B ON(A.PID = B.PID)  ", _
                                                        " WHERE A.STATUS_AF <> '8'  AND TYPEDISCH = '03' AND (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%' OR CHRONIC LIKE '%I1%') AND DISCHARGE = '9' GROUP BY A.PID ")
        If dsDM.Tables(0).Rows.Count > 0 Then
            Dim tmpCID As String
            For i As Integer = 0 To dsDM.Tables(0).Rows.Count - 1

                ' tmpCID receives the PID, which keys every later query; tmpAge and tmpSex go into
                ' the shared fields that CheckCVD reads.
                tmpCID = dsDM.Tables(0).Rows(i).Item("PID")
                tmpAge = dsDM.Tables(0).Rows(i).Item("age")
                tmpSex = dsDM.Tables(0).Rows(i).Item("SEX")

                ' CheckDM must come first: it resets and refills the shared inputs, and CheckCVD
                ' does nothing unless they are complete.
                Call CheckDM(tmpCID)
                Call CheckCVD(tmpCID)

            Next
        End If
    End Sub
    ''' <summary>
    ''' Gathers one person's scoring inputs into the shared tmp fields. Every field is reset first,
    ''' so a person with missing data cannot inherit the previous person's values inside the
    ''' cvdProcess loop.
    ''' </summary>
    Private Sub CheckDM(ByVal strCID As String)
        tmpDM = ""
        tmpSmoke = ""
        tmpCHOL = ""
        tmpSBP1 = ""
        tmpDBP1 = ""
        tmpSBP2 = ""
        tmpDBP2 = ""
        tmpSBP = ""
        tmpDBP = ""
        tmpSBP1_DATE = ""
        tmpSBP2_DATE = ""
        tmpCHOLRESULT = ""
        tmpCHOL_DATE = ""
        ' tmpDM becomes 1 when any non-deleted row matches E10–E14 and 0 otherwise, so it is never
        ' left blank; the I1 pattern plays no part here.
        Dim dsDM As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", _
                                                        " m_chronic  ", _
                                                        " WHERE PID = '" & SqlText(strCID) & "' AND STATUS_AF <> '8'  AND TYPEDISCH = '03' AND (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') ")
        If dsDM.Tables(0).Rows.Count > 0 Then
            tmpDM = "1"
        Else
            tmpDM = "0"
        End If

        ' Takes up to the two newest readings dated before the range end. The end date is a bare
        ' yyyyMMdd number, so the comparison is numeric and the end day itself is excluded. There
        ' is no lower bound, so readings from before the range also count.
        Dim dsBP As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SBP,DBP,DATE_SERV", _
                                                        "  m_chronicfu  ", _
                                                        " WHERE PID = '" & SqlText(strCID) & "' AND STATUS_AF <> '8' AND (DATE_SERV < " & tmpDate2 & ") " & _
                                                        " ORDER BY DATE_SERV DESC " & _
                                                        " LIMIT 2 ")

        ' With a single reading only tmpSBP1 and tmpDBP1 are filled, so tmpSBP stays blank and
        ' CheckCVD skips the person; an average needs two readings.
        If dsBP.Tables(0).Rows.Count = 1 Then
            tmpSBP1 = dsBP.Tables(0).Rows(0).Item("SBP")
            tmpDBP1 = dsBP.Tables(0).Rows(0).Item("DBP")
            tmpSBP1_DATE = dsBP.Tables(0).Rows(0).Item("DATE_SERV")
        ElseIf dsBP.Tables(0).Rows.Count = 2 Then
            tmpSBP1 = dsBP.Tables(0).Rows(1).Item("SBP")
            tmpDBP1 = dsBP.Tables(0).Rows(1).Item("DBP")
            tmpSBP2 = dsBP.Tables(0).Rows(0).Item("SBP")
            tmpDBP2 = dsBP.Tables(0).Rows(0).Item("DBP")

            tmpSBP1_DATE = dsBP.Tables(0).Rows(0).Item("DATE_SERV")
            tmpSBP2_DATE = dsBP.Tables(0).Rows(1).Item("DATE_SERV")
        End If
        If tmpSBP1 <> "" And tmpSBP2 <> "" Then
            ' CInt rounds halves to even: 131 and 134 average 132.5 and store 132, while 133 and
            ' 134 average 133.5 and store 134. A non-numeric reading makes CInt throw, and nothing
            ' here catches it.
            tmpSBP = CInt((CInt(tmpSBP1) + CInt(tmpSBP2)) / 2).ToString("0")
        End If
        If tmpDBP1 <> "" And tmpDBP2 <> "" Then
            tmpDBP = CInt((CInt(tmpDBP1) + CInt(tmpDBP2)) / 2).ToString("0")
        End If

        ' Only the newest listed record inside the range counts. 1B51 or 1B52 gives tmpSmoke 0,
        ' any other listed code gives 1, and no record leaves it blank, which stops CheckCVD for
        ' this person.
        Dim dsSmoke As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ppspecial,DATE_SERV", _
                                                        " m_specialpp  ", _
                                                        " WHERE PID = '" & SqlText(strCID) & "' AND STATUS_AF <> '8' AND ppspecial IN('1B52','1B51','1B501','1B502','1B503','1B504','1B505','1B506','1B509') AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") " & _
                                                        " ORDER BY DATE_SERV DESC LIMIT 1")
        If dsSmoke.Tables(0).Rows.Count > 0 Then
            If dsSmoke.Tables(0).Rows(0).Item("ppspecial") = "1B51" Or dsSmoke.Tables(0).Rows(0).Item("ppspecial") = "1B52" Then
                tmpSmoke = "0"
            Else
                tmpSmoke = "1"
            End If
        Else
            tmpSmoke = ""
        End If
        ' Takes the newest positive result for the single LABTEST code within the range. tmpCHOL
        ' becomes 1 with the result and its date kept, or 0 when there is none, so it is never
        ' blank after this method.
        Dim dsCHOL As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DATE_SERV,LABRESULT", _
                                                        "m_labfu  ", _
                                                        " WHERE PID = '" & SqlText(strCID) & "' AND STATUS_AF <> '8'  AND LABTEST = '0541602' AND  IFNULL(LABRESULT,0) > 0 AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ")" & _
                                                        " ORDER BY DATE_SERV DESC LIMIT 1")
        If dsCHOL.Tables(0).Rows.Count > 0 Then
            tmpCHOL = "1"
            tmpCHOLRESULT = dsCHOL.Tables(0).Rows(0).Item("LABRESULT")
            tmpCHOL_DATE = dsCHOL.Tables(0).Rows(0).Item("DATE_SERV")
        Else
            tmpCHOL = "0"
        End If

    End Sub
    ''' <summary>
    ''' Looks up the person's risk level in l_cvd and records it in n_cvd. CheckDM always sets tmpDM
    ''' and tmpCHOL, so in effect the guard requires a smoking record and a two-reading systolic
    ''' average. tmpDBP is stored but plays no part in the lookup.
    ''' </summary>
    Private Sub CheckCVD(ByVal strCID As String)
        If tmpDM <> "" And tmpSmoke <> "" And tmpCHOL <> "" And tmpSBP <> "" Then
            Dim dsCVD As DataSet
            ' Without a lab result the band is chosen with CHOL_TYPE 0 alone; with one, the result
            ' must also fall inside CHOL_MIN..CHOL_MAX. Adding 0 to the quoted text makes MySQL
            ' compare it as a number, so '5.2' is compared as 5.2 rather than as text.
            If tmpCHOL = "0" Then
                dsCVD = ClsBusiness.Lc_Business.SELECT_TABLE("CVD", _
                                                            "l_cvd", _
                                                            " WHERE (" & tmpAge & " >= AGE_MIN AND " & tmpAge & " <= AGE_MAX) AND CHOL_TYPE = '" & tmpCHOL & "' AND Dm_TYPE = '" & tmpDM & "' AND SEX = '" & SqlText(tmpSex) & "' AND (" & tmpSBP & " >= SBP_MIN AND  " & tmpSBP & " <= SBP_MAX)  AND SMOKE = '" & tmpSmoke & "' ")
            Else
                dsCVD = ClsBusiness.Lc_Business.SELECT_TABLE("CVD", _
                                                            "l_cvd", _
                                                            " WHERE (" & tmpAge & " >= AGE_MIN AND " & tmpAge & " <= AGE_MAX) AND CHOL_TYPE = '" & tmpCHOL & "' AND Dm_TYPE = '" & tmpDM & "' AND SEX = '" & SqlText(tmpSex) & "' AND (" & tmpSBP & " >= SBP_MIN AND  " & tmpSBP & " <= SBP_MAX)  AND (('" & SqlText(tmpCHOLRESULT) & "' + 0) >= CHOL_MIN AND  ('" & SqlText(tmpCHOLRESULT) & "' + 0) <= CHOL_MAX) AND SMOKE = '" & tmpSmoke & "' ")
            End If

            ' When no band matches, nothing is written; when several match, the first row returned
            ' supplies the level.
            If dsCVD.Tables(0).Rows.Count > 0 Then
                tmpCVD = dsCVD.Tables(0).Rows(0).Item("CVD")

                ' Today's server date as Gregorian yyyyMMdd: a MySQL_Sysdate starting 25670515
                ' gives 20240515. This becomes DATE_SERV of the new row.
                Dim dateDM As String = ((CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4))) - 543).ToString & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
                Dim tmpCHOLDATE As String = ""
                If tmpCHOL = "1" Then
                    tmpCHOLDATE = tmpCHOL_DATE
                Else
                    tmpCHOLDATE = ""
                End If
                Dim tmpDateBP1 As String = tmpSBP1_DATE
                Dim tmpDateBP2 As String = tmpSBP2_DATE
                Dim tmpProvider As String = vPROVIDER_ID
                ' Characters 5–14 of MySQL_Sysdate are appended here, so the server date string
                ' must be at least 14 characters long or Substring throws.
                Dim dDATE_UPDATE As String = ((CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4))) - 543).ToString & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                Dim dsUpdate As DataSet
                ' Looks for a non-deleted row already dated in the same year-month by comparing
                ' the first six characters, so 20240515 is compared as 202405. Any such row blocks
                ' the write, so running again in the same month keeps the earlier result even if
                ' the inputs have changed.
                dsUpdate = ClsBusiness.Lc_Business.SELECT_TABLE("*", "n_cvd", " WHERE PID = '" & SqlText(strCID) & "' AND SUBSTR(DATE_SERV,1,6) = '" & dateDM.ToString.Substring(0, 6) & "' AND STATUS_AF <> '8' ")
                If dsUpdate.Tables(0).Rows.Count = 0 Then
                    ' Before inserting, every other non-deleted row for the person is set to
                    ' status 0, so the new row is the only status 1 row that ShowData and
                    ' ShowData2 count.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_cvd", " STATUS_AF = '0' ", " PID = '" & SqlText(strCID) & "' AND STATUS_AF <> '8' ")
                    ' HOSPCODE, PROVIDER and USER_REC come from vHcode, vPROVIDER_ID and vUSERID;
                    ' DATE_CHOL stays blank when no lab result was found.
                    Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_cvd (HOSPCODE,PID,DATE_SERV,AGE,DM,SMOKE,CHOL_TEST,CHOL_RESULT,DATE_CHOL,SBP1,DBP1,SBP2,DBP2,DATE_BP1,DATE_BP2,SBP,DBP,PROVIDER,CVD,STATUS_AF,D_UPDATE,USER_REC)", _
                                "'" & SqlText(vHcode) & "','" & SqlText(strCID) & "','" & dateDM & "','" & SqlText(tmpAge) & "','" & tmpDM & "','" & tmpSmoke & "','" & tmpCHOL & "','" & SqlText(tmpCHOLRESULT) & "','" & SqlText(tmpCHOLDATE) & "','" & SqlText(tmpSBP1) & "','" & SqlText(tmpDBP1) & "','" & SqlText(tmpSBP2) & "','" & SqlText(tmpDBP2) & "','" & SqlText(tmpDateBP1) & "','" & SqlText(tmpDateBP2) & "','" & tmpSBP & "','" & tmpDBP & "','" & SqlText(tmpProvider) & "','" & SqlText(tmpCVD) & "','1','" & dDATE_UPDATE & "','" & SqlText(vUSERID) & "'")
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds the per-village summary for the range. TAGET1 counts distinct people matching the
    ''' chronic filter, CVD counts those with a status 1 n_cvd row of any level dated in the range,
    ''' and TYPE1–TYPE5 count each level. Joining n_cvd and m_chronic can repeat a person, hence
    ''' COUNT(DISTINCT). A person assessed only outside the range, or with only status 0 rows,
    ''' counts in TAGET1 but in none of the other columns.
    ''' </summary>
    Private Sub ShowData()
        ' CDbl here produces the same yyyyMMdd string as the CInt form used elsewhere.
        tmpDate1 = ((CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4))) - 543).ToString & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = ((CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4))) - 543).ToString & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        Dim ds As DataSet
        Dim WHERE As String = ""

        Dim strWhereArea As String = ""

        WHERE = " AND  (D.CHRONIC LIKE '%I1%' OR D.CHRONIC LIKE '%E10%' OR D.CHRONIC LIKE '%E11%' OR D.CHRONIC LIKE '%E12%' OR D.CHRONIC LIKE '%E13%' OR D.CHRONIC LIKE '%E14%') AND TYPEDISCH = '03'"

        ' RadioButton1 adds no filter, RadioButton2 excludes TYPEAREA 4, and RadioButton3 keeps
        ' people whose HOSP_RX equals vHcode; IFNULL turns a missing HOSP_RX into empty text
        ' before the comparison.
        If RadioButton1.Checked = True Then
            strWhereArea = ""
        ElseIf RadioButton2.Checked = True Then
            strWhereArea = " AND TYPEAREA <> '4' "
        ElseIf RadioButton3.Checked = True Then
            strWhereArea = " AND IFNULL(D.HOSP_RX,'') = '" & SqlText(vHcode) & "'"
        End If

        ' People with no home row group under TAMBON '000000', which DisplayData labels as out of
        ' area; village '00' groups are split further by VILLANAME.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(C.VILLAGE,'') AS VILLAGE,C.VILLANAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON),'000000') AS TAMBON,COUNT(DISTINCT(A.PID)) TAGET1," & _
                                      "COUNT(DISTINCT(CASE WHEN B.STATUS_AF = '1' AND CVD IN('1','2','3','4','5') AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") THEN B.PID END)) CVD," & _
                                      "COUNT(DISTINCT(CASE WHEN B.STATUS_AF = '1' AND CVD = '1' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") THEN B.PID END)) TYPE1," & _
                                      "COUNT(DISTINCT(CASE WHEN B.STATUS_AF = '1' AND CVD = '2' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") THEN B.PID END)) TYPE2," & _
                                      "COUNT(DISTINCT(CASE WHEN B.STATUS_AF = '1' AND CVD = '3' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") THEN B.PID END)) TYPE3," & _
                                      "COUNT(DISTINCT(CASE WHEN B.STATUS_AF = '1' AND CVD = '4' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") THEN B.PID END)) TYPE4," & _
                                      "COUNT(DISTINCT(CASE WHEN B.STATUS_AF = '1' AND CVD = '5' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") THEN B.PID END)) TYPE5", _
                                      " m_person A LEFT JOIN n_cvd B ON(A.PID = B.PID) LEFT JOIN m_home C ON(A.HID = C.HID) LEFT JOIN m_chronic D ON(A.PID = D.PID)", _
                                      "  WHERE (A.STATUS_AF <> '8' AND A.DISCHARGE = '9') " & WHERE & strWhereArea & "  " & _
                                      " GROUP BY C.VILLAGE,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON),C.VILLANAME" & _
                                      " ORDER BY C.VILLAGE,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON),C.VILLANAME+0")
        ' An empty result clears the grid and disables the summary print, since dsRpt2 would
        ' otherwise still hold the previous table.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Fills ListView1 with one row per village plus a totals row, and builds the 16-column string
    ''' table that becomes dsRpt2 for the summary report. Counts are formatted with thousands
    ''' separators for the grid but passed to the report as they are.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strValue As String() = Nothing
        Dim TMP1 As Integer = 0
        Dim TMP2 As Integer = 0
        Dim TMP3 As Integer = 0
        Dim TMP4 As Integer = 0
        Dim TMP5 As Integer = 0
        Dim TMP6 As Integer = 0
        Dim TMP7 As Integer = 0
        Dim TMP8 As Integer = 0
        Dim str As String = ""
        Try
            Dim rsData As DataRow
            ListView1.Items.Clear()

            Dim dt As New DataTable
            Dim dtCol1, dtCol2, dtCol3, dtCol4, dtCol5, dtCol6, dtCol7, dtCol8, dtCol9, dtCol10, dtCol11, dtCol12, dtCol13, dtCol14, dtCol15, dtCol16 As DataColumn
            Dim drNew As DataRow
            dt.Clear()
            dtCol1 = New DataColumn("FIELD1", Type.GetType("System.String"))
            dtCol2 = New DataColumn("FIELD2", Type.GetType("System.String"))
            dtCol3 = New DataColumn("FIELD3", Type.GetType("System.String"))
            dtCol4 = New DataColumn("FIELD4", Type.GetType("System.String"))
            dtCol5 = New DataColumn("FIELD5", Type.GetType("System.String"))
            dtCol6 = New DataColumn("FIELD6", Type.GetType("System.String"))
            dtCol7 = New DataColumn("FIELD7", Type.GetType("System.String"))
            dtCol8 = New DataColumn("FIELD8", Type.GetType("System.String"))
            dtCol9 = New DataColumn("FIELD9", Type.GetType("System.String"))
            dtCol10 = New DataColumn("FIELD10", Type.GetType("System.String"))
            dtCol11 = New DataColumn("FIELD11", Type.GetType("System.String"))
            dtCol12 = New DataColumn("FIELD12", Type.GetType("System.String"))
            dtCol13 = New DataColumn("FIELD13", Type.GetType("System.String"))
            dtCol14 = New DataColumn("FIELD14", Type.GetType("System.String"))
            dtCol15 = New DataColumn("FIELD15", Type.GetType("System.String"))
            dtCol16 = New DataColumn("FIELD16", Type.GetType("System.String"))

            dt.Columns.Add(dtCol1)
            dt.Columns.Add(dtCol2)
            dt.Columns.Add(dtCol3)
            dt.Columns.Add(dtCol4)
            dt.Columns.Add(dtCol5)
            dt.Columns.Add(dtCol6)
            dt.Columns.Add(dtCol7)
            dt.Columns.Add(dtCol8)
            dt.Columns.Add(dtCol9)
            dt.Columns.Add(dtCol10)
            dt.Columns.Add(dtCol11)
            dt.Columns.Add(dtCol12)
            dt.Columns.Add(dtCol13)
            dt.Columns.Add(dtCol14)
            dt.Columns.Add(dtCol15)
            dt.Columns.Add(dtCol16)
            Dim str_VILLAGE As String
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                rsData = ds.Tables(0).Rows(i)

                ' Clearing on each pass leaves dsRpt2 empty when the loop ends, so the table added
                ' after the loop is its only table.
                dsRpt2.Tables.Clear()
                drNew = dt.NewRow

                With ListView1.Items.Add(rsData.Item("TAMBON"))

                    .SubItems.Add(rsData.Item("VILLAGE"))
                    ' Choosing the label: TAMBON 000000 (no home) gets the fixed out-of-area text,
                    ' village 00 uses the tambon name plus VILLANAME, and any other village uses
                    ' the tambon name plus its number with leading zeros dropped by CInt, so 03
                    ' shows as 3.
                    If rsData.Item("TAMBON") <> "000000" Then
                        If rsData.Item("VILLAGE") = "00" Then
                            str_VILLAGE = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(rsData.Item("TAMBON")) & " " & rsData.Item("VILLANAME")
                            .SubItems.Add(str_VILLAGE)
                        Else
                            str_VILLAGE = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(rsData.Item("TAMBON")) & " หมู่ " & CInt(rsData.Item("VILLAGE")).ToString("0")
                            .SubItems.Add(str_VILLAGE)
                        End If
                    Else
                        str_VILLAGE = "นอกเขตฯ"
                        .SubItems.Add(str_VILLAGE)
                    End If
                    .SubItems.Add(CInt(rsData.Item("TAGET1")).ToString("#,##0"))
                    .SubItems.Add(CInt(rsData.Item("CVD")).ToString("#,##0"))
                    .SubItems.Add(CInt(rsData.Item("TYPE1")).ToString("#,##0"))
                    .SubItems.Add(CInt(rsData.Item("TYPE2")).ToString("#,##0"))
                    .SubItems.Add(CInt(rsData.Item("TYPE3")).ToString("#,##0"))
                    .SubItems.Add(CInt(rsData.Item("TYPE4")).ToString("#,##0"))
                    .SubItems.Add(CInt(rsData.Item("TYPE5")).ToString("#,##0"))

                    ' Even-indexed rows are shaded to stripe the grid.
                    If .Index Mod 2 = 0 Then
                        .BackColor = Color.LightBlue
                    End If
                    ' Running totals taken from the per-village counts feed the closing row.
                    TMP1 = TMP1 + CInt(rsData.Item("TAGET1"))
                    TMP2 = TMP2 + CInt(rsData.Item("CVD"))
                    TMP3 = TMP3 + CInt(rsData.Item("TYPE1"))
                    TMP4 = TMP4 + CInt(rsData.Item("TYPE2"))
                    TMP5 = TMP5 + CInt(rsData.Item("TYPE3"))
                    TMP6 = TMP6 + CInt(rsData.Item("TYPE4"))
                    TMP7 = TMP7 + CInt(rsData.Item("TYPE5"))


                    ' The report header repeats on every row: FIELD1 is vHname with its
                    ' abbreviation expanded, FIELD2 carries Label4's date and FIELD12 the title.
                    ' FIELD11 and FIELD13–16 are left unset.
                    drNew("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    drNew("FIELD2") = "แสดงข้อมูลประมวลผล  ถึงวันที่ " & Label4.Text
                    drNew("FIELD3") = str_VILLAGE
                    drNew("FIELD4") = rsData.Item("TAGET1")
                    drNew("FIELD5") = rsData.Item("CVD")
                    drNew("FIELD6") = rsData.Item("TYPE1")
                    drNew("FIELD7") = rsData.Item("TYPE2")
                    drNew("FIELD8") = rsData.Item("TYPE3")
                    drNew("FIELD9") = rsData.Item("TYPE4")
                    drNew("FIELD10") = rsData.Item("TYPE5")
                    drNew("FIELD12") = "รายงานแสดงผลการประเมินความเสี่ยงต่อโรคหัวใจและหลอดเลือด ในกลุ่มผู้ป่วยเบาหวานและความดันโลหิตสูง"

                    dt.Rows.Add(drNew)
                End With
            Next
            dsRpt2.Tables.Add(dt)

            ' The totals row has blank hidden keys and a label in the visible village column,
            ' followed by the seven sums in the same order as the village rows.
            With ListView1.Items.Add("")

                .SubItems.Add("")
                .SubItems.Add("รวม")
                .SubItems.Add(TMP1.ToString("#,##0"))
                .SubItems.Add(TMP2.ToString("#,##0"))
                .SubItems.Add(TMP3.ToString("#,##0"))
                .SubItems.Add(TMP4.ToString("#,##0"))
                .SubItems.Add(TMP5.ToString("#,##0"))
                .SubItems.Add(TMP6.ToString("#,##0"))
                .SubItems.Add(TMP7.ToString("#,##0"))

            End With
        Catch ex As Exception
            ' Any failure, such as a non-numeric count, is shown as a message, and the grid keeps
            ' whatever rows were already added.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Lists individuals with the current filters; it does not re-run scoring or reload the village
    ''' picker.
    ''' </summary>
    Private Sub cmdShow2_Click(sender As System.Object, e As System.EventArgs) Handles cmdShow2.Click
        Call ShowData2()
    End Sub
    ''' <summary>
    ''' Lists one row per person matching the chronic filter, narrowed by the village picker, the
    ''' display option and the target group. GROUP BY A.PID collapses the repeats caused by the
    ''' joins. When a person has several n_cvd rows, MySQL decides which one supplies B's columns,
    ''' but optShow2 and optShow3 first restrict the candidates to status 1 rows in the range.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        Dim tmpyear As String = ((CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4))) - 543).ToString & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim ds As DataSet

        Dim strWHERE1 As String = ""
        Dim strWHERE2 As String = ""

        Dim strWHERE3 As String = ""
        Dim strWHERE4 As String = ""
        Dim strWHERE5 As String = ""
        Dim strWHERE6 As String = ""

        ' Keys longer than 8 characters come from the village 00 half of the combo query and are
        ' matched against VILLANAME; shorter keys are matched against the village number. IFNULL
        ' on every part makes a person with no home produce 00000000, the same key the combo uses
        ' for that group.
        If chkVill.Checked = True Then
            If cboVillage.SelectedValue.ToString.Length > 8 Then
                strWHERE1 = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),C.VILLANAME) = '" & SqlText(cboVillage.SelectedValue) & "'"
            Else
                strWHERE1 = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),IFNULL(C.VILLAGE,'00')) = '" & SqlText(cboVillage.SelectedValue) & "'"
            End If
        End If

        ' optShow1 lists everyone and optShow2 only people with a status 1 assessment of any level
        ' in the range. optShow3 shows one level, where combo index 0 means level 1. optShow4
        ' shows people whose joined STATUS_AF is null or empty, which includes anyone with no
        ' n_cvd row.
        If optShow1.Checked = True Then
            strWHERE2 = " "

        ElseIf optShow2.Checked = True Then
            strWHERE2 = " AND B.STATUS_AF = '1' AND CVD IN('1','2','3','4','5') AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") "
        ElseIf optShow3.Checked = True Then
            strWHERE2 = " AND B.STATUS_AF = '1' AND CVD = '" & cboCVD.SelectedIndex + 1 & "' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ")"

        ElseIf optShow4.Checked = True Then
            strWHERE2 = " AND IFNULL(B.STATUS_AF,'') = '' "
        End If

        If RadioButton1.Checked = True Then
            strWHERE6 = ""
        ElseIf RadioButton2.Checked = True Then
            strWHERE6 = " AND TYPEAREA <> '4' "
        ElseIf RadioButton3.Checked = True Then
            strWHERE6 = " AND IFNULL(D.HOSP_RX,'') = '" & SqlText(vHcode) & "'"
        End If

        strWHERE5 = " AND  (D.CHRONIC LIKE '%I1%' OR D.CHRONIC LIKE '%E10%' OR D.CHRONIC LIKE '%E11%' OR D.CHRONIC LIKE '%E12%' OR D.CHRONIC LIKE '%E13%' OR D.CHRONIC LIKE '%E14%') AND TYPEDISCH = '03'"

        ' Sorting CVD in descending order puts level 5 first and the blank from IFNULL last, then
        ' sorts by village, numeric house number and name.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,A.CID,PRENAME,NAME,LNAME,BIRTH,C.HOUSE,C.VILLAGE,B.DATE_SERV,IFNULL(B.CVD,'') AS CVD,B.PROVIDER,C.VILLANAME", _
                                      "m_person A LEFT JOIN n_cvd B ON(A.PID = B.PID) LEFT JOIN m_home C ON(A.HID = C.HID) LEFT JOIN m_chronic D ON(A.PID = D.PID)", _
                                      " WHERE (A.STATUS_AF <> '8' AND A.DISCHARGE = '9') " & strWHERE1 & strWHERE5 & strWHERE2 & strWHERE6 & "  GROUP BY A.PID ORDER BY CVD DESC,C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
        ' Label17 shows the row count; an empty result clears the list and disables the name-list
        ' print so a stale dsRpt is not printed.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills ListView2 in its column order and builds the string table that becomes dsRpt for the
    ''' name-list report. CID and names pass through Decode, and per-row lookups supply the prename,
    ''' address and provider names. An assessment is shown only when it is dated inside the range;
    ''' otherwise its cells and report fields are blank.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim strValue As String() = Nothing
        Try
            Dim rsData As DataRow
            Dim MyLvw As ListViewItem
            Dim str5, str11 As String
            Dim tmpPRENAME As String = ""
            Dim tmpAge As String = ""
            Dim tmpAge2 As String = ""
            Dim tmpDate_SERV As String = ""
            Dim tmpAddress As String = ""
            Dim tmpCVD As String = ""
            Dim tmpDateCVD As String = ""
            Dim tmpNameProvider As String = ""

            Dim dt As New DataTable
            Dim dtCol1, dtCol2, dtCol3, dtCol4, dtCol5, dtCol6, dtCol7, dtCol8, dtCol9, dtCol10, dtCol11, dtCol12, dtCol13, dtCol14, dtCol15, dtCol16 As DataColumn
            Dim drNew As DataRow
            dt.Clear()
            dtCol1 = New DataColumn("FIELD1", Type.GetType("System.String"))
            dtCol2 = New DataColumn("FIELD2", Type.GetType("System.String"))
            dtCol3 = New DataColumn("FIELD3", Type.GetType("System.String"))
            dtCol4 = New DataColumn("FIELD4", Type.GetType("System.String"))
            dtCol5 = New DataColumn("FIELD5", Type.GetType("System.String"))
            dtCol6 = New DataColumn("FIELD6", Type.GetType("System.String"))
            dtCol7 = New DataColumn("FIELD7", Type.GetType("System.String"))
            dtCol8 = New DataColumn("FIELD8", Type.GetType("System.String"))
            dtCol9 = New DataColumn("FIELD9", Type.GetType("System.String"))
            dtCol10 = New DataColumn("FIELD10", Type.GetType("System.String"))
            dtCol11 = New DataColumn("FIELD11", Type.GetType("System.String"))
            dtCol12 = New DataColumn("FIELD12", Type.GetType("System.String"))
            dtCol13 = New DataColumn("FIELD13", Type.GetType("System.String"))
            dtCol14 = New DataColumn("FIELD14", Type.GetType("System.String"))
            dtCol15 = New DataColumn("FIELD15", Type.GetType("System.String"))
            dtCol16 = New DataColumn("FIELD16", Type.GetType("System.String"))


            dt.Columns.Add(dtCol1)
            dt.Columns.Add(dtCol2)
            dt.Columns.Add(dtCol3)
            dt.Columns.Add(dtCol4)
            dt.Columns.Add(dtCol5)
            dt.Columns.Add(dtCol6)
            dt.Columns.Add(dtCol7)
            dt.Columns.Add(dtCol8)
            dt.Columns.Add(dtCol9)
            dt.Columns.Add(dtCol10)
            dt.Columns.Add(dtCol11)
            dt.Columns.Add(dtCol12)
            dt.Columns.Add(dtCol13)
            dt.Columns.Add(dtCol14)
            dt.Columns.Add(dtCol15)
            dt.Columns.Add(dtCol16)

            ListView2.Items.Clear()


            str11 = ""
            str5 = ""
            tmpAddress = ""
            tmpDate_SERV = ""
            tmpCVD = ""
            tmpDateCVD = ""
            ' BeginUpdate suspends redrawing while rows are added, and the EndUpdate after the
            ' loop repaints once.
            ListView2.BeginUpdate()
            tmpNameProvider = ""
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                rsData = ds.Tables(0).Rows(i)

                ' Cleared on every pass; dt is added only after the loop, so it becomes dsRpt's
                ' only table.
                dsRpt.Tables.Clear()
                drNew = dt.NewRow


                ' ROWID is null when the person has no n_cvd row, so the hidden first cell is left
                ' empty.
                If Not IsDBNull(rsData.Item("ROWID")) Then
                    MyLvw = ListView2.Items.Add(rsData.Item("ROWID"))
                Else
                    MyLvw = ListView2.Items.Add("")
                End If
                If Not IsDBNull(rsData.Item("PID")) Then
                    MyLvw.SubItems.Add(rsData.Item("PID"))
                Else
                    MyLvw.SubItems.Add("-")
                End If
                If Not IsDBNull(rsData.Item("HN")) Then
                    MyLvw.SubItems.Add(rsData.Item("HN"))
                Else
                    MyLvw.SubItems.Add("-")
                End If
                If Not IsDBNull(rsData.Item("CID")) Then

                    ' A value that Decode cannot handle shows the error text in the grid and
                    ' leaves the report's CID fields empty, so one bad row does not abort the
                    ' whole list.
                    Try
                        MyLvw.SubItems.Add(Decode((rsData.Item("CID"))))
                        str5 = Decode((rsData.Item("CID")))

                    Catch ex As Exception
                        MyLvw.SubItems.Add("ข้อมูลผิดพลาด")
                        str5 = ""
                    End Try
                Else
                    MyLvw.SubItems.Add("-")
                End If


                If Not IsDBNull(rsData.Item("PRENAME")) Then
                    tmpPRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(rsData.Item("PRENAME"))
                End If
                Try
                    MyLvw.SubItems.Add(tmpPRENAME & Decode((rsData.Item("NAME"))) & " " & Decode((rsData.Item("LNAME"))))
                    str11 = tmpPRENAME & Decode((rsData.Item("NAME"))) & " " & Decode((rsData.Item("LNAME")))
                Catch ex As Exception
                    MyLvw.SubItems.Add("ข้อมูลผิดพลาด")
                    str11 = ""
                End Try

                If IsDBNull(rsData.Item("BIRTH")) Then
                    MyLvw.SubItems.Add("")
                Else
                    ' BIRTH is Gregorian yyyyMMdd, and adding 543 gives the year form that
                    ' ParseExact reads under the current culture, the reverse of the -543 used for
                    ' the range strings: 19800315 becomes 25230315.
                    Dim paramDate As String = ((CDbl(rsData.Item("BIRTH").ToString.Substring(0, 4))) + 543).ToString & rsData.Item("BIRTH").ToString.Substring(4, 4)
                    If ModEnCrypt.CheckDate(DateTime.ParseExact(paramDate, "yyyyMMdd", _
                                           System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) Then
                        Dim d1 As DateTime
                        d1 = DateTime.ParseExact(paramDate, "yyyyMMdd", _
                                               System.Globalization.CultureInfo.CurrentCulture)

                        Dim dt_len1 As Integer = 0
                        Dim dt_len2 As Integer = 0
                        Dim dt_len3 As Integer = 0
                        Dim tmpaf As String = Nothing
                        ' The age treats the elapsed ticks as a date counted from 1 January of
                        ' year 1 and subtracts one from each part: 400 days elapsed lands on 5
                        ' February of year 2 and shows as 1 year 1 month 4 days. A birth date in
                        ' the future shows an error text instead.
                        If d1 < Date.Now Then
                            Dim tmpd1 As TimeSpan = Date.Now - d1
                            Dim Dx3 As DateTime = New DateTime(tmpd1.Ticks)
                            dt_len1 = Dx3.Year - 1
                            dt_len2 = Dx3.Month - 1
                            dt_len3 = Dx3.Day - 1
                            tmpaf = (dt_len1).ToString & " ปี " & (dt_len2).ToString & " เดือน " & (dt_len3).ToString & " วัน "

                            ' Only whole years go to the report's age field.
                            tmpAge = (dt_len1).ToString
                        Else
                            tmpaf = "วันเดือนปีเกิดไม่ถูกต้อง"
                            tmpAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        MyLvw.SubItems.Add(DateTime.ParseExact(paramDate, "yyyyMMdd", _
                                                               System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        MyLvw.SubItems.Add(tmpaf)
                    Else
                        MyLvw.SubItems.Add("")
                        MyLvw.SubItems.Add("")
                    End If

                End If

                MyLvw.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(rsData.Item("PID")))

                tmpAddress = (ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(rsData.Item("PID")))
                If Not IsDBNull(rsData.Item("DATE_SERV")) Then
                    ' An assessment dated outside the range is treated like no assessment: four
                    ' blank cells and blank report fields. The bounds are yyyyMMdd strings, whose
                    ' order matches date order.
                    If rsData.Item("DATE_SERV") < tmpDate1 Or rsData.Item("DATE_SERV") > tmpDate2 Then
                        MyLvw.SubItems.Add("")
                        MyLvw.SubItems.Add("")
                        MyLvw.SubItems.Add("")
                        MyLvw.SubItems.Add("")
                        tmpDate_SERV = ""
                        tmpCVD = ""
                        tmpDateCVD = ""
                        tmpNameProvider = ""
                    Else
                        ' The raw DATE_SERV fills the hidden column, followed by the same date
                        ' converted back to the display era with +543.
                        MyLvw.SubItems.Add(rsData.Item("DATE_SERV"))
                        MyLvw.SubItems.Add(DateTime.ParseExact((CDbl(rsData.Item("DATE_SERV").ToString.Substring(0, 4)) + 543).ToString & rsData.Item("DATE_SERV").ToString.Substring(4, 4), _
                                                               "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        tmpDate_SERV = DateTime.ParseExact((CDbl(rsData.Item("DATE_SERV").ToString.Substring(0, 4)) + 543).ToString & rsData.Item("DATE_SERV").ToString.Substring(4, 4), _
                                                               "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                        If Not IsDBNull(rsData.Item("CVD")) Then

                            ' Levels 1–5 map to the same five bands as ListView1's columns; tmpCVD
                            ' keeps the code for the colouring step and the report.
                            Select Case rsData.Item("CVD")
                                Case "1"
                                    MyLvw.SubItems.Add("<10%")
                                    tmpDateCVD = "<10%"
                                    tmpCVD = "1"
                                Case "2"
                                    MyLvw.SubItems.Add("10 - <20%")
                                    tmpDateCVD = "10 - <20%"
                                    tmpCVD = "2"
                                Case "3"
                                    MyLvw.SubItems.Add("20 - <30%")
                                    tmpDateCVD = "20 - <30%"
                                    tmpCVD = "3"
                                Case "4"
                                    MyLvw.SubItems.Add("30 - <40%")
                                    tmpDateCVD = "30 - <40%"
                                    tmpCVD = "4"
                                Case "5"
                                    MyLvw.SubItems.Add(">40%")
                                    tmpDateCVD = ">40%"
                                    tmpCVD = "5"

                            End Select
                        Else
                            MyLvw.SubItems.Add("")
                            tmpDateCVD = ""
                            tmpCVD = ""
                        End If

                        If Not IsDBNull(rsData.Item("PROVIDER")) Then
                            MyLvw.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(rsData.Item("PROVIDER")))
                            tmpNameProvider = (ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(rsData.Item("PROVIDER")))
                        Else
                            MyLvw.SubItems.Add("")
                            tmpNameProvider = ""
                        End If
                    End If
                Else
                    MyLvw.SubItems.Add("")
                    MyLvw.SubItems.Add("")
                    MyLvw.SubItems.Add("")
                    MyLvw.SubItems.Add("")
                    tmpDate_SERV = ""
                    tmpCVD = ""
                    tmpDateCVD = ""
                    tmpNameProvider = ""
                End If

                ' Even rows get the stripe colour first, then a level from 1 to 5 overrides it
                ' with a scale running from green-yellow to indian red. Rows whose assessment is
                ' missing or outside the range have a blank tmpCVD and keep the stripe.
                If MyLvw.Index Mod 2 = 0 Then
                    MyLvw.BackColor = Color.MintCream
                End If
                If Not IsDBNull(rsData.Item("CVD")) Then
                    Select Case CStr(tmpCVD)
                        Case "1"
                            MyLvw.BackColor = Color.GreenYellow
                        Case "2"
                            MyLvw.BackColor = Color.Yellow
                        Case "3"
                            MyLvw.BackColor = Color.Orange
                        Case "4"
                            MyLvw.BackColor = Color.Tomato
                        Case "5"
                            MyLvw.BackColor = Color.IndianRed
                    End Select
                End If

                ' FIELD2 uses Label4, which stays blank until cmdProcess_Click has run. FIELD3 is
                ' the 1-based sequence number, FIELD5 and FIELD10 both hold the decoded CID, and
                ' FIELD15 holds the level code.
                drNew("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                drNew("FIELD2") = "แสดงข้อมูลการประมวลผล ถึงวันที่ " & Label4.Text
                drNew("FIELD3") = (i + 1).ToString
                drNew("FIELD4") = str11
                drNew("FIELD5") = str5
                drNew("FIELD6") = rsData.Item("PID")
                drNew("FIELD7") = tmpAge
                drNew("FIELD8") = tmpAddress
                drNew("FIELD9") = tmpDate_SERV
                drNew("FIELD15") = tmpCVD

                drNew("FIELD10") = str5
                drNew("FIELD11") = tmpNameProvider
                drNew("FIELD12") = "รายงานแสดงรายชื่อผลการประเมินความเสี่ยงต่อโรคหัวใจและหลอดเลือด ในกลุ่มผู้ป่วยเบาหวานและความดันโลหิตสูง"
                dt.Rows.Add(drNew)
            Next

            ListView2.EndUpdate()
            dsRpt.Tables.Add(dt)


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Selecting the first level gives ShowData2 a valid code; an index of -1 would build a filter
    ''' on '0'.
    ''' </summary>
    Private Sub optShow3_Click(sender As System.Object, e As System.EventArgs) Handles optShow3.Click
        cboCVD.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' SubItems(1) is the PID column. With CheckBox1 ticked, a double-click re-runs ShowData2 with
    ''' the current filters.
    ''' </summary>
    Private Sub ListView2_DoubleClick(sender As System.Object, e As System.EventArgs) Handles ListView2.DoubleClick
        Dim MyItem As ListViewItem
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            MyItem = ListView2.SelectedItems.Item(i)
            tmpPid = MyItem.SubItems(1).Text
        Next
        tmpPid = "'"
        If CheckBox1.Checked = True Then
            Call ShowData2()
        End If
    End Sub

    ''' <summary>
    ''' Binds the summary table to rptCVD.rdlc under the data source name DataSet20F, which must
    ''' match the dataset name the report defines; the button is enabled only after DisplayData has
    ''' filled dsRpt2.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim frm As New frmReportView
        Dim rpHosDataId As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptCVD.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)

        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Works like the summary print but uses rptCVDName.rdlc and the name-list table from
    ''' DisplayData2; the button is enabled only after ShowData2 has found rows.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim frm As New frmReportView
        Dim rpHosDataId As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptCVDName.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)

        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Escapes a value for use inside a single-quoted MySQL literal; the caller supplies the
    ''' quotes. Convert.ToString turns Nothing or DBNull into an empty string, so null inputs become
    ''' ''.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(Convert.ToString(value))
    End Function
End Class
