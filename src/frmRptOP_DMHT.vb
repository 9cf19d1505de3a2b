''' <summary>
''' Builds and shows a report comparing outpatient service with diabetes and hypertension (DMHT)
''' service, as person and visit counts per year and per month. The process button rebuilds the
''' r_op_visit_day summary table from the service data and stamps the processing time in l_reports,
''' which ShowUpdate reads back into the window title. ShowDataYear fills ListView1 with yearly sums
''' grouped by calendar year or fiscal year, chosen by the two radio buttons. Clicking a year runs
''' ListView1Action, which fills ListView2 with that year's monthly sums. DisplayData and
''' DisplayData2 build the print tables dsRpt2 and dsRpt that the two print buttons pass to the same
''' RDLC report.
''' </summary>
Public Class frmRptOP_DMHT
    ''' <summary>
    ''' ListView1Action only loads monthly detail while this is False; both radio handlers reset it
    ''' to False after reloading the yearly list.
    ''' </summary>
    Dim tmpLV1 As Boolean = False
    ''' <summary>
    ''' Print table for the monthly view; DisplayData2 refills it and cmdPrint2 hands it to the
    ''' report.
    ''' </summary>
    Dim dsRpt As DataSet = New DataSet
    ''' <summary>
    ''' Print table for the yearly view; DisplayData refills it and cmdPrint1 hands it to the
    ''' report.
    ''' </summary>
    Dim dsRpt2 As DataSet = New DataSet
    Dim dsRpt3 As DataSet = New DataSet

    ''' <summary>
    ''' Year text taken from the ListView1 row last clicked; it filters the monthly query and
    ''' appears in the labels and report headings.
    ''' </summary>
    Dim tmpYear As String = ""
    ''' <summary>
    ''' One report data source object that both print buttons reuse, renaming it and replacing its
    ''' value on each print.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
    Dim tmpMonthThai As String = ""
    ''' <summary>
    ''' Last processing time as formatted by ShowUpdate.
    ''' </summary>
    Dim tmpUpdate As String = ""

    Private Sub frmRptOP_DMHT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The print buttons stay disabled until a list actually has rows to print.
        cmdPrint2.Enabled = False
        cmdPrint1.Enabled = False

        With ListView1
            .Columns.Add("ปี", 80, HorizontalAlignment.Center)
            .Columns.Add("OP_VISIT(คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("OP_VISIT(ครั้ง)", 120, HorizontalAlignment.Right)
            .Columns.Add("DMHT VISIT(คน)", 150, HorizontalAlignment.Right)
            .Columns.Add("DMHT VISIT(ครั้ง)", 150, HorizontalAlignment.Right)
            .Columns.Add("สัดส่วน DMHT/OP (คน)", 170, HorizontalAlignment.Right)
            .Columns.Add("สัดส่วน DMHT/OP(ครั้ง)", 170, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' ListView2 gets one more column than ListView1, a zero-width MONTHSERV column that is
        ' hidden on screen.
        With ListView2
            .Columns.Add("เดือน", 60, HorizontalAlignment.Center)
            .Columns.Add("OP_VISIT(คน)", 100, HorizontalAlignment.Right)
            .Columns.Add("OP_VISIT(ครั้ง)", 100, HorizontalAlignment.Right)
            .Columns.Add("DMHT VISIT(คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("DMHT VISIT(ครั้ง)", 120, HorizontalAlignment.Right)
            .Columns.Add("สัดส่วน DMHT/OP (คน)", 150, HorizontalAlignment.Right)
            .Columns.Add("สัดส่วน DMHT/OP(ครั้ง)", 150, HorizontalAlignment.Right)
            .Columns.Add(("MONTHSERV"), 0, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' ShowDataYear clears and re-adds ListView1's columns with its own widths, so the widths
        ' set above are replaced at once.
        Call ShowDataYear()  'SHOW หน้าแรก แสดงเป็นรายปี
        Call ShowUpdate()
    End Sub

    ''' <summary>
    ''' Rebuilds the window title from scratch and adds the last processing time, or a "not
    ''' processed yet" note when D_UPDATE is empty.
    ''' </summary>
    Private Sub ShowUpdate()
        Me.Text = "รายงานเปรียบเทียบสัดส่วนการรับบริการผู้ป่วยนอกกับผู้ป่วยเบาหวานและความดันฯ"
        ' IFNULL turns a NULL D_UPDATE into an empty string, so the comparison below sees "" and
        ' not DBNull.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE", "l_reports", " WHERE ROWID = '1' ")

        If ds.Tables(0).Rows.Count > 0 Then
            If ds.Tables(0).Rows(0)("D_UPDATE") <> "" Then
                Dim _tmp As String = ds.Tables(0).Rows(0)("D_UPDATE")
                ' D_UPDATE holds yyyyMMddHHmmss; 543 is added to the first four characters (string
                ' plus number adds numerically in VB) before parsing with the current culture. For
                ' example, "20240115093000" becomes "25670115093000".
                Me.Text = Me.Text & " (ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact(_tmp.ToString.Substring(0, 4) + 543 & _tmp.ToString.Substring(4, 10), "yyyyMMddHHmmss", _
       Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
                ' Same conversion as the title, kept in tmpUpdate.
                tmpUpdate = Date.ParseExact(_tmp.ToString.Substring(0, 4) + 543 & _tmp.ToString.Substring(4, 10), "yyyyMMddHHmmss", _
                                            Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")
            Else
                Me.Text = Me.Text & " (ยังไม่มีการประมวลผลข้อมูล)"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the summary data, then records when and by whom it was done, then refreshes the
    ''' title so the new time shows.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Must run before the timestamp is written, so the stored time marks a finished rebuild.
        Call OP_VISIT_DAY()

        ' Takes the first four characters of the database time, subtracts 543, and appends the
        ' next ten characters; ShowUpdate adds the 543 back when it displays the time.
        Dim _TMP As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_reports", "D_UPDATE = '" & _TMP & "',USER_REC = '" & vUSERID & "'", "ROWID = '1'")
        Call ShowUpdate()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Refills r_op_visit_day from scratch: it fills in missing principal diagnoses, empties the
    ''' table, then inserts one row per row returned by SELECT_OP_VISIT_DAY.
    ''' </summary>
    Private Sub OP_VISIT_DAY()
        ' Copies the DIAGTYPE '1' diagnosis code of each matching visit into m_service.PDX, but
        ' only where PDX is NULL or empty, so existing values are kept.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service A JOIN m_diagnosis_opd B ON(A.HOSPCODE = B.HOSPCODE AND A.PID = B.PID AND A.SEQ = B.SEQ AND A.DATE_SERV = B.DATE_SERV)", " A.PDX = B.DIAGCODE ", " B.DIAGTYPE = '1' AND IFNULL(A.PDX,'') = '' ")

        Dim ds As DataSet = New DataSet
        ' The table is emptied before the reload, so each run replaces all earlier data rather
        ' than adding to it.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("r_op_visit_day")
        ds = ClsBusiness.Lc_Business.SELECT_OP_VISIT_DAY(vICD10OP, "")
        Dim yy As String = ""
        Dim yy2 As String = ""
        If ds.Tables(0).Rows.Count > 0 Then
            For rw = 0 To ds.Tables(0).Rows.Count - 1
                Try
                    ' CYEAR plus 543 gives the Buddhist Era calendar year; a missing or
                    ' non-numeric CYEAR makes the conversion throw and the row is stored with year
                    ' "0000".
                    yy = CInt(ds.Tables(0).Rows(rw).Item("CYEAR") + 543).ToString
                Catch ex As Exception
                    yy = "0000"
                End Try
                ' MYEAR values 10, 11 and 12 move the row into the next fiscal year. For example,
                ' CYEAR 2023 with MYEAR "11" gives CYEAR 2566 and GYEAR 2567, and MYEAR "03" gives
                ' 2566 for both.
                If ds.Tables(0).Rows(rw).Item("MYEAR").ToString = "10" Or ds.Tables(0).Rows(rw).Item("MYEAR").ToString = "11" Or ds.Tables(0).Rows(rw).Item("MYEAR").ToString = "12" Then
                    Try
                        yy2 = CInt(ds.Tables(0).Rows(rw).Item("CYEAR") + 544).ToString
                    Catch ex As Exception
                        yy2 = "0000"
                    End Try
                Else
                    Try
                        yy2 = CInt(ds.Tables(0).Rows(rw).Item("CYEAR") + 543).ToString
                    Catch ex As Exception
                        yy2 = "0000"
                    End Try
                End If
                ' Column order here must match the value order below. CYEAR and GYEAR get the
                ' converted years, and the rest are copied as returned.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_op_visit_day (HCODE,CYEAR,GYEAR,MONTH_SERV,DATE_SERV,VISIT,OP_VISIT,PERSON_VISIT,OP_PERSON_VISIT,DMHT_P_VISIT,DMHT_C_VISIT)", "'" & _
                        ds.Tables(0).Rows(rw).Item("HOSPCODE") & "','" _
                        & yy & "','" _
                        & yy2 & "','" _
                        & ds.Tables(0).Rows(rw).Item("MONTH_SERV") & "','" _
                        & ds.Tables(0).Rows(rw).Item("DATE_SERV") & "','" _
                        & ds.Tables(0).Rows(rw).Item("VISIT") & "','" _
                        & ds.Tables(0).Rows(rw).Item("OP_VISIT") & "','" _
                        & ds.Tables(0).Rows(rw).Item("P_VISIT") & "','" _
                        & ds.Tables(0).Rows(rw).Item("P_OP_VISIT") & "','" _
                        & ds.Tables(0).Rows(rw).Item("P_DMHT_VISIT") & "','" _
                        & ds.Tables(0).Rows(rw).Item("DMHT_VISIT") & "'")
            Next
        End If
    End Sub


    ''' <summary>
    ''' Reloads ListView1 with yearly sums over r_op_visit_day. RadioButton2 groups by calendar year
    ''' (CYEAR), otherwise by fiscal year (GYEAR), newest year first.
    ''' </summary>
    Private Sub ShowDataYear()
        ' Clearing first keeps repeated calls from stacking duplicate columns.
        ListView1.Columns.Clear()
        With ListView1
            .Columns.Add("ปี", 80, HorizontalAlignment.Center)
            .Columns.Add("OP_VISIT(คน)", 100, HorizontalAlignment.Right)
            .Columns.Add("OP_VISIT(ครั้ง)", 100, HorizontalAlignment.Right)

            .Columns.Add("DMHT VISIT(คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("DMHT VISIT(ครั้ง)", 120, HorizontalAlignment.Right)
            .Columns.Add("สัดส่วน DMHT/OP (คน)", 150, HorizontalAlignment.Right)
            .Columns.Add("สัดส่วน DMHT/OP(ครั้ง)", 150, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        Dim ds As DataSet = New DataSet
        If RadioButton2.Checked = True Then
            ' The aliases do not keep the stored names. VISIT is the OP person count and
            ' PERSON_VISIT the OP visit count. OP_VISIT is the DMHT person count and
            ' OP_PERSON_VISIT the DMHT visit count, which matches the column order of ListView1.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("CYEAR AS YEAR, SUM(OP_PERSON_VISIT) AS VISIT," _
                    & "SUM(OP_VISIT) AS PERSON_VISIT, SUM(DMHT_P_VISIT) AS OP_VISIT,SUM(DMHT_C_VISIT) AS OP_PERSON_VISIT ", _
                                                      "r_op_visit_day", _
                                                      "  GROUP BY CYEAR ORDER BY CYEAR+0 DESC")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("GYEAR AS YEAR, SUM(OP_PERSON_VISIT) AS VISIT," _
                     & "SUM(OP_VISIT) AS PERSON_VISIT, SUM(DMHT_P_VISIT) AS OP_VISIT,SUM(DMHT_C_VISIT) AS OP_PERSON_VISIT ", _
                                                       "r_op_visit_day", _
                                                       "  GROUP BY GYEAR ORDER BY GYEAR+0 DESC")
        End If

        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            ' A fresh yearly load means no month is selected yet, so only the yearly print is
            ' enabled.
            cmdPrint2.Enabled = False
            cmdPrint1.Enabled = True

        Else
            ' With no data, the old rows are cleared and the print buttons keep their state.
            ListView1.Items.Clear()
        End If
    End Sub


    ''' <summary>
    ''' Writes each summed year into ListView1 and builds a matching report table in dsRpt2. Each
    ''' ListView row and each report row come from the same source row, in the same order.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim drNewRow2 As DataRow
        Dim objLVItems As ListViewItem

        ' FIELD1 to FIELD10 (with FEILD5 spelled so) are the column names this table is handed to
        ' the report under; renaming one changes what the report receives.
        Dim dtDept As New DataTable
        dtDept.Clear()
        Dim dtc_thdmoth As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim dtc_thdyear As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim dtc_bkkmoth As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim dtc_bkkyear As New DataColumn("FIELD4", Type.GetType("System.String"))

        Dim dtc_thdmoth_m As New DataColumn("FEILD5", Type.GetType("System.String"))
        Dim dtc_thdyear_m As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim dtc_bkkmoth_m As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim dtc_bkkyear_m As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim dtc_MYEAR As New DataColumn("FIELD9", Type.GetType("System.String"))

        Dim dtc_tmpMonthThai As New DataColumn("FIELD10", Type.GetType("System.String"))

        dtDept.Columns.Add(dtc_thdmoth)
        dtDept.Columns.Add(dtc_thdyear)
        dtDept.Columns.Add(dtc_bkkmoth)
        dtDept.Columns.Add(dtc_bkkyear)

        dtDept.Columns.Add(dtc_thdmoth_m)
        dtDept.Columns.Add(dtc_thdyear_m)
        dtDept.Columns.Add(dtc_bkkmoth_m)
        dtDept.Columns.Add(dtc_bkkyear_m)
        dtDept.Columns.Add(dtc_MYEAR)
        dtDept.Columns.Add(dtc_tmpMonthThai)

        Try

            Dim Mi_tmp As Integer
            ListView1.Items.Clear()
            ' BeginUpdate and EndUpdate hold back repainting while all rows are added.
            ListView1.BeginUpdate()
            For Mi_tmp = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(Mi_tmp)
                    If .Item("YEAR") <> "" Then
                        objLVItems = Me.ListView1.Items.Add(.Item("YEAR"))
                    Else
                        objLVItems = Me.ListView1.Items.Add("")
                    End If
                    If Not IsDBNull(.Item("VISIT")) Then
                        ' Counts show with thousands separators, for example 12345 shows as
                        ' "12,345"; a NULL sum shows as "0".
                        objLVItems.SubItems.Add(CInt(.Item("VISIT")).ToString("#,##0"))
                    Else
                        objLVItems.SubItems.Add("0")
                    End If
                    If Not IsDBNull(.Item("PERSON_VISIT")) Then
                        objLVItems.SubItems.Add(CInt(.Item("PERSON_VISIT")).ToString("#,##0"))
                    Else
                        objLVItems.SubItems.Add("0")
                    End If
                    If Not IsDBNull(.Item("OP_VISIT")) Then
                        objLVItems.SubItems.Add(CInt(.Item("OP_VISIT")).ToString("#,##0"))
                    Else
                        objLVItems.SubItems.Add("0")
                    End If
                    If Not IsDBNull(.Item("OP_PERSON_VISIT")) Then
                        objLVItems.SubItems.Add(CInt(.Item("OP_PERSON_VISIT")).ToString("#,##0"))
                    Else
                        objLVItems.SubItems.Add("0")
                    End If
                    If Not IsDBNull(.Item("OP_VISIT")) Then
                        ' Percentage of DMHT persons among OP persons. For example, 250 * 100 /
                        ' 1000 gives "25.00".
                        objLVItems.SubItems.Add(CDbl(((.Item("OP_VISIT") * 100)) / .Item("VISIT")).ToString("0.00"))
                    Else
                        objLVItems.SubItems.Add("0.00")
                    End If
                    If Not IsDBNull(.Item("OP_PERSON_VISIT")) Then
                        ' Same ratio for visits: DMHT visits * 100 / OP visits, to two decimals.
                        objLVItems.SubItems.Add(CDbl(((.Item("OP_PERSON_VISIT") * 100)) / .Item("PERSON_VISIT")).ToString("0.00"))
                    Else
                        objLVItems.SubItems.Add("0.00")
                    End If

                    ' Rows with an even index (0, 2, 4, ...) get a tinted background to make
                    ' alternate rows easier to read.
                    If objLVItems.Index Mod 2 = 0 Then
                        objLVItems.BackColor = Color.MintCream
                    End If

                    ' Clearing here on every row is harmless, because the table is only added
                    ' after the loop; dsRpt2 ends up holding just this call's table.
                    dsRpt2.Tables.Clear()

                    'BUILD FILE PRINT
                    drNewRow2 = dtDept.NewRow
                    If RadioButton1.Checked = True Then
                        ' FIELD2 carries the report heading: the unit name with "รพ.สต." spelled
                        ' out in full, then the grouping text for the chosen radio button.
                        drNewRow2.Item("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "ข้อมูลการให้บริการแยกรายปีงบประมาณ "
                    Else
                        drNewRow2.Item("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "ข้อมูลการให้บริการแยกปี "
                    End If
                    ' FIELD3 to FIELD6 take the four raw sums in the same order as the ListView
                    ' columns, and FIELD7 and FIELD10 take the two percentages.
                    drNewRow2.Item("FIELD3") = .Item("VISIT")
                    drNewRow2.Item("FIELD4") = .Item("PERSON_VISIT")
                    drNewRow2.Item("FEILD5") = .Item("OP_VISIT")
                    drNewRow2.Item("FIELD6") = .Item("OP_PERSON_VISIT")

                    If Not IsDBNull(.Item("OP_VISIT")) Then
                        drNewRow2.Item("FIELD7") = CDbl((.Item("OP_VISIT") * 100) / .Item("VISIT")).ToString("0.00")
                    Else
                        drNewRow2.Item("FIELD7") = "0.00"
                    End If
                    If Not IsDBNull(.Item("OP_PERSON_VISIT")) Then
                        drNewRow2.Item("FIELD10") = CDbl((.Item("OP_PERSON_VISIT") * 100) / .Item("PERSON_VISIT")).ToString("0.00")
                    Else
                        drNewRow2.Item("FIELD10") = "0.00"
                    End If
                    drNewRow2.Item("FIELD1") = .Item("YEAR")
                    If RadioButton1.Checked = True Then
                        ' FIELD8 is the report title and FIELD9 the caption of the first column;
                        ' both follow the radio button.
                        drNewRow2.Item("FIELD8") = "รายงานแสดงข้อมูลการรับบริการผู้ป่วยนอก (OP) และผู้ป่วยเบาหวานและความดันโลหิตสูง แยกรายปีงบประมาณ"
                        drNewRow2.Item("FIELD9") = "ปีงบประมาณ"
                    Else
                        drNewRow2.Item("FIELD8") = "รายงานแสดงข้อมูลการรับบริการผู้ป่วยนอก (OP) และผู้ป่วยเบาหวานและความดันโลหิตสูง แยกรายปี"
                        drNewRow2.Item("FIELD9") = "ปี"
                    End If
                    dtDept.Rows.Add(drNewRow2)

                End With
            Next
            ' Only after this line does cmdPrint1 have a table to print.
            dsRpt2.Tables.Add(dtDept)
            Me.ListView1.EndUpdate()
        Catch ex As Exception
            ' Any failure in the loop stops filling the list and shows the message. Rows added
            ' before the error stay in ListView1.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Reloads the yearly list in fiscal-year grouping and re-allows monthly drill-down.
    ''' </summary>
    Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        If RadioButton1.Checked = True Then
            Call ShowDataYear()
            tmpLV1 = False
        End If
    End Sub

    ''' <summary>
    ''' Reloads the yearly list in calendar-year grouping and re-allows monthly drill-down.
    ''' </summary>
    Private Sub RadioButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        If RadioButton2.Checked = True Then
            Call ShowDataYear()
            tmpLV1 = False
        End If
    End Sub

    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Call ListView1Action()

    End Sub

    ''' <summary>
    ''' Loads the monthly breakdown for the year picked in ListView1 into ListView2, enabling
    ''' cmdPrint2 when rows come back.
    ''' </summary>
    Private Sub ListView1Action()
        Dim row As Integer
        Dim objlistview As ListViewItem
        If tmpLV1 = False Then
            ListView2.Items.Clear()
            ' With several rows selected, the loop ends holding the year of the last one.
            For row = 0 To ListView1.SelectedItems.Count - 1
                objlistview = ListView1.SelectedItems.Item(row)
                tmpYear = objlistview.SubItems(0).Text
            Next
            ' The label wording follows the grouping, so the year shown is read the same way in
            ' both lists.
            If RadioButton2.Checked = True Then
                Label1.Text = "ตารางแสดงจำนวนผู้เข้ารับบริการ จำแนกตามปี " & tmpYear
            Else
                Label1.Text = "ตารางแสดงจำนวนผู้เข้ารับบริการ จำแนกตามปีงบประมาณ " & tmpYear
            End If

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Dim ds As DataSet = New DataSet
            If RadioButton2.Checked = True Then
                ' Uses the same alias mapping as the yearly query. It filters on the year column
                ' that matches the current grouping and orders months numerically.
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("MONTH_SERV, SUM(OP_PERSON_VISIT) AS VISIT," _
                                                           & "SUM(OP_VISIT) AS PERSON_VISIT, SUM(DMHT_P_VISIT) AS OP_VISIT,SUM(DMHT_C_VISIT) AS OP_PERSON_VISIT ", _
                                                          "r_op_visit_day", _
                                                          "WHERE CYEAR = '" & tmpYear & "' GROUP BY MONTH_SERV ORDER BY MONTH_SERV+0")
            Else
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("MONTH_SERV, SUM(OP_PERSON_VISIT) AS VISIT," _
                                                          & "SUM(OP_VISIT) AS PERSON_VISIT, SUM(DMHT_P_VISIT) AS OP_VISIT,SUM(DMHT_C_VISIT) AS OP_PERSON_VISIT ", _
                                                          "r_op_visit_day", _
                                                          "WHERE GYEAR = '" & tmpYear & "' GROUP BY MONTH_SERV ORDER BY MONTH_SERV+0")
            End If


            If ds.Tables(0).Rows.Count > 0 Then
                Call DisplayData2(ds)
                cmdPrint2.Enabled = True
            Else
                ' An empty month result clears the detail list and disables the monthly print, so
                ' an older month table cannot be printed under the new year.
                ListView2.Items.Clear()
                cmdPrint2.Enabled = False
            End If

        End If
        ' Restores the cursor even when the drill-down is skipped.
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Writes one ListView2 row per month with a month label, adds a total row, and builds the
    ''' monthly report table in dsRpt.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim drNewRow2 As DataRow
        Dim objLVItems As ListViewItem

        Dim total_VISIT As Integer = 0
        Dim total_PERSON_VISIT As Integer = 0
        Dim total_OP_VISIT As Integer = 0
        Dim total_OP_PERSON_VISIT As Integer = 0

        Dim dtDept As New DataTable
        dtDept.Clear()
        Dim dtc_thdmoth As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim dtc_thdyear As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim dtc_bkkmoth As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim dtc_bkkyear As New DataColumn("FIELD4", Type.GetType("System.String"))

        Dim dtc_thdmoth_m As New DataColumn("FEILD5", Type.GetType("System.String"))
        Dim dtc_thdyear_m As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim dtc_bkkmoth_m As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim dtc_bkkyear_m As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim dtc_MYEAR As New DataColumn("FIELD9", Type.GetType("System.String"))

        Dim dtc_tmpMonthThai As New DataColumn("FIELD10", Type.GetType("System.String"))

        dtDept.Columns.Add(dtc_thdmoth)
        dtDept.Columns.Add(dtc_thdyear)
        dtDept.Columns.Add(dtc_bkkmoth)
        dtDept.Columns.Add(dtc_bkkyear)

        dtDept.Columns.Add(dtc_thdmoth_m)
        dtDept.Columns.Add(dtc_thdyear_m)
        dtDept.Columns.Add(dtc_bkkmoth_m)
        dtDept.Columns.Add(dtc_bkkyear_m)
        dtDept.Columns.Add(dtc_MYEAR)
        dtDept.Columns.Add(dtc_tmpMonthThai)

        Try

            Dim Mi_tmp As Integer
            ListView2.Items.Clear()

            For Mi_tmp = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(Mi_tmp)
                    Dim _tmp As String = "'"

                    ' MONTH_SERV is read as yyyyMM. Characters 4-5 pick the Thai month
                    ' abbreviation, and the year gets 543 added and is cut to its last two digits.
                    ' For example, "202311" becomes "พ.ย. 66".
                    If .Item("MONTH_SERV").ToString.Substring(4, 2) = "10" Then
                        _tmp = "ต.ค. " & (CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).ToString.Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "11" Then
                        _tmp = "พ.ย. " & (CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).ToString.Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "12" Then
                        _tmp = "ธ.ค. " & (CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).ToString.Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "01" Then
                        _tmp = "ม.ค. " & (CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).ToString.Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "02" Then
                        _tmp = "ก.พ. " & (CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).ToString.Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "03" Then
                        _tmp = "มี.ค. " & (CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).ToString.Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "04" Then
                        _tmp = "เม.ย. " & (CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).ToString.Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "05" Then
                        _tmp = "พ.ค. " & (CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).ToString.Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "06" Then
                        _tmp = "มิ.ย. " & (CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).ToString.Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "07" Then
                        _tmp = "ก.ค. " & (CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).ToString.Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "08" Then
                        _tmp = "ส.ค. " & (CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).ToString.Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "09" Then
                        _tmp = "ก.ย. " & (CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).ToString.Substring(2, 2)
                    End If

                    ' A MONTH_SERV whose month matches none of the twelve codes keeps the starting
                    ' label, a single quote.
                    objLVItems = Me.ListView2.Items.Add(_tmp)

                    If Not IsDBNull(.Item("VISIT")) Then
                        objLVItems.SubItems.Add(CInt(.Item("VISIT")).ToString("#,##0"))
                    Else
                        objLVItems.SubItems.Add("0")
                    End If
                    If Not IsDBNull(.Item("PERSON_VISIT")) Then
                        objLVItems.SubItems.Add(CInt(.Item("PERSON_VISIT")).ToString("#,##0"))
                    Else
                        objLVItems.SubItems.Add("0")
                    End If
                    If Not IsDBNull(.Item("OP_VISIT")) Then
                        objLVItems.SubItems.Add(CInt(.Item("OP_VISIT")).ToString("#,##0"))
                    Else
                        objLVItems.SubItems.Add("0")
                    End If
                    If Not IsDBNull(.Item("OP_PERSON_VISIT")) Then
                        objLVItems.SubItems.Add(CInt(.Item("OP_PERSON_VISIT")).ToString("#,##0"))
                    Else
                        objLVItems.SubItems.Add("0")
                    End If
                    If Not IsDBNull(.Item("OP_VISIT")) Then
                        objLVItems.SubItems.Add(CDbl(((.Item("OP_VISIT") * 100)) / .Item("VISIT")).ToString("0.00"))
                    Else
                        objLVItems.SubItems.Add("0.00")
                    End If
                    If Not IsDBNull(.Item("OP_PERSON_VISIT")) Then
                        objLVItems.SubItems.Add(CDbl(((.Item("OP_PERSON_VISIT") * 100)) / .Item("PERSON_VISIT")).ToString("0.00"))
                    Else
                        objLVItems.SubItems.Add("0.00")
                    End If

                    ' Totals use the raw sums; CInt on a NULL sum throws, and the Catch below
                    ' reports it.
                    total_VISIT = CInt(.Item("VISIT")) + total_VISIT
                    total_PERSON_VISIT = CInt(.Item("PERSON_VISIT")) + total_PERSON_VISIT
                    total_OP_VISIT = CInt(.Item("OP_VISIT")) + total_OP_VISIT
                    total_OP_PERSON_VISIT = CInt(.Item("OP_PERSON_VISIT")) + total_OP_PERSON_VISIT

                    ' Cleared on every row, but the new table is only added after the loop, so
                    ' dsRpt holds just this call's table.
                    dsRpt.Tables.Clear()

                    'BUILD FILE PRINT
                    drNewRow2 = dtDept.NewRow
                    If RadioButton1.Checked = True Then
                        ' The heading adds the selected year after the grouping text, unlike the
                        ' yearly print.
                        drNewRow2.Item("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "ข้อมูลการให้บริการแยกรายปีงบประมาณ " & tmpYear
                    Else
                        drNewRow2.Item("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "ข้อมูลการให้บริการแยกปี " & tmpYear
                    End If
                    drNewRow2.Item("FIELD3") = .Item("VISIT")
                    drNewRow2.Item("FIELD4") = .Item("PERSON_VISIT")
                    drNewRow2.Item("FEILD5") = .Item("OP_VISIT")
                    drNewRow2.Item("FIELD6") = .Item("OP_PERSON_VISIT")

                    If Not IsDBNull(.Item("OP_VISIT")) Then
                        drNewRow2.Item("FIELD7") = CDbl((.Item("OP_VISIT") * 100) / .Item("VISIT")).ToString("0.00")
                    Else
                        drNewRow2.Item("FIELD7") = "0.00"
                    End If
                    If Not IsDBNull(.Item("OP_PERSON_VISIT")) Then
                        drNewRow2.Item("FIELD10") = CDbl((.Item("OP_PERSON_VISIT") * 100) / .Item("PERSON_VISIT")).ToString("0.00")
                    Else
                        drNewRow2.Item("FIELD10") = "0.00"
                    End If
                    ' FIELD1 gets the Thai month label here, where the yearly table uses the year.
                    drNewRow2.Item("FIELD1") = _tmp

                    ' The title and first-column caption are fixed to the monthly wording whatever
                    ' the grouping.
                    drNewRow2.Item("FIELD8") = "รายงานแสดงข้อมูลการรับบริการผู้ป่วยนอก (OP) และผู้ป่วยเบาหวานและความดันโลหิตสูง แยกรายเดือน"
                    drNewRow2.Item("FIELD9") = "เดือน"

                    dtDept.Rows.Add(drNewRow2)

                End With

            Next
            dsRpt.Tables.Add(dtDept)
            ' The total row is on screen only; it is added after the report table is finished, so
            ' it is not printed.
            objLVItems = Me.ListView2.Items.Add("รวม")
            objLVItems.SubItems.Add(total_VISIT.ToString("#,##0"))
            objLVItems.SubItems.Add(total_PERSON_VISIT.ToString("#,##0"))
            objLVItems.SubItems.Add(total_OP_VISIT.ToString("#,##0"))
            objLVItems.SubItems.Add(total_OP_PERSON_VISIT.ToString("#,##0"))
            ' Each total percentage is added only when its total is above zero. When one is
            ' skipped, the cells after it move one column left.
            If total_OP_VISIT > 0 Then
                ' Integer divided by Integer with / gives a Double in VB. For example, 300 * 100 /
                ' 1200 gives "25.00".
                objLVItems.SubItems.Add(((total_OP_VISIT * 100) / total_VISIT).ToString("0.00"))
            End If
            If total_OP_PERSON_VISIT > 0 Then
                objLVItems.SubItems.Add(((total_OP_PERSON_VISIT * 100) / total_PERSON_VISIT).ToString("0.00"))
            End If
            ' This value lands in the hidden MONTHSERV column when both percentages are present.
            objLVItems.SubItems.Add("00000")


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Opens the report viewer on the yearly table from dsRpt2.
    ''' </summary>
    Private Sub cmdPrint1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint1.Click

        Dim frmviewr As New frmReportView
        ' The report file is loaded from a Reports folder next to the running program.
        frmviewr.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptOP_DMHT.rdlc"
        ' Clearing first keeps sources from earlier runs off the viewer.
        frmviewr.ReportViewer1.LocalReport.DataSources.Clear()

        ' The same data source name is used for both prints, so the yearly and monthly tables fill
        ' the same report layout.
        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        frmviewr.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1", the viewer is set up but not shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If
        frmviewr.ShowDialog()

    End Sub
    ''' <summary>
    ''' Opens the same report on the monthly table from dsRpt; it is enabled only after a month list
    ''' has loaded.
    ''' </summary>
    Private Sub cmdPrint2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint2.Click

        Dim frmviewr As New frmReportView
        frmviewr.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptOP_DMHT.rdlc"
        frmviewr.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet10F"
        ' dsRpt.Tables(0) exists only after DisplayData2 has run, which the enabling of cmdPrint2
        ' follows.
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frmviewr.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If
        frmviewr.ShowDialog()
    End Sub

End Class
