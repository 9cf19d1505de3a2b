''' <summary>
''' Reports pesticide-risk screening of farmers, both per village and per person, reading and
''' updating the database through ClsBusiness and ClsBusinessEntity. Process first runs
''' UpdateNCD_OLD, which marks each person's latest screening with CODE_ID '1' when it falls inside
''' the chosen dates. ShowData then counts those marks per village into ListView1 and into dsRpt2
''' for the summary report. The detail button is enabled only after a non-empty summary; it runs
''' ShowData2, which lists individual people into ListView2 and into dsRpt for the second report.
''' The fields tmpDate1, tmpDate2 and ds, and the Label4/Label5 period text, are shared state that
''' each step refreshes before the next step reads it.
''' </summary>
Public Class frmNCDfarmer
    ''' <summary>
    ''' Result of the most recent SELECT in ShowData or ShowData2. Each run replaces it, and the
    ''' Display methods receive it as a parameter.
    ''' </summary>
    Dim ds As DataSet
    ''' <summary>
    ''' Person table for rptNcdFarmer2, rebuilt by DisplayData2. cmdPrintReport2 reads Tables(0),
    ''' which it gets only after a non-empty ShowData2.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Village summary table for rptNCDFarmer, rebuilt by DisplayData and read as Tables(0) by
    ''' cmdPrintReport1.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is an Object used late-bound. Both print handlers reuse it,
    ''' resetting Name and Value before each report.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
    ''' <summary>
    ''' The two bounds of the period as yyyyMMdd text, with the year reduced by 543. UpdateNCD_OLD,
    ''' ShowData and ShowData2 each rewrite them from the pickers.
    ''' </summary>
    Dim tmpDate2 As String = ""
    Dim tmpDate1 As String = ""

    ''' <summary>
    ''' Turns any value into text that can sit inside a single-quoted SQL literal: each backslash is
    ''' doubled and each apostrophe is doubled, so a'b becomes a''b. A Nothing value yields an empty
    ''' string through Convert.ToString.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Blanks the period labels and disables the detail and print buttons, which ShowData and
    ''' ShowData2 enable once they find rows. It then binds the two combo boxes and builds the
    ''' ListView columns.
    ''' </summary>
    Private Sub frmNCDfarmer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label4.Text = ""
        Label5.Text = ""
        cmdShow2.Enabled = False
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False

        Dim ds2 As DataSet
        ' The village value TV is the tambon id followed by the village, the same shape ShowData2
        ' compares with CONCAT(C.TAMBON,C.VILLAGE). The combo is bound only when the join returns
        ' rows; with none it stays unbound.
        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME", "l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", " ORDER BY A.TAMBOL_ID,A.VILLAGE")
        If ds2.Tables(0).Rows.Count > 0 Then
            With Me.cboVillage
                .DataSource = ds2.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If
        
        ' Column order must match the SubItems order in DisplayData. The zero-width TAMBON and
        ' VILLAGE columns keep the keys on each row without showing them.
        With ListView1
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 120, HorizontalAlignment.Right)
            .Columns.Add("คัดกรอง", 120, HorizontalAlignment.Right)
            .Columns.Add("%คัดกรอง", 120, HorizontalAlignment.Right)
            .Columns.Add("ปกติ", 120, HorizontalAlignment.Right)
            .Columns.Add("ปลอดภัย", 120, HorizontalAlignment.Right)
            .Columns.Add("เสี่ยง", 120, HorizontalAlignment.Right)
            .Columns.Add("ไม่ปลอดภัย", 120, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        With ListView2
            ' Same rule for DisplayData2. ROWID and DATE_SERV are zero-width and carry the
            ' screening row id and the raw service date.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 120, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("ผล", 100, HorizontalAlignment.Center)
            .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        Dim dr As DataSet

        ' Occupation codes for the filter applied when CheckBox1 is checked; when it is unchecked,
        ' both queries use code '001'.
        dr = ClsBusiness.Lc_Business.SELECT_TABLE("OCCUPATION_DESC,OCCUPATION_CODE", "l_occupation_old", "ORDER BY OCCUPATION_DESC")
        If dr.Tables(0).Rows.Count > 0 Then
            With Me.cboOCCUPATION_OLD
                .DataSource = dr.Tables(0)
                .DisplayMember = "OCCUPATION_DESC"
                .ValueMember = "OCCUPATION_CODE"
                .SelectedIndex = 0
            End With
        End If

    End Sub

    ''' <summary>
    ''' The marks must be refreshed before ShowData counts them, and the labels must be set before
    ''' DisplayData copies them into the report header.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        
        UpdateNCD_OLD()

        ' The labels hold the picker dates in d MMMM yyyy form. DisplayData and DisplayData2 copy
        ' this text into FIELD2 of every report row.
        Label4.Text = DateTimePicker1.Value.ToString("d MMMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMMM yyyy")

        ShowData()

        Cursor.Current = Cursors.Default
    End Sub


    Private Sub UpdateNCD_OLD()

        ' Example: if the picker formats 15 January as 25670115, tmpDate1 becomes 2567 - 543 =
        ' 2024 followed by 0115, giving 20240115. The subtraction binds tighter than &, so only
        ' the year part changes.
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        ' First step: sets CODE_ID to '0' on every active row with the four screening codes, so
        ' marks from an earlier date range do not survive into this run.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_specialpp", " CODE_ID = '0' ", " STATUS_AF = '1' AND PPSPECIAL IN('1B1170','1B1171','1B1172','1B1173') ")

        ' Second step: joins each PID to its latest DATE_SERV among those rows and sets CODE_ID
        ' '1' on that row, but only if the date lies within tmpDate1..tmpDate2. A person whose
        ' latest screening is after tmpDate2 gets no mark, even if an earlier one falls inside the
        ' range. The bounds are compared as unquoted numbers.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_specialpp A INNER JOIN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_specialpp WHERE STATUS_AF = '1' AND PPSPECIAL IN('1B1170','1B1171','1B1172','1B1173') GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)", "CODE_ID = '1'", _
            "  (A.DATE_SERV >= " & tmpDate1 & " AND A.DATE_SERV <= " & tmpDate2 & " ) AND STATUS_AF = '1' AND PPSPECIAL IN('1B1170','1B1171','1B1172','1B1173') ")

    End Sub

    ''' <summary>
    ''' Builds the per-village summary and hands it to DisplayData, or clears the list and disables
    ''' the dependent buttons when no village qualifies.
    ''' </summary>
    Private Sub ShowData()

        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        Dim menuDateNow As String = ""
        menuDateNow = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim strWhere As String = ""
        Dim strWhere2 As String = ""
        Dim strWhere3 As String = ""

        
        Dim strOccupation As String = ""
        ' This fragment is placed right after CASE WHEN, so it has no leading AND, unlike the one
        ' in ShowData2.
        If CheckBox1.Checked Then
            strOccupation = " OCCUPATION_OLD = '" & SqlText(cboOCCUPATION_OLD.SelectedValue) & "'"
        Else
            strOccupation = " OCCUPATION_OLD = '001'"
        End If

        ' Groups by hospital, tambon and village. TAGET1 counts distinct persons with the chosen
        ' occupation, NCD1 those with a CODE_ID '1' row under any of the four codes, and NCD2 to
        ' NCD5 those under each single code. The date range acts only through these marks. The
        ' LEFT JOIN keeps persons with no screening row in TAGET1, and IFNULL lets their null
        ' STATUS_AF pass.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON,COUNT(DISTINCT(CASE WHEN " & _
                                        " " & strOccupation & " THEN A.PID END)) AS TAGET1," & _
                                        "COUNT(DISTINCT(CASE WHEN " & _
                                        " " & strOccupation & " AND B.CODE_ID = '1' AND PPSPECIAL IN('1B1170','1B1171','1B1172','1B1173') THEN A.PID END))  AS NCD1," & _
                                        "COUNT(DISTINCT(CASE WHEN " & _
                                        " " & strOccupation & " AND B.CODE_ID = '1' AND PPSPECIAL = '1B1170' THEN A.PID END)) AS NCD2," & _
                                        "COUNT(DISTINCT(CASE WHEN " & _
                                        " " & strOccupation & " AND B.CODE_ID = '1' AND PPSPECIAL = '1B1171' THEN A.PID END)) AS NCD3," & _
                                        "COUNT(DISTINCT(CASE WHEN " & _
                                        " " & strOccupation & " AND B.CODE_ID = '1' AND PPSPECIAL = '1B1172' THEN A.PID END)) AS NCD4," & _
                                        "COUNT(DISTINCT(CASE WHEN " & _
                                        " " & strOccupation & " AND B.CODE_ID = '1' AND PPSPECIAL = '1B1173' THEN A.PID END)) AS NCD5", _
                                        "m_person A LEFT JOIN m_specialpp B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') " & _
                                        " GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE ORDER BY C.TAMBON,C.VILLAGE ")
        ' cmdShow2 and cmdPrintReport1 are unlocked only here, so the detail view and the summary
        ' print always follow a summary that returned rows.
        If ds.Tables(0).Rows.Count > 0 Then
            cmdShow2.Enabled = True
            cmdPrintReport1.Enabled = True
            Call DisplayData(ds)
        Else
            cmdShow2.Enabled = False
            cmdPrintReport1.Enabled = False
            cmdPrintReport2.Enabled = False
            ListView1.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Fills ListView1 with one row per village plus a total row, and builds a matching string
    ''' table for the summary report. Any exception in the loop is shown as Error002, and the
    ''' remaining villages are not listed.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strRowId() As String = Nothing
        Dim strField As DataColumn
        Dim strField2 As DataColumn
        Dim strField3 As DataColumn
        Dim strField4 As DataColumn
        Dim strField5 As DataColumn
        Dim strField6 As DataColumn
        Dim strField7 As DataColumn
        Dim strField8 As DataColumn
        Dim strField9 As DataColumn
        Dim strField10 As DataColumn
        Dim strField11 As DataColumn
        Dim strField12 As DataColumn
        Dim strField13 As DataColumn
        Dim strField14 As DataColumn
        Dim strField15 As DataColumn
        Dim strField16 As DataColumn
        Dim strField17 As DataColumn
        Dim strField18 As DataColumn
        Dim strField19 As DataColumn

        Dim DtRow As DataRow
        Dim DtRow2 As DataRow

        Dim LvItem As ListViewItem
        Dim CountRow As Integer

        Dim total1 As Integer = 0
        Dim total2 As Integer = 0
        Dim total3 As Integer = 0
        Dim total4 As Integer = 0
        Dim total5 As Integer = 0
        Dim total6 As Integer = 0
        Dim total7 As Integer = 0
        Dim total8 As Integer = 0

        Dim strVillName As String = ""
        ' All nineteen columns are strings. Only FIELD1 to FIELD10 are filled per village.
        Dim tables2 As New DataTable
        tables2.Clear()

        strField = New System.Data.DataColumn("FIELD1", System.Type.GetType("System.String"))
        strField2 = New System.Data.DataColumn("FIELD2", System.Type.GetType("System.String"))
        strField3 = New System.Data.DataColumn("FIELD3", System.Type.GetType("System.String"))
        strField4 = New System.Data.DataColumn("FIELD4", System.Type.GetType("System.String"))
        strField5 = New System.Data.DataColumn("FIELD5", System.Type.GetType("System.String"))
        strField6 = New System.Data.DataColumn("FIELD6", System.Type.GetType("System.String"))
        strField7 = New System.Data.DataColumn("FIELD7", System.Type.GetType("System.String"))
        strField8 = New System.Data.DataColumn("FIELD8", System.Type.GetType("System.String"))
        strField9 = New System.Data.DataColumn("FIELD9", System.Type.GetType("System.String"))
        strField10 = New System.Data.DataColumn("FIELD10", System.Type.GetType("System.String"))
        strField11 = New System.Data.DataColumn("FIELD11", System.Type.GetType("System.String"))
        strField12 = New System.Data.DataColumn("FIELD12", System.Type.GetType("System.String"))
        strField13 = New System.Data.DataColumn("FIELD13", System.Type.GetType("System.String"))
        strField14 = New System.Data.DataColumn("FIELD14", System.Type.GetType("System.String"))
        strField15 = New System.Data.DataColumn("FIELD15", System.Type.GetType("System.String"))
        strField16 = New System.Data.DataColumn("FIELD16", System.Type.GetType("System.String"))
        strField17 = New System.Data.DataColumn("FIELD17", System.Type.GetType("System.String"))
        strField18 = New System.Data.DataColumn("FIELD18", System.Type.GetType("System.String"))
        strField19 = New System.Data.DataColumn("FIELD19", System.Type.GetType("System.String"))

        tables2.Columns.Add(strField)
        tables2.Columns.Add(strField2)
        tables2.Columns.Add(strField3)
        tables2.Columns.Add(strField4)
        tables2.Columns.Add(strField5)
        tables2.Columns.Add(strField6)
        tables2.Columns.Add(strField7)
        tables2.Columns.Add(strField8)
        tables2.Columns.Add(strField9)
        tables2.Columns.Add(strField10)
        tables2.Columns.Add(strField11)
        tables2.Columns.Add(strField12)
        tables2.Columns.Add(strField13)
        tables2.Columns.Add(strField14)
        tables2.Columns.Add(strField15)
        tables2.Columns.Add(strField16)
        tables2.Columns.Add(strField17)
        tables2.Columns.Add(strField18)
        tables2.Columns.Add(strField19)
        Try
            ListView1.Items.Clear()
            Dim strAddress As String = ""
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                DtRow = ds.Tables(0).Rows(i)

                ' Emptied on each pass. The new table is added only after the loop, so Tables(0)
                ' is this run's table when cmdPrintReport1 prints it.
                dsRpt2.Tables.Clear()


                DtRow2 = tables2.NewRow

                '-- โหลดข้อมูล
                LvItem = ListView1.Items.Add(DtRow("TAMBON"))
                LvItem.SubItems.Add(DtRow("VILLAGE"))
                ' Tambon key 000000 is labelled นอกเขตฯ (outside the area) instead of being looked
                ' up. Otherwise the name comes from SELECT_NAME_ADDRESS_TAMBON plus the village
                ' number; CInt drops leading zeros, so 03 shows as หมู่ 3.
                If (DtRow("TAMBON")) <> "000000" Then
                    strAddress = (ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(DtRow("TAMBON")) & " หมู่ " & CInt(DtRow("VILLAGE")).ToString("0"))
                    LvItem.SubItems.Add(strAddress)
                Else
                    strAddress = "นอกเขตฯ"
                    LvItem.SubItems.Add(strAddress)
                End If
                LvItem.SubItems.Add(CInt(DtRow("TAGET1")).ToString("#,##0"))

                LvItem.SubItems.Add(CInt(DtRow("NCD1")).ToString("#,##0"))
                ' Screened share of the target: 45 screened of 60 gives 45 * 100 / 60 = 75.00. The
                ' same value goes into FIELD6.
                LvItem.SubItems.Add(CDbl(DtRow("NCD1") * 100 / DtRow("TAGET1")).ToString("#0.00"))

                LvItem.SubItems.Add(CInt(DtRow("NCD2")).ToString("#,##0"))
                LvItem.SubItems.Add(CInt(DtRow("NCD3")).ToString("#,##0"))
                LvItem.SubItems.Add(CInt(DtRow("NCD4")).ToString("#,##0"))
                LvItem.SubItems.Add(CInt(DtRow("NCD5")).ToString("#,##0"))


                If (LvItem.Index Mod 2 = 0) Then
                    LvItem.BackColor = Color.MintCream
                End If


                ' Running sums for the total row. The total percentage is recomputed from these
                ' sums rather than averaged from the village percentages.
                total1 = total1 + CInt(DtRow("TAGET1"))
                total2 = total2 + CInt(DtRow("NCD1"))
                total3 = total3 + CInt(DtRow("NCD2"))


                total4 = total4 + CInt(DtRow("NCD3"))
                total5 = total5 + CInt(DtRow("NCD4"))
                total6 = total6 + CInt(DtRow("NCD5"))


                ' Every row repeats the header: the unit name from vHname with รพ.สต. written out
                ' in full, and the period from Label4 and Label5.
                DtRow2("FIELD1") = (" หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล"))
                DtRow2("FIELD2") = ("แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text)
                DtRow2("FIELD3") = strAddress
                DtRow2("FIELD4") = (DtRow("TAGET1"))
                DtRow2("FIELD5") = (DtRow("NCD1"))

                DtRow2("FIELD6") = (CDbl(DtRow("NCD1") * 100 / DtRow("TAGET1")).ToString("#0.00"))

                DtRow2("FIELD7") = (DtRow("NCD2"))

                DtRow2("FIELD8") = (DtRow("NCD3"))

                DtRow2("FIELD9") = (DtRow("NCD4"))
                DtRow2("FIELD10") = (DtRow("NCD5"))

                tables2.Rows.Add(DtRow2)

            Next
            dsRpt2.Tables.Add(tables2)

            ' Total row: the hidden keys are blank and รวม (total) goes under the village column.
            LvItem = ListView1.Items.Add("")
            LvItem.SubItems.Add("")
            LvItem.SubItems.Add("รวม")
            LvItem.SubItems.Add(total1.ToString("#,##0"))

            LvItem.SubItems.Add(total2.ToString("#,##0"))
            ' The / operator on Integers gives a Double, so 120 of 200 yields 60.00 rather than a
            ' truncated value.
            LvItem.SubItems.Add(((total2 * 100 / total1)).ToString("#0.00"))

            LvItem.SubItems.Add(total3.ToString("#,##0"))
            LvItem.SubItems.Add(total4.ToString("#,##0"))
            LvItem.SubItems.Add(total5.ToString("#,##0"))
            LvItem.SubItems.Add(total6.ToString("#,##0"))

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Enabled only after ShowData found rows, so Label4 and Label5 already hold the period.
    ''' </summary>
    Private Sub cmdShow2_Click(sender As Object, e As EventArgs) Handles cmdShow2.Click
        ShowData2()
    End Sub
    ''' <summary>
    ''' Lists individual persons for the chosen village, occupation and status option. It relies on
    ''' the CODE_ID marks from the last Process run.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor

        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        Dim menuDateNow As String = ""
        menuDateNow = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim strShowVill As String = ""
        Dim strWhere As String = ""
        Dim strWhere2 As String = ""
        Dim strWhere3 As String = ""

        ' With chkVill checked, only the village whose tambon+village key equals the combo value
        ' is listed.
        If chkVill.Checked = True Then
            strShowVill = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & SqlText(cboVillage.SelectedValue) & "'"
            strWhere2 = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & SqlText(cboVillage.SelectedValue) & "'"
        End If
        If optShow1.Checked = True Then
            ' Option 1 keeps the marked screening row, persons with no screening row at all, and
            ' persons with no marked row among the four codes, so the whole target group appears.
            strWhere = " AND (IFNULL(B.CODE_ID,'') = '1' OR (B.ROWID IS NULL) OR A.PID NOT IN(SELECT PID FROM m_specialpp WHERE CODE_ID = '1' AND IFNULL(PPSPECIAL,'') IN('1B1170','1B1171','1B1172','1B1173') ))  "
        ElseIf optShow2.Checked = True Then
            ' Options 2 to 6 keep only the marked row, for any of the four codes or for one
            ' specific code, matching NCD1 to NCD5 in the summary.
            strWhere = " AND IFNULL(B.CODE_ID,'') = '1' AND IFNULL(PPSPECIAL,'') IN('1B1170','1B1171','1B1172','1B1173') "
        ElseIf optShow3.Checked = True Then
            strWhere = " AND IFNULL(B.CODE_ID,'') = '1' AND IFNULL(PPSPECIAL,'') = '1B1170' "
        ElseIf optShow4.Checked = True Then
            strWhere = " AND IFNULL(B.CODE_ID,'') = '1' AND IFNULL(PPSPECIAL,'') = '1B1171' "
        ElseIf optShow5.Checked = True Then
            strWhere = " AND IFNULL(B.CODE_ID,'') = '1' AND IFNULL(PPSPECIAL,'') = '1B1172' "
        ElseIf optShow6.Checked = True Then
            strWhere = " AND IFNULL(B.CODE_ID,'') = '1' AND IFNULL(PPSPECIAL,'') = '1B1173' "
        ElseIf optShow7.Checked = True Then
            ' Option 7 keeps persons with no CODE_ID '1' row under any code.
            strWhere = " AND A.PID NOT IN(SELECT PID FROM m_specialpp WHERE CODE_ID = '1'  ) "
        End If


        Dim strOccupation As String = ""
        ' Starts with AND because it is appended to the WHERE clause, unlike the fragment in
        ' ShowData.
        If CheckBox1.Checked Then
            strOccupation = " AND OCCUPATION_OLD = '" & SqlText(cboOCCUPATION_OLD.SelectedValue) & "'"
        Else
            strOccupation = " AND OCCUPATION_OLD = '001'"
        End If

        ' GROUP BY A.PID gives one line per person. C.HOUSE+0 makes MySQL sort house numbers
        ' numerically, so 2 comes before 10.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,A.CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,PPSPECIAL,C.HOUSE,C.VILLAGE,PROVIDER", "m_person A LEFT JOIN m_specialpp B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')   " & _
                                        " " & strShowVill & "" & strWhere & "" & strOccupation & "   GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

        ' The detail print is unlocked only when rows came back, and Label17 shows how many.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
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
    ''' Fills ListView2 with one row per person and builds a sixteen-column string table for the
    ''' detail report. Rows whose CID or name fail to decode stay in the list with an error text.
    ''' Any other exception ends the loop and shows Error002.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim strRowId() As String = Nothing

        Dim strField As DataColumn
        Dim strField2 As DataColumn
        Dim strField3 As DataColumn
        Dim strField4 As DataColumn
        Dim strField5 As DataColumn
        Dim strField6 As DataColumn
        Dim strField7 As DataColumn
        Dim strField8 As DataColumn
        Dim strField9 As DataColumn
        Dim strField10 As DataColumn
        Dim strField11 As DataColumn
        Dim strField12 As DataColumn
        Dim strField13 As DataColumn
        Dim strField14 As DataColumn
        Dim strField15 As DataColumn
        Dim strField16 As DataColumn

        Dim DtRow As DataRow
        Dim DtRow2 As DataRow
        Dim LvItem As ListViewItem

        Dim strVillName As String = ""
        ' FIELD1 to FIELD11 and FIELD14 are filled per row; the other columns stay empty.
        Dim tables2 As New DataTable
        tables2.Clear()

        strField = New System.Data.DataColumn("FIELD1", System.Type.GetType("System.String"))
        strField2 = New System.Data.DataColumn("FIELD2", System.Type.GetType("System.String"))
        strField3 = New System.Data.DataColumn("FIELD3", System.Type.GetType("System.String"))
        strField4 = New System.Data.DataColumn("FIELD4", System.Type.GetType("System.String"))
        strField5 = New System.Data.DataColumn("FIELD5", System.Type.GetType("System.String"))
        strField6 = New System.Data.DataColumn("FIELD6", System.Type.GetType("System.String"))
        strField7 = New System.Data.DataColumn("FIELD7", System.Type.GetType("System.String"))
        strField8 = New System.Data.DataColumn("FIELD8", System.Type.GetType("System.String"))
        strField9 = New System.Data.DataColumn("FIELD9", System.Type.GetType("System.String"))
        strField10 = New System.Data.DataColumn("FIELD10", System.Type.GetType("System.String"))
        strField11 = New System.Data.DataColumn("FIELD11", System.Type.GetType("System.String"))
        strField12 = New System.Data.DataColumn("FIELD12", System.Type.GetType("System.String"))
        strField13 = New System.Data.DataColumn("FIELD13", System.Type.GetType("System.String"))
        strField14 = New System.Data.DataColumn("FIELD14", System.Type.GetType("System.String"))
        strField15 = New System.Data.DataColumn("FIELD15", System.Type.GetType("System.String"))
        strField16 = New System.Data.DataColumn("FIELD16", System.Type.GetType("System.String"))

        tables2.Columns.Add(strField)
        tables2.Columns.Add(strField2)
        tables2.Columns.Add(strField3)
        tables2.Columns.Add(strField4)
        tables2.Columns.Add(strField5)
        tables2.Columns.Add(strField6)
        tables2.Columns.Add(strField7)
        tables2.Columns.Add(strField8)
        tables2.Columns.Add(strField9)
        tables2.Columns.Add(strField10)
        tables2.Columns.Add(strField11)
        tables2.Columns.Add(strField12)
        tables2.Columns.Add(strField13)
        tables2.Columns.Add(strField14)
        tables2.Columns.Add(strField15)
        tables2.Columns.Add(strField16)

        Dim fullname As String = ""
        Dim BirthDaySet As String = ""
        Dim strAge As String = ""
        Dim strDateServ As String = ""
        Dim TYPE1 As String = ""
        Dim strDate As String = ""
        strDateServ = ""
        strAge = ""
        TYPE1 = ""
        BirthDaySet = ""
        Dim strProvider As String = ""
        Dim strposition As String = ""
        strDate = ""
        Dim strResult As String = ""
        Dim t1 As String = ""
        Dim t2 As String = ""
        Dim t3 As String = ""
        Dim strAddress As String = ""
        Dim d As DateTime


        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                DtRow = ds.Tables(0).Rows(i)

                ' Emptied here and refilled after the loop, so cmdPrintReport2 prints Tables(0)
                ' from this run.
                dsRpt.Tables.Clear()


                DtRow2 = tables2.NewRow

                ' Reset for each person so the previous row's values do not reach the report.
                ' strProvider and strAddress are assigned on every path below.
                fullname = ""
                t2 = ""
                t3 = ""
                strDate = ""
                TYPE1 = ""

                '-- โหลดข้อมูล
                If Not IsDBNull(DtRow("ROWID")) Then
                    ' ROWID belongs to the joined screening row. It is null when the person has no
                    ' matching row, and the cell is then left blank.
                    LvItem = ListView2.Items.Add(DtRow("ROWID"))
                Else
                    LvItem = ListView2.Items.Add("")
                End If

                If Not IsDBNull(DtRow("PID")) Then
                    LvItem.SubItems.Add(DtRow("PID"))
                Else
                    LvItem.SubItems.Add("-")
                End If
                If Not IsDBNull(DtRow("HN")) Then
                    LvItem.SubItems.Add(DtRow("HN"))
                Else
                    LvItem.SubItems.Add("-")
                End If
                If Not IsDBNull(DtRow("CID")) Then
                    Try
                        ' CID is stored encoded and decoded through ModEnCrypt.Decode. If decoding
                        ' fails, the cell shows ข้อมูลผิดพลาด (data error) and the report field
                        ' stays empty.
                        LvItem.SubItems.Add(ModEnCrypt.Decode(DtRow("CID")))
                        t3 = ModEnCrypt.Decode(DtRow("CID"))
                    Catch ex As Exception
                        LvItem.SubItems.Add("ข้อมูลผิดพลาด")
                        t3 = ""
                    End Try

                Else
                    LvItem.SubItems.Add("-")
                End If

                If Not IsDBNull(DtRow("PRENAME")) Then
                    ' The prename text is placed directly before the decoded first name, with no
                    ' space between them.
                    fullname = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(DtRow("PRENAME"))
                End If

                Try
                    LvItem.SubItems.Add(fullname & ModEnCrypt.Decode(DtRow("NAME")) & " " & ModEnCrypt.Decode(DtRow("LNAME")))
                    t1 = fullname & ModEnCrypt.Decode(DtRow("NAME")) & " " & ModEnCrypt.Decode(DtRow("LNAME"))
                Catch ex As Exception
                    LvItem.SubItems.Add("ข้อมูลผิดพลาด")
                    t1 = ""
                End Try

               
                If IsDBNull(DtRow("BIRTH")) Then
                    LvItem.SubItems.Add("")

                Else
                    'substring (วัน เดือน ปี)
                    BirthDaySet = DtRow("BIRTH").ToString.Substring(0, 4) + 543 & DtRow("BIRTH").ToString.Substring(4, 4)
                    ' BIRTH has 543 added to its year before parsing, so 19800515 becomes
                    ' 25230515. ParseExact reads it with the current culture's calendar, and a
                    ' value that cannot be parsed throws to the outer Catch.
                    d = DateTime.ParseExact(BirthDaySet, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    ' When ModEnCrypt.CheckDate rejects the date, the birth date cell and the age
                    ' cell are both blank.
                    If ModEnCrypt.CheckDate(d.ToString("dd/MM/yyyy")) = True Then
                        Dim transfer_date As DateTime = DateTime.ParseExact(BirthDaySet, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                        'Calculate the age.
                        Dim Years As Integer = 0
                        Dim Months As Integer = 0
                        Dim Days As Integer = 0
                        Dim strAge2 As String = Nothing
                        ' Age is computed only for births before now. A later date shows
                        ' วันเดือนปีเกิดไม่ถูกต้อง (invalid birth date) in both the list and the
                        ' report.
                        If transfer_date < DateTime.Now Then
                            Dim span As TimeSpan = DateTime.Now - transfer_date
                            ' The elapsed time becomes a DateTime counted from 1 January of year
                            ' 1, and each part is reduced by one. Example: 400 days gives 5
                            ' February of year 2, which reads as 1 year, 1 month, 4 days.
                            Dim totalAge As DateTime = New DateTime(span.Ticks)

                            Years = totalAge.Year - 1
                            Months = totalAge.Month - 1
                            Days = totalAge.Day - 1
                            strAge2 = Years.ToString & " ปี " & Months.ToString & " เดือน " & Days.ToString & " วัน "

                            ' The report gets whole years only.
                            t2 = Years.ToString
                        Else
                            strAge2 = "วันเดือนปีเกิดไม่ถูกต้อง"
                            t2 = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If

                        LvItem.SubItems.Add(DateTime.ParseExact(BirthDaySet, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        LvItem.SubItems.Add(strAge2)

                    Else
                        LvItem.SubItems.Add("")
                        LvItem.SubItems.Add("")
                    End If
                End If

                ' A null HOUSE shows ไม่บันทึก (not recorded) and leaves the report address empty.
                ' Otherwise the text is the house number plus the village number without leading
                ' zeros.
                If IsDBNull(DtRow("HOUSE")) Then
                    LvItem.SubItems.Add("ไม่บันทึก")
                    strAddress = ""
                Else
                    LvItem.SubItems.Add(DtRow("HOUSE") & " หมู่ " & CInt(DtRow("VILLAGE")).ToString("0"))
                    strAddress = DtRow("HOUSE") & " หมู่ " & CInt(DtRow("VILLAGE")).ToString("0")
                End If

                ' The service date is shown only for the four screening codes, converted with the
                ' same +543 year step as BIRTH. The hidden DATE_SERV column keeps the raw stored
                ' value.
                If IsDBNull(DtRow("DATE_SERV")) Then
                    LvItem.SubItems.Add("")
                    LvItem.SubItems.Add("")
                ElseIf (DtRow("PPSPECIAL") = "1B1170") Or (DtRow("PPSPECIAL") = "1B1171") Or (DtRow("PPSPECIAL") = "1B1172") Or (DtRow("PPSPECIAL") = "1B1173") Then 'วันเดือนปี(คัดกรอง)
                    LvItem.SubItems.Add(DateTime.ParseExact(DtRow("DATE_SERV").ToString.Substring(0, 4) + 543 & DtRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))

                    LvItem.SubItems.Add(DtRow("DATE_SERV"))
                    strDate = DateTime.ParseExact(DtRow("DATE_SERV").ToString.Substring(0, 4) + 543 & DtRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Else
                    LvItem.SubItems.Add("")
                    LvItem.SubItems.Add("")
                End If

                ' The four codes map to ปกติ (normal), ปลอดภัย (safe), เสี่ยง (risky) and
                ' ไม่ปลอดภัย (unsafe). Any other code, or null, leaves the cell blank.
                If Not IsDBNull(DtRow("PPSPECIAL")) Then
                    If DtRow("PPSPECIAL") = "1B1170" Then
                        LvItem.SubItems.Add("ปกติ")
                        TYPE1 = "ปกติ"
                    ElseIf DtRow("PPSPECIAL") = "1B1171" Then
                        LvItem.SubItems.Add("ปลอดภัย")
                        TYPE1 = "ปลอดภัย"
                    ElseIf DtRow("PPSPECIAL") = "1B1172" Then
                        LvItem.SubItems.Add("เสี่ยง")
                        TYPE1 = "เสี่ยง"
                    ElseIf DtRow("PPSPECIAL") = "1B1173" Then
                        LvItem.SubItems.Add("ไม่ปลอดภัย")
                        TYPE1 = "ไม่ปลอดภัย"
                    Else
                        LvItem.SubItems.Add("")
                        TYPE1 = ""
                    End If
                Else
                    LvItem.SubItems.Add("")
                End If

                'เจ้าหน้าที่
                If Not IsDBNull(DtRow("PPSPECIAL")) Then
                    ' The provider name is looked up only for the four screening codes; the second
                    ' call repeats the lookup for the report field.
                    If (DtRow("PPSPECIAL") = "1B1170") Or (DtRow("PPSPECIAL") = "1B1171") Or (DtRow("PPSPECIAL") = "1B1172") Or (DtRow("PPSPECIAL") = "1B1173") Then

                        LvItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(DtRow("PROVIDER")))
                        strProvider = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(DtRow("PROVIDER"))
                    Else
                        LvItem.SubItems.Add("")
                        strProvider = ""
                    End If
                Else
                    LvItem.SubItems.Add("")
                    strProvider = ""
                End If

                ' The background is set in stages and the later assignments decide it. When
                ' PPSPECIAL is present, the four codes give GreenYellow and any other code gives
                ' LightPink. When PPSPECIAL is null, the row is GreenYellow if a screening row
                ' exists and LightPink if not.
                If (LvItem.Index Mod 2 = 0) Then
                    LvItem.BackColor = Color.MintCream
                End If

                If IsDBNull(DtRow("ROWID")) Then
                    LvItem.BackColor = Color.LightPink
                End If
                If Not IsDBNull(DtRow("ROWID")) Then
                    LvItem.BackColor = Color.GreenYellow
                End If


                If Not IsDBNull(DtRow("PPSPECIAL")) Then
                    If (DtRow("PPSPECIAL") = "1B1170") Or (DtRow("PPSPECIAL") = "1B1171") Or (DtRow("PPSPECIAL") = "1B1172") Or (DtRow("PPSPECIAL") = "1B1173") Then
                        LvItem.BackColor = Color.GreenYellow
                    Else
                        LvItem.BackColor = Color.LightPink
                    End If
                End If

                ' The header repeats on every row, as in DisplayData. FIELD3 is the running
                ' number, starting at 1.
                DtRow2("FIELD1") = (" หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล"))
                DtRow2("FIELD2") = ("แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text)
                DtRow2("FIELD3") = (i + 1).ToString
                DtRow2("FIELD4") = (t1)
                DtRow2("FIELD5") = (t3)
                DtRow2("FIELD6") = (DtRow("PID"))
                DtRow2("FIELD7") = (t2)

                DtRow2("FIELD8") = (strAddress)
                DtRow2("FIELD9") = (strDate)
                DtRow2("FIELD10") = (TYPE1)
                DtRow2("FIELD11") = (strProvider)
                
                ' FIELD14 carries the report title for the selected option, from the whole target
                ' group, through each result, to those not yet screened.
                If optShow1.Checked = True Then
                    DtRow2("FIELD14") = ("รายชื่อกลุ่มเป้าหมายทั้งหมดในการคัดกรองความเสี่ยงจากสารกำจัดศัตรูพืชในกลุ่มอาชีพเกษตรกรรม")
                ElseIf optShow2.Checked = True Then
                    DtRow2("FIELD14") = ("รายชื่อกลุ่มเป้าหมายทั้งหมดในการคัดกรองความเสี่ยงจากสารกำจัดศัตรูพืชในกลุ่มอาชีพเกษตรกรรม ที่คัดกรองแล้ว")
                ElseIf optShow3.Checked = True Then
                    DtRow2("FIELD14") = ("รายชื่อกลุ่มเป้าหมายทั้งหมดในการคัดกรองความเสี่ยงจากสารกำจัดศัตรูพืชในกลุ่มอาชีพเกษตรกรรม ที่คัดกรองแล้วปกติ")
                ElseIf optShow4.Checked = True Then
                    DtRow2("FIELD14") = ("รายชื่อกลุ่มเป้าหมายทั้งหมดในการคัดกรองความเสี่ยงจากสารกำจัดศัตรูพืชในกลุ่มอาชีพเกษตรกรรม ที่คัดกรองแล้วปลอดภัย")
                ElseIf optShow5.Checked = True Then
                    DtRow2("FIELD14") = ("รายชื่อกลุ่มเป้าหมายทั้งหมดในการคัดกรองความเสี่ยงจากสารกำจัดศัตรูพืชในกลุ่มอาชีพเกษตรกรรม ที่คัดกรองแล้วเสี่ยง")
                ElseIf optShow6.Checked = True Then
                    DtRow2("FIELD14") = ("รายชื่อกลุ่มเป้าหมายทั้งหมดในการคัดกรองความเสี่ยงจากสารกำจัดศัตรูพืชในกลุ่มอาชีพเกษตรกรรม ที่คัดกรองแล้วไม่ปลอดภัย")
                ElseIf optShow7.Checked = True Then
                    DtRow2("FIELD14") = ("รายชื่อกลุ่มเป้าหมายทั้งหมดในการคัดกรองความเสี่ยงจากสารกำจัดศัตรูพืชในกลุ่มอาชีพเกษตรกรรม ที่ยังไม่ดำเนินการคัดกรอง")
                End If

                tables2.Rows.Add(DtRow2)
            Next
            ' Ends the batch begun by BeginUpdate, so ListView2 repaints once for the whole list.
            ListView2.EndUpdate()

            dsRpt.Tables.Add(tables2)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads Reports\rptNCDFarmer.rdlc from the start folder with dsRpt2.Tables(0). That table
    ''' exists because this button is enabled only after ShowData found rows.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click

        Dim rpt As New frmReportView()
        Dim rprmPatientId As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        rpt.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNCDFarmer.rdlc"
        rpt.ReportViewer1.LocalReport.DataSources.Clear()
        ' The name must match the dataset name inside the .rdlc, because LocalReport binds data
        ' sources by name. Both reports use DataSet20F.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        rpt.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' The viewer opens only when ClsLicense.strForTest is not "1".
        If ClsLicense.strForTest = "1" Then 'ตรวจสอบลิขสิทธิ์การใช้งาน
        Else
            rpt.ShowDialog()
        End If
        

    End Sub

    ''' <summary>
    ''' Same steps as cmdPrintReport1, but with rptNcdFarmer2.rdlc and the person table in dsRpt.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        Dim rpt As New frmReportView()
        Dim rprmPatientId As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        rpt.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNcdFarmer2.rdlc"
        rpt.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        rpt.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then 'ตรวจสอบลิขสิทธิ์การใช้งาน
        Else
            rpt.ShowDialog()
        End If
    End Sub

End Class
