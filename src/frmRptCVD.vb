' Runs a cardiovascular-risk (CVD) survey screen with two views: a per-village summary of risk
' bands and a per-person list, each also exportable to a local RDLC report. cmdProcess_Click
' rebuilds the village picker. It can optionally run cvdProcess, which feeds each person in the
' chosen cohort through CheckDM and then CheckCVD to score and store a new n_cvd record. It then
' calls ShowData and DisplayData for the summary. ShowData2 and DisplayData2 build the person list
' on demand. The form-level tmp* fields carry the date window and one person's inputs between
' these calls, so CheckDM must always run immediately before CheckCVD for the same person.
Imports Microsoft.Reporting.WinForms

Public Class frmRptCVD
    Dim ds As DataSet
    ''' <summary>
    ''' Holds the single table built by DisplayData2 for the per-person report; it is emptied and
    ''' refilled each time the list is shown.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the single table built by DisplayData for the village summary report;
    ''' cmdPrintReport1_Click reads Tables(0) from it.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' One ReportDataSource instance is reused by both print buttons, which overwrite its Name and
    ''' Value before each use.
    ''' </summary>
    Dim CurrentReportDataSource As New ReportDataSource
    ''' <summary>
    ''' tmpDate1 and tmpDate2 hold the reporting window as yyyyMMdd strings in the database's year
    ''' numbering. They are spliced unquoted into SQL, so comparisons like DATE_SERV &gt;= 20241001
    ''' are numeric.
    ''' </summary>
    Dim tmpDate1 As String = ""
    Dim tmpDate2 As String = ""
    ''' <summary>
    ''' PID of the row last double-clicked in ListView2, handed to frmCVD through cvdPID.
    ''' </summary>
    Dim tmpPid As String = ""

    ''' <summary>
    ''' tmpDM through tmpSBP2_DATE describe the one person currently being scored. CheckDM fills
    ''' them (tmpAge and tmpSex come from cvdProcess) and CheckCVD reads them, so they are only
    ''' meaningful between those two calls.
    ''' </summary>
    Dim tmpDM As String = ""
    ''' <summary>
    ''' Rounded average of the two latest systolic readings. It stays empty when fewer than two
    ''' readings exist, and that alone stops CheckCVD from scoring the person.
    ''' </summary>
    Dim tmpSBP As String = ""
    Dim tmpDBP As String = ""
    Dim tmpSBP1 As String = ""
    Dim tmpDBP1 As String = ""
    Dim tmpSBP2 As String = ""
    Dim tmpDBP2 As String = ""
    ''' <summary>
    ''' "0" or "1" from the latest qualifying special-service code in the window, or empty when no
    ''' such code exists; empty also blocks scoring.
    ''' </summary>
    Dim tmpSmoke As String = ""
    ''' <summary>
    ''' "1" when a positive lab result of the tested code exists in the window, otherwise "0"; it
    ''' decides whether the risk lookup also matches a cholesterol range.
    ''' </summary>
    Dim tmpCHOL As String = ""
    Dim tmpCHOL_DATE As String = ""
    Dim tmpAge As String = ""
    Dim tmpSex As String = ""
    ''' <summary>
    ''' The risk band code ("1" to "5") read from l_cvd; DisplayData2 maps the same codes to the
    ''' &lt;10% … &gt;40% labels.
    ''' </summary>
    Dim tmpCVD As String = ""
    Dim tmpCHOLRESULT As String = ""
    Dim tmpSBP1_DATE As String = ""
    Dim tmpSBP2_DATE As String = ""
    ''' <summary>
    ''' Both print buttons start disabled because their report tables do not exist until a list has
    ''' been displayed.
    ''' </summary>
    Private Sub frmRptCVD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        Label4.Text = ""

        ' The first two columns have width 0, so they are hidden, but they hold the tambon and
        ' village keys. Subitems added in DisplayData must follow exactly this column order.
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
        ListView1.View = View.Details
        ListView1.GridLines = True
        ' ROWID and DATE_SERV are zero-width hidden columns. PID sits at subitem index 1, which
        ' ListView2_DoubleClick relies on.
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
        ListView2.View = View.Details
        ListView2.GridLines = True


        ' AutoDate must run first so the window below is computed from the default pickers rather
        ' than from whatever they held at design time.
        AutoDate()
        ' The picker's year is reduced by 543 (the Thai Buddhist-era offset) and the month-day is
        ' kept. For example, a picker formatted as 25671001 yields "20241001".
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
    End Sub
    ''' <summary>
    ''' Presets the pickers to a 1 October – 30 September window that contains the database server's
    ''' current date. It reads the year and month from the first six characters of MySQL_Sysdate.
    ''' </summary>
    Private Sub AutoDate()
        Dim tYear As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)
        Dim tMonth As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 2)

        ' Example: a server month of 03 in year Y gives 01/10/(Y-1) to 30/09/Y, while month 11
        ' gives 01/10/Y to 30/09/(Y+1). The strings are parsed by CDate in the current culture, so
        ' day-first order matters here.
        If CInt(tMonth) < 10 Then
            DateTimePicker1.Value = CDate("01/10/" & CDbl(tYear) - 1)
            DateTimePicker2.Value = CDate("30/09/" & tYear)

        Else
            DateTimePicker1.Value = CDate("01/10/" & tYear)
            DateTimePicker2.Value = CDate("30/09/" & CDbl(tYear) + 1)

        End If

    End Sub
    ''' <summary>
    ''' Recomputes the window, reloads the village picker for the chosen cohort, optionally rescores
    ''' everyone, and then refreshes the village summary. The per-person list is cleared because it
    ''' may no longer match the new data.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Label4 keeps the start date as shown to the user; both report tables copy it into
        ' FIELD2.
        Label4.Text = DateTimePicker1.Value.ToString("d MMM yyyy")
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        ' Unbinding first ensures no stale village list remains when the query below returns no
        ' rows.
        cboVillage.DataSource = Nothing

        Dim ds As DataSet
        ' The UNION yields two kinds of entries. Numbered villages use an 8-character key of
        ' changwat+ampur+tambon+village, and village "00" homes use
        ' changwat+ampur+tambon+VILLANAME instead. ShowData2 tells them apart by key length
        ' greater than 8, and missing homes fall back to "00000000".
        If optType1.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT REPLACE(CONCAT('ต.',IFNULL(D.TAMBOL_NAME,'นอกเขตฯ'),' ม.', IFNULL(C.VILLAGE,'00')),'ต.นอกเขตฯ ม.00','นอกเขตฯ') AS VILLNAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLAGE),'00000000') AS TV,TAMBOL_ID,C.VILLAGE,VILLANAME FROM m_chronic A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN l_cat D ON(C.TAMBON = TAMBOL_ID AND C.AMPUR = D.AMPHUR_ID AND C.CHANGWAT = D.PROVINCE_ID) WHERE IFNULL(C.VILLAGE,'') <> '00' GROUP BY C.TAMBON,C.VILLAGE) UNION (SELECT CONCAT('ต.',IFNULL(D.TAMBOL_NAME,'นอกเขตฯ'),' ', VILLANAME) AS VILLNAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLANAME),'00000000') AS TV,TAMBOL_ID,C.VILLAGE,VILLANAME FROM m_chronic A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN l_cat D ON(C.TAMBON = TAMBOL_ID AND C.AMPUR = D.AMPHUR_ID AND C.CHANGWAT = D.PROVINCE_ID) WHERE IFNULL(C.VILLAGE,'') = '00' GROUP BY C.TAMBON,C.VILLANAME) ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
            If ds.Tables(0).Rows.Count > 0 Then
                With cboVillage
                    .DataSource = ds.Tables(0)
                    .DisplayMember = "VILLNAME"
                    .ValueMember = "TV"
                    .SelectedIndex = 0
                End With
            End If
        Else
            ' Same two-part village list as above, but drawn from every person's home instead of
            ' only people present in m_chronic.
            ds = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT REPLACE(CONCAT('ต.',IFNULL(D.TAMBOL_NAME,'นอกเขตฯ'),' ม.', IFNULL(C.VILLAGE,'00')),'ต.นอกเขตฯ ม.00','นอกเขตฯ') AS VILLNAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLAGE),'00000000') AS TV,TAMBOL_ID,C.VILLAGE,VILLANAME FROM m_person B LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN l_cat D ON(C.TAMBON = TAMBOL_ID AND C.AMPUR = D.AMPHUR_ID AND C.CHANGWAT = D.PROVINCE_ID) WHERE IFNULL(C.VILLAGE,'') <> '00' GROUP BY C.TAMBON,C.VILLAGE) UNION (SELECT CONCAT('ต.',IFNULL(D.TAMBOL_NAME,'นอกเขตฯ'),' ', VILLANAME) AS VILLNAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLANAME),'00000000') AS TV,TAMBOL_ID,C.VILLAGE,VILLANAME FROM m_person B LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN l_cat D ON(C.TAMBON = TAMBOL_ID AND C.AMPUR = D.AMPHUR_ID AND C.CHANGWAT = D.PROVINCE_ID) WHERE IFNULL(C.VILLAGE,'') = '00' GROUP BY C.TAMBON,C.VILLANAME) ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
            If ds.Tables(0).Rows.Count > 0 Then
                With cboVillage
                    .DataSource = ds.Tables(0)
                    .DisplayMember = "VILLNAME"
                    .ValueMember = "TV"
                    .SelectedIndex = 0
                End With
            End If
        End If

        ' Scoring writes the current provider ID into each new record, so it is refused outright
        ' when no provider ID is set. The method exits before the lists are refreshed.
        If CheckBox2.Checked = True Then
            If vPROVIDER_ID = "" Then
                MessageBox.Show("ไม่สามารถดำเนินการได้เนื่องจากไม่ใช่ผู้ให้บริการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' cvdProcess may issue several queries per person, so this step dominates the run time
            ' on large cohorts.
            cvdProcess()
        End If

        ' The summary is rebuilt after scoring so that newly inserted n_cvd rows are counted.
        ListView2.Items.Clear()
        cmdPrintReport2.Enabled = False
        ShowData()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Selects the cohort for the chosen type and scores each person in turn. Each iteration first
    ''' sets tmpAge and tmpSex, then CheckDM resets and gathers the remaining inputs, then CheckCVD
    ''' reads them; reordering these steps would score a person with another person's data.
    ''' </summary>
    Private Sub cvdProcess()
        Dim ds As DataSet
        If optType1.Checked = True Then
            ' Type 1 cohort: active people whose m_chronic codes match E10–E14 or I1 with the
            ' given TYPEDISCH and DISCHARGE values. Age is measured to today via TIMESTAMPDIFF.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,TIMESTAMPDIFF(YEAR, BIRTH, CURDATE()) AS age,SEX", " m_chronic A JOIN m_person B ON(A.PID = B.PID)  ", " WHERE A.STATUS_AF <> '8'  AND TYPEDISCH = '03' AND (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%' OR CHRONIC LIKE '%I1%') AND DISCHARGE = '9' GROUP BY A.PID ")
        ElseIf optType2.Checked = True Then
            ' Type 2 cohort: people aged 40 or more at the window start who have none of those
            ' chronic codes and whose TYPEAREA is 1, 3 or 5. The age subtracts birth year from
            ' start year and removes one more when the birthday month-day falls after the start
            ' month-day; for example, start 20241001 and birth 19841015 gives 40-1 = 39.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,TIMESTAMPDIFF(YEAR, BIRTH, CURDATE()) AS age,SEX", " m_person A JOIN m_chronic B ON(A.PID = B.PID)  ", " WHERE A.STATUS_AF <> '8'  AND TYPEDISCH = '03' AND ((DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 40 AND (IFNULL(B.CHRONIC,'') NOT LIKE '%I1%' AND IFNULL(B.CHRONIC,'') NOT LIKE '%E10%' AND IFNULL(B.CHRONIC,'') NOT LIKE '%E11%' AND IFNULL(B.CHRONIC,'') NOT LIKE '%E12%' AND IFNULL(B.CHRONIC,'') NOT LIKE '%E13%' AND IFNULL(B.CHRONIC,'') NOT LIKE '%E14%')  ) AND TYPEAREA IN('1','3','5') AND DISCHARGE = '9' GROUP BY A.PID ")
        End If

        If ds.Tables(0).Rows.Count > 0 Then
            Dim pid As String
            ' The loop relies on GROUP BY A.PID so that each person is scored once per run.
            For i = 0 To ds.Tables(0).Rows.Count - 1
                pid = ds.Tables(0).Rows(i)("PID")
                tmpAge = ds.Tables(0).Rows(i)("age")
                tmpSex = ds.Tables(0).Rows(i)("SEX")

                CheckDM(pid)

                CheckCVD(pid)

            Next i
        End If

    End Sub
    ''' <summary>
    ''' Gathers a person's scoring inputs into the shared tmp* fields: diabetes flag, last two blood
    ''' pressures, smoking status and cholesterol. Every field is reset first, so a value found for
    ''' the previous person can never leak into this one.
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
        Dim ds As DataSet

        ' tmpDM is "1" only when a diabetes-pattern chronic code (E10–E14, not I1) exists;
        ' otherwise it is "0".
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PID", " m_chronic  ", " WHERE PID = '" & SqlText(strCID) & "' AND STATUS_AF <> '8'  AND TYPEDISCH = '03' AND (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') ")
        If ds.Tables(0).Rows.Count > 0 Then
            tmpDM = "1"
        Else
            tmpDM = "0"
        End If
        ' Takes the two most recent follow-up readings dated before the window end, newest first.
        ' There is no lower date bound, so readings from earlier years can qualify.
        Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SBP,DBP,DATE_SERV", "  m_chronicfu  ", " WHERE PID = '" & SqlText(strCID) & "' AND STATUS_AF <> '8' AND (DATE_SERV < " & tmpDate2 & ")  ORDER BY DATE_SERV DESC  LIMIT 2 ")
        ' With only one reading, tmpSBP2 stays empty and no average is formed, so the person is
        ' later skipped by CheckCVD.
        If ds2.Tables(0).Rows.Count = 1 Then
            tmpSBP1 = ds2.Tables(0).Rows(0)("SBP")
            tmpDBP1 = ds2.Tables(0).Rows(0)("DBP")
            tmpSBP1_DATE = ds2.Tables(0).Rows(0)("DATE_SERV")
        ElseIf ds2.Tables(0).Rows.Count = 2 Then
            ' Row 1 is the older reading and row 0 the newer, giving SBP1 as the older and SBP2 as
            ' the newer value.
            tmpSBP1 = ds2.Tables(0).Rows(1)("SBP")
            tmpDBP1 = ds2.Tables(0).Rows(1)("DBP")
            tmpSBP2 = ds2.Tables(0).Rows(0)("SBP")
            tmpDBP2 = ds2.Tables(0).Rows(0)("DBP")
            tmpSBP1_DATE = ds2.Tables(0).Rows(0)("DATE_SERV")
            tmpSBP2_DATE = ds2.Tables(0).Rows(1)("DATE_SERV")
        End If

        ' Example: 130 and 141 give 271/2 = 135.5. VB's CInt rounds halves to even, giving 136,
        ' and 137.5 would give 138. This value must fall within an l_cvd SBP range.
        If tmpSBP1 <> "" And tmpSBP2 <> "" Then
            tmpSBP = CInt((CInt(tmpSBP1) + CInt(tmpSBP2)) / 2).ToString("0")
        End If

        If tmpDBP1 <> "" And tmpDBP2 <> "" Then
            tmpDBP = CInt((CInt(tmpDBP1) + CInt(tmpDBP2)) / 2).ToString("0")
        End If

        ' Only the latest listed special-service code inside the window counts. When none exists,
        ' tmpSmoke stays empty and the person is not scored.
        Dim ds3 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ppspecial,DATE_SERV", " m_specialpp  ", " WHERE PID = '" & SqlText(strCID) & "' AND STATUS_AF <> '8' AND ppspecial IN('1B52','1B51','1B501','1B502','1B503','1B504','1B505','1B506','1B509') AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ")  ORDER BY DATE_SERV DESC LIMIT 1")
        If ds3.Tables(0).Rows.Count > 0 Then
            ' Codes 1B51 and 1B52 map to "0"; every other code in the list maps to "1".
            If ds3.Tables(0).Rows(0)("ppspecial") = "1B51" Or ds3.Tables(0).Rows(0)("ppspecial") = "1B52" Then
                tmpSmoke = "0"
            Else
                tmpSmoke = "1"
            End If
        End If

        ' Uses the latest lab of this test code in the window with a result above zero; a missing
        ' or zero result counts as no test.
        Dim ds4 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DATE_SERV,LABRESULT", "m_labfu  ", " WHERE PID = '" & SqlText(strCID) & "' AND STATUS_AF <> '8'  AND LABTEST = '0541602' AND  IFNULL(LABRESULT,0) > 0 AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") ORDER BY DATE_SERV DESC LIMIT 1")
        If ds4.Tables(0).Rows.Count > 0 Then
            tmpCHOL = "1"
            tmpCHOLRESULT = ds4.Tables(0).Rows(0)("LABRESULT")
            tmpCHOL_DATE = ds4.Tables(0).Rows(0)("DATE_SERV")
        Else
            tmpCHOL = "0"
        End If

    End Sub
    ''' <summary>
    ''' Looks up the risk band in l_cvd from the gathered inputs and, at most once per calendar
    ''' month per person, stores a new active n_cvd record. tmpDM and tmpCHOL are always set by
    ''' CheckDM, so the guard really depends on tmpSmoke and tmpSBP.
    ''' </summary>
    Private Sub CheckCVD(ByVal strCID As String)
        If tmpDM <> "" And tmpSmoke <> "" And tmpCHOL <> "" And tmpSBP <> "" Then
            Dim ds As DataSet
            ' Without a cholesterol result, the row is matched with CHOL_TYPE "0" and no
            ' cholesterol range. With a result, CHOL_TYPE "1" rows must also bracket the value;
            ' the '...'+0 turns the text into a number in MySQL.
            If tmpCHOL = "0" Then
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("CVD", "l_cvd", " WHERE (" & tmpAge & " >= AGE_MIN AND " & tmpAge & " <= AGE_MAX) AND CHOL_TYPE = '" & SqlText(tmpCHOL) & "' AND Dm_TYPE = '" & SqlText(tmpDM) & "' AND SEX = '" & SqlText(tmpSex) & "' AND (" & tmpSBP & " >= SBP_MIN AND  " & tmpSBP & " <= SBP_MAX)  AND SMOKE = '" & SqlText(tmpSmoke) & "' ")
            Else
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("CVD", "l_cvd", " WHERE (" & tmpAge & " >= AGE_MIN AND " & tmpAge & " <= AGE_MAX) AND CHOL_TYPE = '" & SqlText(tmpCHOL) & "' AND Dm_TYPE = '" & SqlText(tmpDM) & "' AND SEX = '" & SqlText(tmpSex) & "' AND (" & tmpSBP & " >= SBP_MIN AND  " & tmpSBP & " <= SBP_MAX)  AND (('" & SqlText(tmpCHOLRESULT) & "'+0) >= CHOL_MIN AND  ('" & SqlText(tmpCHOLRESULT) & "'+0) <= CHOL_MAX) AND SMOKE = '" & SqlText(tmpSmoke) & "' ")
            End If

            ' When several l_cvd rows match, only the first returned is used; when none match,
            ' nothing is stored.
            If ds.Tables(0).Rows.Count > 0 Then
                tmpCVD = ds.Tables(0).Rows(0)("CVD")
                ' Today's server date as yyyyMMdd with 543 subtracted from the year, matching the
                ' numbering used for tmpDate1 and tmpDate2.
                Dim tmpVISIT_D As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
                Dim tmpVISIT_C As String = ""

                If tmpCHOL = "1" Then
                    tmpVISIT_C = tmpCHOL_DATE
                Else
                    tmpVISIT_C = ""
                End If

                Dim tmpVISIT_A1 As String = tmpSBP1_DATE
                Dim tmpVISIT_A2 As String = tmpSBP2_DATE

                Dim tmpPROVIDER As String = vPROVIDER_ID
                ' Same conversion, but keeping ten characters after the year so the update stamp
                ' can include time digits if MySQL_Sysdate provides them.
                Dim tmpDate_Update As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

                Dim dsCHK As DataSet
                ' Looks for an active record already dated in this year-month (the first six
                ' characters); when one exists, nothing is written, so rerunning the process in
                ' the same month adds no duplicates.
                dsCHK = ClsBusiness.Lc_Business.SELECT_TABLE("*", "n_cvd", " WHERE PID = '" & SqlText(strCID) & "' AND SUBSTR(DATE_SERV,1,6) = '" & SqlText(tmpVISIT_D.ToString.Substring(0, 6)) & "' AND STATUS_AF <> '8' ")
                If dsCHK.Tables(0).Rows.Count = 0 Then
                    ' Every earlier non-deleted record is set to STATUS_AF '0' before the insert.
                    ' This keeps at most one '1' per person, which the STATUS_AF = '1' counts in
                    ' ShowData and ShowData2 depend on, and doing it after the insert would demote
                    ' the new row too.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_cvd", " STATUS_AF = '0' ", " PID = '" & SqlText(strCID) & "' AND STATUS_AF <> '8' ")

                    ' Most values are stored as text through SqlText. Empty fields such as
                    ' tmpVISIT_C for an untested person are written as empty strings.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_cvd (HOSPCODE,PID,DATE_SERV,AGE,DM,SMOKE,CHOL_TEST,CHOL_RESULT,DATE_CHOL,SBP1,DBP1,SBP2,DBP2,DATE_BP1,DATE_BP2,SBP,DBP,PROVIDER,CVD,STATUS_AF,D_UPDATE,USER_REC)", "'" & SqlText(vHcode) & "','" & SqlText(strCID) & "','" & SqlText(tmpVISIT_D) & "','" & SqlText(tmpAge) & "','" & SqlText(tmpDM) & "','" & SqlText(tmpSmoke) & "','" & SqlText(tmpCHOL) & "','" & SqlText(tmpCHOLRESULT) & "','" & SqlText(tmpVISIT_C) & "','" & SqlText(tmpSBP1) & "','" & SqlText(tmpDBP1) & "','" & SqlText(tmpSBP2) & "','" & SqlText(tmpDBP2) & "','" & SqlText(tmpVISIT_A1) & "','" & SqlText(tmpVISIT_A2) & "','" & SqlText(tmpSBP) & "','" & SqlText(tmpDBP) & "','" & SqlText(tmpPROVIDER) & "','" & SqlText(tmpCVD) & "','1','" & SqlText(tmpDate_Update) & "','" & SqlText(vUSERID) & "'")
                End If


            End If
        End If
    End Sub
    ''' <summary>
    ''' Prepares a value for a single-quoted MySQL literal: Nothing becomes "", backslashes are
    ''' doubled first and then quotes, so O'Neil becomes O''Neil and a\b becomes a\\b.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
    ''' <summary>
    ''' Builds the per-village summary for the cohort and hands it to DisplayData. Only tmpDate1 is
    ''' recomputed here, so tmpDate2 must already be current, as cmdProcess_Click ensures.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        tmpDate1 = CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)

        Dim tmpChronic As String = ""
        ' The cohort filter repeats the one in cvdProcess, applied to the joined m_chronic alias
        ' D, so targets and assessed counts describe the same population.
        If optType1.Checked = True Then
            tmpChronic = " AND  (D.CHRONIC LIKE '%I1%' OR D.CHRONIC LIKE '%E10%' OR D.CHRONIC LIKE '%E11%' OR D.CHRONIC LIKE '%E12%' OR D.CHRONIC LIKE '%E13%' OR D.CHRONIC LIKE '%E14%') AND TYPEDISCH = '03'"
        ElseIf optType2.Checked = True Then
            tmpChronic = " AND ((DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 40 AND (IFNULL(D.CHRONIC,'') NOT LIKE '%I1%' AND IFNULL(D.CHRONIC,'') NOT LIKE '%E10%' AND IFNULL(D.CHRONIC,'') NOT LIKE '%E11%' AND IFNULL(D.CHRONIC,'') NOT LIKE '%E12%' AND IFNULL(D.CHRONIC,'') NOT LIKE '%E13%' AND IFNULL(D.CHRONIC,'') NOT LIKE '%E14%')  ) AND TYPEAREA IN('1','3','5') "
        End If
        ' One row per village: TAGET1 counts distinct people, CVD counts distinct people with any
        ' record dated in the window, and TYPE1–TYPE5 count people with an active record of band
        ' 1–5 in the window. People without a home fall into TAMBON "000000".
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(C.VILLAGE,'') AS VILLAGE,C.VILLANAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON),'000000') AS TAMBON,COUNT(DISTINCT(A.PID)) TAGET1,COUNT(DISTINCT(CASE WHEN (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") THEN B.PID END)) CVD,COUNT(DISTINCT(CASE WHEN B.STATUS_AF = '1' AND CVD = '1' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") THEN B.PID END)) TYPE1,COUNT(DISTINCT(CASE WHEN B.STATUS_AF = '1' AND CVD = '2' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") THEN B.PID END)) TYPE2,COUNT(DISTINCT(CASE WHEN B.STATUS_AF = '1' AND CVD = '3' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") THEN B.PID END)) TYPE3,COUNT(DISTINCT(CASE WHEN B.STATUS_AF = '1' AND CVD = '4' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") THEN B.PID END)) TYPE4,COUNT(DISTINCT(CASE WHEN B.STATUS_AF = '1' AND CVD = '5' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") THEN B.PID END)) TYPE5", " m_person A LEFT JOIN n_cvd B ON(A.PID = B.PID) LEFT JOIN m_home C ON(A.HID = C.HID) LEFT JOIN m_chronic D ON(A.PID = D.PID)", "  WHERE (A.STATUS_AF <> '8' AND A.DISCHARGE = '9') " & tmpChronic & "   GROUP BY C.VILLAGE,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON),C.VILLANAME ORDER BY C.VILLAGE,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON),C.VILLANAME+0")

        ' The row count shown here excludes the totals row that DisplayData appends.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport1.Enabled = True

        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport1.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Fills ListView1 with one row per village plus a totals row, and builds the matching report
    ''' table of FIELD1–FIELD16 text columns in dsRpt2. Counts arrive as numbers and are formatted
    ''' with thousands separators for display.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)

        Dim tSumTAGET1, tSumCVD, tSumTYPE1, tSumTYPE2, tSumTYPE3, tSumTYPE4, tSumTYPE5 As Integer
        tSumTAGET1 = 0
        tSumCVD = 0
        tSumTYPE1 = 0
        tSumTYPE2 = 0
        tSumTYPE3 = 0
        tSumTYPE4 = 0
        tSumTYPE5 = 0
        Dim tAddress As String = ""

        Dim colF1, colF2, colF3, colF4, colF5, colF6, colF7, colF8, colF9, colF10, colF11, colF12, colF13, colF14, colF15, colF16 As DataColumn
        Dim rowF As DataRow
        ' Every column is a String because the RDLC report reads these generic FIELD names as
        ' text; its dataset must expose the same names.
        Dim dt As New DataTable
        dt.Clear()
        colF1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        colF2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        colF3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        colF4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        colF5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        colF6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        colF7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        colF8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        colF9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        colF10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        colF11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        colF12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        colF13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        colF14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        colF15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        colF16 = New DataColumn("FIELD16", Type.GetType("System.String"))

        dt.Columns.Add(colF1)
        dt.Columns.Add(colF2)
        dt.Columns.Add(colF3)
        dt.Columns.Add(colF4)
        dt.Columns.Add(colF5)
        dt.Columns.Add(colF6)
        dt.Columns.Add(colF7)
        dt.Columns.Add(colF8)
        dt.Columns.Add(colF9)
        dt.Columns.Add(colF10)
        dt.Columns.Add(colF11)
        dt.Columns.Add(colF12)
        dt.Columns.Add(colF13)
        dt.Columns.Add(colF14)
        dt.Columns.Add(colF15)
        dt.Columns.Add(colF16)

        Try
            ListView1.Items.Clear()
            For i As Int32 = 0 To ds.Tables(0).Rows.Count - 1
                Dim dsRow As DataRow = ds.Tables(0).Rows(i)

                ' Clearing dsRpt2 on each pass means it holds only the table added after the loop.
                ' If the loop throws, it stays empty.
                dsRpt2.Tables.Clear()

                rowF = dt.NewRow

                ' The item text is the hidden TAMBON key; subitems follow the ListView1 column
                ' order set up in Load.
                With ListView1.Items.Add(dsRow("TAMBON"))

                    .SubItems.Add(dsRow("VILLAGE"))

                    ' Address text: "000000" means no home and gets the out-of-area label. Village
                    ' "00" uses the tambon name plus VILLANAME. Otherwise it uses tambon plus the
                    ' village number with leading zeros dropped, so "03" shows as 3.
                    If dsRow("TAMBON") <> "000000" Then
                        If dsRow("VILLAGE") = "00" Then
                            tAddress = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dsRow("TAMBON")) & " " & dsRow("VILLANAME")
                            .SubItems.Add(tAddress)
                        Else
                            tAddress = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dsRow("TAMBON")) & " หมู่ " & CInt(dsRow("VILLAGE")).ToString("0")
                            .SubItems.Add(tAddress)
                        End If
                    Else
                        tAddress = "นอกเขตฯ"
                        .SubItems.Add(tAddress)
                    End If


                    ' CInt requires these counts to be numeric; COUNT never returns NULL, so every
                    ' village row has values.
                    .SubItems.Add(CInt(dsRow("TAGET1")).ToString("#,##0"))
                    .SubItems.Add(CInt(dsRow("CVD")).ToString("#,##0"))
                    .SubItems.Add(CInt(dsRow("TYPE1")).ToString("#,##0"))
                    .SubItems.Add(CInt(dsRow("TYPE2")).ToString("#,##0"))
                    .SubItems.Add(CInt(dsRow("TYPE3")).ToString("#,##0"))
                    .SubItems.Add(CInt(dsRow("TYPE4")).ToString("#,##0"))
                    .SubItems.Add(CInt(dsRow("TYPE5")).ToString("#,##0"))

                    ' Every other row, counting from the first, is tinted for readability.
                    If .Index Mod 2 = 0 Then
                        .BackColor = Color.MintCream
                    End If

                    ' Running totals feed the final "รวม" row. They are not added to the report
                    ' table, so the report does its own totals if it needs them.
                    tSumTAGET1 = tSumTAGET1 + CInt(dsRow("TAGET1"))
                    tSumCVD = tSumCVD + CInt(dsRow("CVD"))
                    tSumTYPE1 = tSumTYPE1 + CInt(dsRow("TYPE1"))
                    tSumTYPE2 = tSumTYPE2 + CInt(dsRow("TYPE2"))
                    tSumTYPE3 = tSumTYPE3 + CInt(dsRow("TYPE3"))
                    tSumTYPE4 = tSumTYPE4 + CInt(dsRow("TYPE4"))
                    tSumTYPE5 = tSumTYPE5 + CInt(dsRow("TYPE5"))

                    ' The facility name has its short prefix expanded to the full wording for the
                    ' printed header.
                    rowF("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    rowF("FIELD2") = "แสดงข้อมูลประมวลผล  ถึงวันที่ " & Label4.Text
                    rowF("FIELD3") = tAddress
                    rowF("FIELD4") = dsRow("TAGET1")
                    rowF("FIELD5") = dsRow("CVD")
                    rowF("FIELD6") = dsRow("TYPE1")
                    rowF("FIELD7") = dsRow("TYPE2")
                    rowF("FIELD8") = dsRow("TYPE3")
                    rowF("FIELD9") = dsRow("TYPE4")
                    rowF("FIELD10") = dsRow("TYPE5")

                    ' The report title depends on which cohort option is selected at display time.
                    If optType1.Checked = True Then
                        rowF("FIELD12") = "รายงานแสดงผลการประเมินความเสี่ยงต่อโรคหัวใจและหลอดเลือด ในกลุ่มผู้ป่วยเบาหวานและความดันโลหิตสูง"
                    Else
                        rowF("FIELD12") = "รายงานแสดงผลการประเมินความเสี่ยงต่อโรคหัวใจและหลอดเลือด ในกลุ่มประชากรที่อายุ 40 ปีขึ้นไป"
                    End If

                    dt.Rows.Add(rowF)
                End With

            Next i


            ' The table is attached only after all rows succeed; cmdPrintReport1_Click reads it as
            ' Tables(0).
            dsRpt2.Tables.Add(dt)

            ' The totals row has blank hidden key columns so it cannot be mistaken for a village.
            With ListView1.Items.Add("")

                .SubItems.Add("")
                .SubItems.Add("รวม")
                .SubItems.Add(tSumTAGET1.ToString("#,##0"))
                .SubItems.Add(tSumCVD.ToString("#,##0"))
                .SubItems.Add(tSumTYPE1.ToString("#,##0"))
                .SubItems.Add(tSumTYPE2.ToString("#,##0"))
                .SubItems.Add(tSumTYPE3.ToString("#,##0"))
                .SubItems.Add(tSumTYPE4.ToString("#,##0"))
                .SubItems.Add(tSumTYPE5.ToString("#,##0"))

            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
 
    ''' <summary>
    ''' Shows the per-person list using the current pickers, filters and options.
    ''' </summary>
    Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
        ShowData2()
    End Sub
    ''' <summary>
    ''' Builds the per-person query from three optional fragments: village, display mode and cohort.
    ''' It recomputes both window dates itself, so it does not depend on cmdProcess_Click having
    ''' run.
    ''' </summary>
    Private Sub ShowData2()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        Dim ds As DataSet

        Dim tmpVil, tmpVillage, tmpChronic As String
        tmpVil = ""
        tmpVillage = ""
        tmpChronic = ""

        ' Keys longer than 8 characters come from the VILLANAME branch of the picker query, so
        ' they are compared against the VILLANAME-based concatenation; shorter keys are compared
        ' against the village-number form.
        If chkVill.Checked = True Then

            Dim tVillValue As String = cboVillage.SelectedValue.ToString.Replace("\", "\\").Replace("'", "''")
            If cboVillage.SelectedValue.ToString.Length > 8 Then
                tmpVil = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),C.VILLANAME) = '" & tVillValue & "'"
            Else
                tmpVil = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),IFNULL(C.VILLAGE,'00')) = '" & tVillValue & "'"
            End If

        End If

        ' optShow1 lists everyone in the cohort, optShow2 only people with an active record, and
        ' optShow3 one risk band or the unassessed.
        If optShow1.Checked = True Then
            tmpVillage = "  "
        ElseIf optShow2.Checked = True Then
            tmpVillage = " AND B.STATUS_AF = '1'  "
        ElseIf optShow3.Checked = True Then
            ' cboCVD indexes 0–4 map to band codes "1"–"5" (index 2 gives CVD = '3'), and index 5
            ' selects people with no n_cvd record dated in the window.
            If cboCVD.SelectedIndex = 5 Then
                tmpVillage = " AND A.PID NOT IN(SELECT PID FROM n_cvd WHERE DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ")"
            Else
                tmpVillage = " AND B.STATUS_AF = '1' AND CVD = '" & cboCVD.SelectedIndex + 1 & "' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ")"
            End If

        End If

        ' Same cohort rules as ShowData, except the type 2 branch applies NOT LIKE to D.CHRONIC
        ' without IFNULL.
        If optType1.Checked = True Then
            tmpChronic = " AND  (D.CHRONIC LIKE '%I1%' OR D.CHRONIC LIKE '%E10%' OR D.CHRONIC LIKE '%E11%' OR D.CHRONIC LIKE '%E12%' OR D.CHRONIC LIKE '%E13%' OR D.CHRONIC LIKE '%E14%') AND TYPEDISCH = '03'"
        ElseIf optType2.Checked = True Then
            tmpChronic = " AND ((DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 40 AND  (D.CHRONIC NOT LIKE '%I1%' AND D.CHRONIC NOT LIKE '%E10%' AND D.CHRONIC NOT LIKE '%E11%' AND D.CHRONIC NOT LIKE '%E12%' AND D.CHRONIC NOT LIKE '%E13%' AND D.CHRONIC NOT LIKE '%E14%') ) AND TYPEAREA IN('1','3','5') "
        End If


        ' GROUP BY A.PID gives one row per person even when several n_cvd rows join. Sorting by
        ' CVD DESC puts the highest bands first, with blanks last.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,C.HOUSE,C.VILLAGE,B.DATE_SERV,IFNULL(B.CVD,'') AS CVD,B.PROVIDER,C.VILLANAME", "m_person A LEFT JOIN n_cvd B ON(A.PID = B.PID) LEFT JOIN m_home C ON(A.HID = C.HID) LEFT JOIN m_chronic D ON(A.PID = D.PID)", " WHERE (A.STATUS_AF <> '8' AND A.DISCHARGE = '9') " & tmpVil & tmpChronic & tmpVillage & "   GROUP BY A.PID ORDER BY CVD DESC,C.VILLAGE,C.HOUSE+0,NAME,LNAME ")


        ' The count replaces the summary count in the same Label17.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Fills ListView2 with one row per person and builds the matching per-person report table in
    ''' dsRpt. Encoded CID and name values are decoded through ModEnCrypt.Decode, and any decoding
    ''' failure shows an error text instead of stopping the list.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)

        Dim tPRENAME As String = ""

        Dim colF1, colF2, colF3, colF4, colF5, colF6, colF7, colF8, colF9, colF10, colF11, colF12, colF13, colF14, colF15, colF16 As DataColumn
        Dim rowF As DataRow
        Dim dt As New DataTable
        dt.Clear()
        colF1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        colF2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        colF3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        colF4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        colF5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        colF6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        colF7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        colF8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        colF9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        colF10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        colF11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        colF12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        colF13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        colF14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        colF15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        colF16 = New DataColumn("FIELD16", Type.GetType("System.String"))
        
        dt.Columns.Add(colF1)
        dt.Columns.Add(colF2)
        dt.Columns.Add(colF3)
        dt.Columns.Add(colF4)
        dt.Columns.Add(colF5)
        dt.Columns.Add(colF6)
        dt.Columns.Add(colF7)
        dt.Columns.Add(colF8)
        dt.Columns.Add(colF9)
        dt.Columns.Add(colF10)
        dt.Columns.Add(colF11)
        dt.Columns.Add(colF12)
        dt.Columns.Add(colF13)
        dt.Columns.Add(colF14)
        dt.Columns.Add(colF15)
        dt.Columns.Add(colF16)

        Dim tNAME, tCID, tAGE, tDATE_SERV, tCVD, tTYPE, tAddress As String
        tNAME = ""
        tAGE = ""
        tAddress = ""
        tCID = ""
        tDATE_SERV = ""
        tCVD = ""
        tTYPE = ""
        Dim tPROVIDER As String = ""

        Try
            ListView2.Items.Clear()
            ' BeginUpdate and EndUpdate suppress repainting while many rows are added. If an
            ' exception skips EndUpdate, the catch only shows the message.
            ListView2.BeginUpdate()
            For i As Int32 = 0 To ds.Tables(0).Rows.Count - 1
                Dim dsRow As DataRow = ds.Tables(0).Rows(i)

                dsRpt.Tables.Clear()

                rowF = dt.NewRow

                Dim lvsItem As ListViewItem
                
                ' A person with no n_cvd row has a NULL ROWID and gets a blank hidden first
                ' column.
                If Not IsDBNull(dsRow("ROWID")) Then
                    lvsItem = ListView2.Items.Add(dsRow("ROWID"))
                Else
                    lvsItem = ListView2.Items.Add("")
                End If

                If Not IsDBNull(dsRow("PID")) Then
                    lvsItem.SubItems.Add(dsRow("PID"))
                Else
                    lvsItem.SubItems.Add("-")
                End If

                If Not IsDBNull(dsRow("HN")) Then
                    lvsItem.SubItems.Add(dsRow("HN"))
                Else
                    lvsItem.SubItems.Add("-")
                End If

                ' On a decode failure the list shows an error text and the report's FIELD5 and
                ' FIELD10 get an empty CID.
                If Not IsDBNull(dsRow("CID")) Then
                    Try
                        lvsItem.SubItems.Add(ModEnCrypt.Decode(dsRow("CID")))
                        tCID = ModEnCrypt.Decode(dsRow("CID"))
                    Catch ex As Exception
                        lvsItem.SubItems.Add("ข้อมูลผิดพลาด")
                        tCID = ""
                    End Try
                Else
                    lvsItem.SubItems.Add("-")
                End If

                ' The prename code is resolved to its display text through SELECT_NAME_PRENAME.
                If Not IsDBNull(dsRow("PRENAME")) Then
                    tPRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dsRow("PRENAME"))
                End If

                Try
                    lvsItem.SubItems.Add(tPRENAME & ModEnCrypt.Decode(dsRow("NAME")) & " " & ModEnCrypt.Decode(dsRow("LNAME")))
                    tNAME = tPRENAME & ModEnCrypt.Decode(dsRow("NAME")) & " " & ModEnCrypt.Decode(dsRow("LNAME"))
                Catch ex As Exception
                    lvsItem.SubItems.Add("ข้อมูลผิดพลาด")
                    tNAME = ""
                End Try

                ' BIRTH is treated as a yyyyMMdd string; 543 is added to its year before parsing
                ' in the current culture, mirroring the subtraction used for the window dates.
                If IsDBNull(dsRow("BIRTH")) Then
                    lvsItem.SubItems.Add("")
                Else
                    Dim tBORTH As String = CDbl(dsRow("BIRTH").ToString.Substring(0, 4)) + 543 & dsRow("BIRTH").ToString.Substring(4, 4)
                    Dim tDATE As DateTime = DateTime.ParseExact(tBORTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                    If ModEnCrypt.CheckDate(tDATE.ToString("dd/MM/yyyy")) = True Then
                        Dim tBirthDate As Date = DateTime.ParseExact(tBORTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim tYYYY, tMM, tDD As Integer
                        tYYYY = 0
                        tMM = 0
                        tDD = 0
                        Dim tAgeText As String = Nothing
                        ' Birth dates not earlier than now get an invalid-date text in both the
                        ' list and the report's age field.
                        If tBirthDate < Date.Now Then
                            Dim tDiff As TimeSpan = Date.Now - tBirthDate
                            ' The elapsed time is turned into a DateTime counted from 1 January of
                            ' year 1, so subtracting 1 from year, month and day gives an
                            ' approximate age. For example, 10 days elapsed gives 0001-01-11 and
                            ' thus 0 years, 0 months, 10 days.
                            Dim tDateTime As New DateTime(tDiff.Ticks)
                            tYYYY = tDateTime.Year - 1
                            tMM = tDateTime.Month - 1
                            tDD = tDateTime.Day - 1

                            tAgeText = tYYYY.ToString & " ปี " & tMM.ToString & " เดือน " & tDD.ToString & " วัน "
                            tAGE = tYYYY.ToString
                        Else
                            tAgeText = "วันเดือนปีเกิดไม่ถูกต้อง"
                            tAGE = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        lvsItem.SubItems.Add(tDATE.ToString("d MMM yyyy"))
                        lvsItem.SubItems.Add(tAgeText)
                    Else
                        lvsItem.SubItems.Add("")
                        lvsItem.SubItems.Add("")
                    End If


                End If

                ' The address is looked up by PID through SELECT_NAME_ADDRESS_PID, so it can
                ' differ from the village grouping used by the filters.
                lvsItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dsRow("PID")))
                tAddress = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dsRow("PID"))

                If Not IsDBNull(dsRow("DATE_SERV")) Then

                    ' A record dated outside the window is shown as not assessed: blank hidden
                    ' date, display date, risk and assessor, and the report fields are cleared to
                    ' match.
                    If dsRow("DATE_SERV") < tmpDate1 Or dsRow("DATE_SERV") > tmpDate2 Then
                        lvsItem.SubItems.Add("")
                        lvsItem.SubItems.Add("")
                        lvsItem.SubItems.Add("")
                        lvsItem.SubItems.Add("")

                        tDATE_SERV = ""
                        tCVD = ""
                        tTYPE = ""
                        tPROVIDER = ""


                    Else
                        ' The raw DATE_SERV goes into the hidden column and a formatted copy into
                        ' the visible date column; 543 is added back before parsing.
                        lvsItem.SubItems.Add(dsRow("DATE_SERV"))
                        lvsItem.SubItems.Add(DateTime.ParseExact(CDbl(dsRow("DATE_SERV").ToString.Substring(0, 4)) + 543 & dsRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))

                        tDATE_SERV = DateTime.ParseExact(CDbl(dsRow("DATE_SERV").ToString.Substring(0, 4)) + 543 & dsRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                        ' The band code maps to the same labels as the ListView1 headers, and
                        ' tTYPE keeps the code for colouring and for FIELD15.
                        If Not IsDBNull(dsRow("CVD")) Then
                            Select Case dsRow("CVD")
                                Case "1"
                                    lvsItem.SubItems.Add("<10%")
                                    tCVD = "<10%"
                                    tTYPE = "1"
                                Case "2"
                                    lvsItem.SubItems.Add("10 - <20%")
                                    tCVD = "10 - <20%"
                                    tTYPE = "2"
                                Case "3"
                                    lvsItem.SubItems.Add("20 - <30%")
                                    tCVD = "20 - <30%"
                                    tTYPE = "3"
                                Case "4"
                                    lvsItem.SubItems.Add("30 - <40%")
                                    tCVD = "30 - <40%"
                                    tTYPE = "4"
                                Case "5"
                                    lvsItem.SubItems.Add(">40%")
                                    tCVD = ">40%"
                                    tTYPE = "5"
                            End Select

                        Else
                            lvsItem.SubItems.Add("")
                            tCVD = ""
                            tTYPE = ""
                        End If

                        If Not IsDBNull(dsRow("PROVIDER")) Then

                            lvsItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dsRow("PROVIDER")))
                            tPROVIDER = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dsRow("PROVIDER"))
                        Else
                            lvsItem.SubItems.Add("")
                            tPROVIDER = ""
                        End If
                    End If

                Else
                    lvsItem.SubItems.Add("")
                    lvsItem.SubItems.Add("")
                    lvsItem.SubItems.Add("")
                    lvsItem.SubItems.Add("")

                    tDATE_SERV = ""
                    tCVD = ""
                    tTYPE = ""
                    tPROVIDER = ""
                End If

                ' Zebra tinting comes first so that the band colours below can override it.
                If lvsItem.Index Mod 2 = 0 Then
                    lvsItem.BackColor = Color.MintCream
                End If

                ' Colours run from GreenYellow for band 1 to IndianRed for band 5. Out-of-window
                ' rows have an empty tTYPE and keep their zebra tint.
                If Not IsDBNull(dsRow("CVD")) Then
                    Select Case tTYPE
                        Case "1"
                            lvsItem.BackColor = Color.GreenYellow
                        Case "2"
                            lvsItem.BackColor = Color.Yellow
                        Case "3"
                            lvsItem.BackColor = Color.Orange
                        Case "4"
                            lvsItem.BackColor = Color.Tomato
                        Case "5"
                            lvsItem.BackColor = Color.IndianRed

                    End Select

                End If

                ' FIELD1, FIELD2 and FIELD12 repeat on every row so the report can print headers
                ' from any row.
                rowF("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                rowF("FIELD2") = "แสดงข้อมูลการประมวลผล ถึงวันที่ " & Label4.Text

                ' FIELD3 is a running sequence number in the displayed sort order, starting at 1.
                rowF("FIELD3") = (i + 1).ToString
                rowF("FIELD4") = tNAME
                rowF("FIELD5") = tCID
                rowF("FIELD6") = dsRow("PID")
                rowF("FIELD7") = tAGE
                rowF("FIELD8") = tAddress
                rowF("FIELD9") = tDATE_SERV
                rowF("FIELD15") = tTYPE

                rowF("FIELD10") = tCID
                rowF("FIELD11") = tPROVIDER

                If optType1.Checked = True Then
                    rowF("FIELD12") = "รายงานแสดงรายชื่อผลการประเมินความเสี่ยงต่อโรคหัวใจและหลอดเลือด ในกลุ่มผู้ป่วยเบาหวานและความดันโลหิตสูง"
                Else
                    rowF("FIELD12") = "รายงานแสดงรายชื่อผลการประเมินความเสี่ยงต่อโรคหัวใจและหลอดเลือด ในกลุ่มประชากรที่อายุ 40 ปีขึ้นไป"
                End If

                dt.Rows.Add(rowF)

            Next i
            ListView2.EndUpdate()

            ' The finished table becomes dsRpt.Tables(0), which cmdPrintReport2_Click passes to
            ' the report.
            dsRpt.Tables.Add(dt)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    
   
    ''' <summary>
    ''' Choosing band mode always starts at index 0, which is band code "1".
    ''' </summary>
    Private Sub optShow3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShow3.Click
        cboCVD.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' When several rows are selected, the PID from the last selected one is used.
    ''' </summary>
    Private Sub ListView2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.DoubleClick
        For i As Int32 = 0 To ListView2.SelectedItems.Count - 1
            Dim lvsItem As ListViewItem = ListView2.SelectedItems(i)
            tmpPid = lvsItem.SubItems(1).Text
        Next
        ' cvdPID is how frmCVD receives the person; it is cleared after the modal form closes.
        cvdPID = tmpPid
        Dim frm = New frmCVD
        frm.ShowDialog()
        cvdPID = ""
        tmpPid = "'"
        ' With CheckBox1 ticked, the list is rebuilt so edits made in frmCVD show immediately.
        If CheckBox1.Checked = True Then
            ShowData2()
        End If

    End Sub

    ''' <summary>
    ''' Shows the village summary report. The data source name must match the dataset name defined
    ''' in rptCVD.rdlc, or the report finds no data.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim frm As New frmReportView
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptCVD.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt2.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When strForTest is "1", the viewer is prepared but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Shows the per-person report from rptCVDName.rdlc, bound to the table built by DisplayData2
    ''' under the same data source name.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim frm As New frmReportView
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptCVDName.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then
        Else
            frm.ShowDialog()
        End If

    End Sub
End Class
