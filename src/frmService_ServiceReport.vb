' Builds and shows a report that compares total and outpatient service visits by year, month and
' day, with a chart beside the tables and an RDLC printout. The Process button rebuilds the
' r_op_visit_day summary table from the service data and stamps the run time in l_reports.
' ListView1 starts as a year list; clicking a year fills ListView2 with that year's months, and
' clicking a month switches ListView1 to a day list, where a further click opens a detail dialog.
' The tmpLV1 flag records which layout ListView1 holds. Each display method also fills a DataTable
' in dsRpt or dsRpt2, which the two print buttons hand to the report viewer.
Imports System.Globalization
Imports System.IO
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Printing
Imports System.Drawing.Imaging

Public Class frmService_ServiceReport
    ''' <summary>
    ''' False while ListView1 lists years, so a click drills down to months. ListView2ction sets it
    ''' to True once ListView1 lists days, so a click opens the detail form. The radio buttons reset
    ''' it to False.
    ''' </summary>
    Private tmpLV1 As Boolean = False
    ''' <summary>
    ''' Holds the month report table built by DisplayData2; cmdPrint2 and Run read its Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds whichever table DisplayData or DisplayData3 built last, either years or days;
    ''' cmdPrint1 reads its Tables(0).
    ''' </summary>
    Dim dsRpt2 As New DataSet
    Dim dsRpt3 As New DataSet
    ''' <summary>
    ''' Year text taken from the clicked ListView1 row. It filters the month query and appears in
    ''' the month report heading.
    ''' </summary>
    Dim tmpYear As String = ""
    ''' <summary>
    ''' Declared As Object, so the Name and value assignments in the print handlers are late-bound.
    ''' The same instance is reused by both print buttons.
    ''' </summary>
    Private CurrentReportDataSource As Object = New ReportDataSource
    ''' <summary>
    ''' Month label of the clicked ListView2 row, such as the abbreviation and two-digit year built
    ''' by DisplayData2; DisplayData3 puts it in the day report heading.
    ''' </summary>
    Dim tmpMonthThai As String = ""

    ''' <summary>
    ''' Both print buttons start disabled, and the display methods enable them once data is shown.
    ''' The ListView1 columns added here are removed at once by ShowDataYear, which rebuilds them in
    ''' the year layout.
    ''' </summary>
    Private Sub frmService_ServiceReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        cmdPrint2.Enabled = False
        cmdPrint1.Enabled = False
        With ListView1

            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("ปี", 80, HorizontalAlignment.Center)
            .Columns.Add("VISIT (ครั้ง)", 80, HorizontalAlignment.Right)
            .Columns.Add("VISIT (คน)", 80, HorizontalAlignment.Right)
            .Columns.Add("OP VISIT (ครั้ง)", 100, HorizontalAlignment.Right)
            .Columns.Add("OP VISIT (คน)", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            .Columns.Add("เดือน", 60, HorizontalAlignment.Center)
            .Columns.Add("VISIT (ครั้ง)", 80, HorizontalAlignment.Right)
            .Columns.Add("VISIT (คน)", 80, HorizontalAlignment.Right)
            .Columns.Add("OP VISIT (ครั้ง)", 100, HorizontalAlignment.Right)
            .Columns.Add("OP VISIT (คน)", 100, HorizontalAlignment.Right)

            ' Zero-width column at SubItems index 5 that carries the raw MONTH_SERV value;
            ' ListView2ction reads it to query the days of that month.
            .Columns.Add("MONTHSERV", 0, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        ShowDataYear()
        ShowUpdate()
    End Sub
    ''' <summary>
    ''' Formatted time of the last processing run, filled by ShowUpdate.
    ''' </summary>
    Dim tmpUpdate As String = ""
    ''' <summary>
    ''' Resets the window title, then appends either the last processing time from l_reports row 1
    ''' or a note that no processing has been done yet. The stored D_UPDATE must have at least 14
    ''' characters, because Substring(4, 10) throws on anything shorter.
    ''' </summary>
    Private Sub ShowUpdate()
        Text = "รายงานเปรียบเทียบสัดส่วนการรับบริการผู้ป่วยนอกกับผู้ป่วยเบาหวานและความดันฯ"

        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE", "l_reports", " WHERE ROWID = '1' ")
        If ds.Tables(0).Rows.Count > 0 Then
            If ds.Tables(0).Rows(0)("D_UPDATE") <> "" Then
                Dim tmpDate As String = ds.Tables(0).Rows(0)("D_UPDATE")
                ' Adds 543 to the first four digits and keeps the next ten as MMddHHmmss. For
                ' example, a stored 20231105143000 becomes 25661105143000. That string is parsed
                ' and formatted with the current culture, so the calendar of the current culture
                ' decides how those year digits are read and shown.
                Text = Text & " (ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact(
                                                       CDbl(tmpDate.ToString.Substring(0, 4)) + 543 & _
                                                       tmpDate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
                tmpUpdate = Date.ParseExact(
                                           CDbl(tmpDate.ToString.Substring(0, 4)) + 543 & _
                                             tmpDate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")
            Else
                Text = Text & " (ยังไม่มีการประมวลผลข้อมูล)"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the summary table, records when and by whom it ran, and then refreshes the title
    ''' and the year list. The title refresh must follow the l_reports update so that it shows the
    ''' new stamp.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        OP_VISIT_DAY()
        ' Subtracts 543 from the first four digits of the database time before storing it.
        ' ShowUpdate adds 543 back, so the displayed year digits match those MySQL_Sysdate
        ' returned.
        Dim SysDate As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ' Writes the stamp into the same ROWID 1 row that ShowUpdate reads.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_reports", "D_UPDATE = '" & SysDate & "',USER_REC = '" & vUSERID & "'", "ROWID = '1'")
        ShowUpdate()
        ShowDataYear()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' First copies the type-1 diagnosis code from m_diagnosis_opd into m_service.PDX. This happens
    ''' where PDX is empty and also where the service row's D_UPDATE is older than the diagnosis
    ''' row's. It then empties r_op_visit_day and refills it with one row per record returned by
    ''' SELECT_OP_VISIT_DAY, so each run replaces all earlier results.
    ''' </summary>
    Private Sub OP_VISIT_DAY()

        ' ถ้ารหัสวินิจฉัยของแฟ้มบริการมีค่าว่าง ให้ใช้รหัสของวินิจฉัยหลักของการให้บริการใน OPD personal 
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service A " & _
                                        "JOIN m_diagnosis_opd B ON(A.HOSPCODE = B.HOSPCODE " & _
                                        "AND A.PID = B.PID AND A.SEQ = B.SEQ " & _
                                        "AND A.DATE_SERV = B.DATE_SERV)", _
                                        " A.PDX = B.DIAGCODE ", _
                                        " B.DIAGTYPE = '1' AND (IFNULL(A.PDX,'') = '' OR A.D_UPDATE < B.D_UPDATE)")
        Dim ds As New DataSet
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("r_op_visit_day")
        ' The vICD10OP code list is passed to the business layer, which does the per-day grouping
        ' and counting.
        ds = ClsBusiness.Lc_Business.SELECT_OP_VISIT_DAY(vICD10OP, "")

        Dim tmpCYear As String = ""
        Dim tmpGYear As String = ""
        If ds.Tables(0).Rows.Count > 0 Then
            For i = 0 To ds.Tables(0).Rows.Count - 1
                Try
                    ' CYEAR plus 543 with no month shift. Any value that cannot be converted is
                    ' stored as "0000" instead of stopping the loop.
                    tmpGYear = CInt(ds.Tables(0).Rows(i)("CYEAR") + 543).ToString
                Catch ex As Exception
                    tmpGYear = "0000"
                End Try

                ' For MYEAR values 10, 11 and 12 the year is pushed one ahead. With CYEAR 2023,
                ' November gives 2567 while March gives 2566, which matches the budget-year labels
                ' used when RadioButton1 is checked.
                If ds.Tables(0).Rows(i)("MYEAR").ToString = "10" Or ds.Tables(0).Rows(i)("MYEAR").ToString = "11" Or ds.Tables(0).Rows(i)("MYEAR").ToString = "12" Then
                    Try
                        tmpCYear = CInt(ds.Tables(0).Rows(i)("CYEAR") + 544).ToString

                    Catch ex As Exception
                        tmpCYear = "0000"
                    End Try
                Else
                    Try
                        tmpCYear = CInt(ds.Tables(0).Rows(i)("CYEAR") + 543).ToString

                    Catch ex As Exception
                        tmpCYear = "0000"
                    End Try
                End If
                ' The column list names CYEAR before GYEAR, but the values are tmpGYear then
                ' tmpCYear. So the table's CYEAR column gets the unshifted year and its GYEAR
                ' column gets the month-shifted year. ShowDataYear and ListView1Action rely on
                ' exactly this mapping.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_op_visit_day (HCODE,CYEAR,GYEAR,MONTH_SERV,DATE_SERV," & _
                                                "VISIT,OP_VISIT,PERSON_VISIT,OP_PERSON_VISIT,DMHT_P_VISIT,DMHT_C_VISIT)", _
                                                "'" & ds.Tables(0).Rows(i)("HOSPCODE") & "','" & tmpGYear & "','" & tmpCYear & "','" & _
                                                ds.Tables(0).Rows(i)("MONTH_SERV") & "','" & _
                                                ds.Tables(0).Rows(i)("DATE_SERV") & "','" & _
                                                ds.Tables(0).Rows(i)("VISIT") & "','" & _
                                                ds.Tables(0).Rows(i)("OP_VISIT") & "','" & _
                                                ds.Tables(0).Rows(i)("P_VISIT") & "','" & _
                                                ds.Tables(0).Rows(i)("P_OP_VISIT") & "','" & _
                                                ds.Tables(0).Rows(i)("P_DMHT_VISIT") & "','" & _
                                                ds.Tables(0).Rows(i)("DMHT_VISIT") & "'")

            Next
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds ListView1 in the year layout, whose first column is the year itself, and fills it
    ''' with per-year sums. RadioButton2 groups by the unshifted CYEAR, and otherwise the shifted
    ''' GYEAR is used.
    ''' </summary>
    Private Sub ShowDataYear()

        ListView1.Columns.Clear()
        With ListView1
            .Columns.Add("ปี", 80, HorizontalAlignment.Center)
            .Columns.Add("VISIT (ครั้ง)", 80, HorizontalAlignment.Right)
            .Columns.Add("VISIT (คน)", 80, HorizontalAlignment.Right)
            .Columns.Add("OP VISIT (ครั้ง)", 100, HorizontalAlignment.Right)
            .Columns.Add("OP VISIT (คน)", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        Dim ds As New DataSet

        If RadioButton2.Checked Then
            ' ORDER BY CYEAR+0 forces a numeric sort of the text year, so "0000" rows from failed
            ' conversions come first.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("CYEAR AS YEAR, SUM(VISIT) AS VISIT,SUM(OP_VISIT) AS OP_VISIT, SUM(PERSON_VISIT) AS PERSON_VISIT,SUM(OP_PERSON_VISIT) AS OP_PERSON_VISIT ", _
                                          "r_op_visit_day", _
                                          "  GROUP BY CYEAR ORDER BY CYEAR+0")


        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("GYEAR AS YEAR, SUM(VISIT) AS VISIT,SUM(OP_VISIT) AS OP_VISIT, SUM(PERSON_VISIT) AS PERSON_VISIT,SUM(OP_PERSON_VISIT) AS OP_PERSON_VISIT ", _
                                          "r_op_visit_day", _
                                          "  GROUP BY GYEAR ORDER BY GYEAR+0")
        End If
        ' On data, the year print is enabled and the month print disabled, because the month table
        ' in dsRpt no longer matches a selection. With no rows only the items are cleared, and the
        ' buttons keep their previous state.
        If ds.Tables(0).Rows.Count > 0 Then

            DisplayData(ds)

            cmdPrint2.Enabled = False
            cmdPrint1.Enabled = True

        Else
            ListView1.Items.Clear()

        End If
    End Sub
    ''' <summary>
    ''' Fills ListView1 and the chart with one row per year and builds the matching nine-column
    ''' string table for the year report. Any exception is shown in a message box, and the rows
    ''' added before the failure stay in place.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim item As String() = Nothing
        Dim tmpDATE_SERV As String = ""
        Dim intI As Integer 'running byte
        Dim dataTable As System.Data.DataTable = New System.Data.DataTable()
        dataTable.Clear()
        'Declaring DataColumns and giving them datatypes. 
        Dim dataColumn1 As System.Data.DataColumn = New System.Data.DataColumn("FIELD1", System.Type.[GetType]("System.String"))
        Dim dataColumn2 As System.Data.DataColumn = New System.Data.DataColumn("FIELD2", System.Type.[GetType]("System.String"))
        Dim dataColumn3 As System.Data.DataColumn = New System.Data.DataColumn("FIELD3", System.Type.[GetType]("System.String"))
        Dim dataColumn4 As System.Data.DataColumn = New System.Data.DataColumn("FIELD4", System.Type.[GetType]("System.String"))
        ' The fifth column is named FEILD5, and every row assignment uses that same spelling, so
        ' the name here, the assignments and the report definition must change together.
        Dim dataColumn5 As System.Data.DataColumn = New System.Data.DataColumn("FEILD5", System.Type.[GetType]("System.String"))
        Dim dataColumn6 As System.Data.DataColumn = New System.Data.DataColumn("FIELD6", System.Type.[GetType]("System.String"))
        Dim dataColumn7 As System.Data.DataColumn = New System.Data.DataColumn("FIELD7", System.Type.[GetType]("System.String"))
        Dim dataColumn8 As System.Data.DataColumn = New System.Data.DataColumn("FIELD8", System.Type.[GetType]("System.String"))
        Dim dataColumn9 As System.Data.DataColumn = New System.Data.DataColumn("FIELD9", System.Type.[GetType]("System.String"))
        dataTable.Columns.Add(dataColumn1)
        dataTable.Columns.Add(dataColumn2)
        dataTable.Columns.Add(dataColumn3)
        dataTable.Columns.Add(dataColumn4)
        dataTable.Columns.Add(dataColumn5)
        dataTable.Columns.Add(dataColumn6)
        dataTable.Columns.Add(dataColumn7)
        dataTable.Columns.Add(dataColumn8)
        dataTable.Columns.Add(dataColumn9)
        Try
            ListView1.Items.Clear()
            ' BeginUpdate suspends redraws while rows are added; EndUpdate at the end of the Try
            ' resumes them.
            ListView1.BeginUpdate()
            Chart1.Series("VISIT").Points.Clear()
            Chart1.Series("OP VISIT").Points.Clear()
            ' populate table from dataset of current year data
            For intI = 0 To ds.Tables(0).Rows.Count - 1
                Dim r1 As DataRow
                r1 = ds.Tables(0).Rows(intI)
                Dim itm As ListViewItem
                If r1("YEAR") <> "" Then
                    itm = ListView1.Items.Add(r1("YEAR"))
                Else
                    itm = ListView1.Items.Add("")
                End If
                If Not IsDBNull(r1("VISIT")) Then
                    ' The list shows VISIT, PERSON_VISIT, OP_VISIT, OP_PERSON_VISIT in that order,
                    ' matching the column headers, while the report fields below use a different
                    ' order.
                    itm.SubItems.Add(CType(r1("VISIT"), Integer).ToString("#,##0"))
                Else
                    itm.SubItems.Add("0")
                End If
                If Not IsDBNull(r1("PERSON_VISIT")) Then
                    itm.SubItems.Add(CType(r1("PERSON_VISIT"), Integer).ToString("#,##0"))
                Else
                    itm.SubItems.Add("0")
                End If
                If Not IsDBNull(r1("OP_VISIT")) Then
                    itm.SubItems.Add(CType(r1("OP_VISIT"), Integer).ToString("#,##0"))
                Else
                    itm.SubItems.Add("0")
                End If
                If Not IsDBNull(r1("OP_PERSON_VISIT")) Then
                    itm.SubItems.Add(CType(r1("OP_PERSON_VISIT"), Integer).ToString("#,##0"))
                Else
                    itm.SubItems.Add("0")
                End If

                ' เพิ่มสลับสี ระหว่างแถว (ให้ไม่ใช้สีดำ เพราะดูตัวเลขยาก)
                If itm.Index Mod 2 = 0 Then
                    itm.BackColor = Color.MintCream
                End If
                ' The chart series are looked up by the names "VISIT" and "OP VISIT", which must
                ' exist on Chart1. Each point's Y value is passed as the formatted text.
                Chart1.Series("VISIT").Points.AddXY(r1("YEAR"), CType(r1("VISIT"), Integer).ToString("#,##0"))
                Chart1.Series("OP VISIT").Points.AddXY(r1("YEAR"), CType(r1("OP_VISIT"), Integer).ToString("#,##0"))

                ' Clearing inside the loop and adding the table after it leaves dsRpt2 holding
                ' exactly this one table at Tables(0).
                dsRpt2.Tables.Clear()

                Dim row As System.Data.DataRow = dataTable.NewRow()
                ' The unit name replaces the abbreviation "รพ.สต." with its full Thai form for the
                ' report heading.
                row("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                If RadioButton1.Checked Then
                    row("FIELD2") = "ข้อมูลการให้บริการแยกรายปีงบประมาณ "
                Else
                    row("FIELD2") = "ข้อมูลการให้บริการแยกปี "
                End If

                ' FIELD3 to FIELD6 hold VISIT, OP_VISIT, PERSON_VISIT and OP_PERSON_VISIT, and
                ' FIELD7 holds the row label, here the year.
                row("FIELD3") = r1("VISIT")
                row("FIELD4") = r1("OP_VISIT")
                row("FEILD5") = r1("PERSON_VISIT")
                row("FIELD6") = r1("OP_PERSON_VISIT")
                row("FIELD7") = r1("YEAR")
                If RadioButton1.Checked Then
                    row("FIELD8") = "แสดงข้อมูลการรับบริการทั้งหมดและบริการผู้ป่วยนอก (OP) แยกรายปีงบประมาณ"
                    row("FIELD9") = "ปีงบประมาณ"
                Else
                    row("FIELD8") = "แสดงข้อมูลการรับบริการทั้งหมดและบริการผู้ป่วยนอก (OP) แยกรายปี"
                    row("FIELD9") = "ปี"
                End If
                dataTable.Rows.Add(row)
            Next
            dsRpt2.Tables.Add(dataTable)

            ListView1.EndUpdate()  'resume display
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Switching between budget and calendar years reloads the year list, empties the month list
    ''' and sends ListView1 back to year mode.
    ''' </summary>
    Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        If RadioButton1.Checked = True Then
            ShowDataYear()
            ListView2.Items.Clear()

            tmpLV1 = False
        End If
    End Sub

    Private Sub RadioButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        If RadioButton2.Checked = True Then
            ShowDataYear()
            ListView2.Items.Clear()
            tmpLV1 = False
        End If
    End Sub
    ''' <summary>
    ''' In year mode, this reads the clicked year, sets the caption, loads that year's monthly sums
    ''' into ListView2 and enables the month print. In day mode, it passes the clicked day to the
    ''' detail dialog instead.
    ''' </summary>
    Private Sub ListView1Action()
        If tmpLV1 = False Then
            ListView2.Items.Clear()
            ' With several rows selected, the last one wins. With none selected, tmpYear keeps the
            ' value from the previous click.
            For i As Integer = 0 To ListView1.SelectedItems.Count - 1
                tmpYear = ListView1.SelectedItems(i).SubItems(0).Text

            Next
            If RadioButton2.Checked Then
                Label1.Text = "ตารางแสดงจำนวนผู้เข้ารับบริการ จำแนกตามปี " & tmpYear
            Else
                Label1.Text = "ตารางแสดงจำนวนผู้เข้ารับบริการ จำแนกตามปีงบประมาณ " & tmpYear
            End If
            Cursor.Current = Cursors.WaitCursor
            Dim ds As New DataSet
            ' The column filtered must match the one ShowDataYear grouped by, CYEAR for calendar
            ' years or GYEAR for budget years, so that the clicked year text is found.
            If RadioButton2.Checked Then
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("MONTH_SERV, SUM(VISIT) AS VISIT,SUM(OP_VISIT) AS OP_VISIT, SUM(PERSON_VISIT) AS PERSON_VISIT,SUM(OP_PERSON_VISIT) AS OP_PERSON_VISIT ", _
                                              "r_op_visit_day", _
                                              "WHERE CYEAR = '" & tmpYear & "' GROUP BY MONTH_SERV ORDER BY MONTH_SERV+0")

            Else
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("MONTH_SERV, SUM(VISIT) AS VISIT,SUM(OP_VISIT) AS OP_VISIT, SUM(PERSON_VISIT) AS PERSON_VISIT,SUM(OP_PERSON_VISIT) AS OP_PERSON_VISIT ", _
                                              "r_op_visit_day", _
                                              "WHERE GYEAR = '" & tmpYear & "' GROUP BY MONTH_SERV ORDER BY MONTH_SERV+0")

            End If
            ' No matching months empties ListView2 and disables the month print so that a stale
            ' dsRpt is not printed.
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayData2(ds)
                cmdPrint2.Enabled = True
            Else
                ListView2.Items.Clear()
                cmdPrint2.Enabled = False
            End If
        Else
            ' Day mode: ListView2ction has put the raw DATE_SERV in the zero-width first column,
            ' and SubItems(0) reads it.
            For i As Integer = 0 To ListView1.SelectedItems.Count - 1
                Dim itm As ListViewItem = ListView1.SelectedItems(i)
                sDATE_SERV = itm.SubItems(0).Text
            Next

            Dim frmDetail As frmOPServiceDetail = New frmOPServiceDetail
            ' sDATE_SERV holds the clicked date only while the modal dialog is open and is reset
            ' to empty once it closes.
            frmDetail.ShowDialog()

            sDATE_SERV = ""

        End If
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Fills ListView2 and the chart with one row per month, appends a total row and builds the
    ''' month report table in dsRpt. MONTH_SERV is read as yyyyMM; a value shorter than six
    ''' characters makes Substring throw, which the Catch reports.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim item As String() = Nothing
        Dim intI As Integer 'running byte
        Dim itm As ListViewItem
        Dim TotalVisit As Integer = 0
        Dim TotalOpVisit As Integer = 0
        Dim TotalOpvisitPerson As Integer = 0
        Dim TotalVisitPerson As Integer = 0
        Dim dataTable As System.Data.DataTable = New System.Data.DataTable()
        dataTable.Clear()
        'Declaring DataColumns and giving them datatypes. 
        Dim dataColumn1 As System.Data.DataColumn = New System.Data.DataColumn("FIELD1", System.Type.[GetType]("System.String"))
        Dim dataColumn2 As System.Data.DataColumn = New System.Data.DataColumn("FIELD2", System.Type.[GetType]("System.String"))
        Dim dataColumn3 As System.Data.DataColumn = New System.Data.DataColumn("FIELD3", System.Type.[GetType]("System.String"))
        Dim dataColumn4 As System.Data.DataColumn = New System.Data.DataColumn("FIELD4", System.Type.[GetType]("System.String"))
        Dim dataColumn5 As System.Data.DataColumn = New System.Data.DataColumn("FEILD5", System.Type.[GetType]("System.String"))
        Dim dataColumn6 As System.Data.DataColumn = New System.Data.DataColumn("FIELD6", System.Type.[GetType]("System.String"))
        Dim dataColumn7 As System.Data.DataColumn = New System.Data.DataColumn("FIELD7", System.Type.[GetType]("System.String"))
        Dim dataColumn8 As System.Data.DataColumn = New System.Data.DataColumn("FIELD8", System.Type.[GetType]("System.String"))
        Dim dataColumn9 As System.Data.DataColumn = New System.Data.DataColumn("FIELD9", System.Type.[GetType]("System.String"))
        dataTable.Columns.Add(dataColumn1)
        dataTable.Columns.Add(dataColumn2)
        dataTable.Columns.Add(dataColumn3)
        dataTable.Columns.Add(dataColumn4)
        dataTable.Columns.Add(dataColumn5)
        dataTable.Columns.Add(dataColumn6)
        dataTable.Columns.Add(dataColumn7)
        dataTable.Columns.Add(dataColumn8)
        dataTable.Columns.Add(dataColumn9)
        Try
            ListView2.Items.Clear()
            Chart1.Series("VISIT").Points.Clear()
            Chart1.Series("OP VISIT").Points.Clear()
            ' populate table from dataset of current year data
            For intI = 0 To ds.Tables(0).Rows.Count - 1
                Dim r1 As DataRow
                r1 = ds.Tables(0).Rows(intI)
                ' A month code outside 01 to 12 leaves the label as a single apostrophe.
                Dim strMonthThai As String = "'"

                ' The month part picks the Thai abbreviation, and the year gets 543 added, keeping
                ' its last two digits. For example, 202311 gives the November abbreviation
                ' followed by 66, since 2023 + 543 = 2566.
                If (r1("MONTH_SERV").ToString.Substring(4, 2) = "10") Then
                    strMonthThai = "ต.ค. " & CStr(CInt(r1("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                ElseIf (r1("MONTH_SERV").ToString.Substring(4, 2) = "11") Then
                    strMonthThai = "พ.ย. " & CStr(CInt(r1("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                ElseIf (r1("MONTH_SERV").ToString.Substring(4, 2) = "12") Then
                    strMonthThai = "ธ.ค. " & CStr(CInt(r1("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                ElseIf (r1("MONTH_SERV").ToString.Substring(4, 2) = "01") Then
                    strMonthThai = "ม.ค. " & CStr(CInt(r1("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                ElseIf (r1("MONTH_SERV").ToString.Substring(4, 2) = "02") Then
                    strMonthThai = "ก.พ. " & CStr(CInt(r1("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                ElseIf (r1("MONTH_SERV").ToString.Substring(4, 2) = "03") Then
                    strMonthThai = "มี.ค. " & CStr(CInt(r1("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                ElseIf (r1("MONTH_SERV").ToString.Substring(4, 2) = "04") Then
                    strMonthThai = "เม.ย. " & CStr(CInt(r1("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                ElseIf (r1("MONTH_SERV").ToString.Substring(4, 2) = "05") Then
                    strMonthThai = "พ.ค. " & CStr(CInt(r1("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                ElseIf (r1("MONTH_SERV").ToString.Substring(4, 2) = "06") Then
                    strMonthThai = "มิ.ย. " & CStr(CInt(r1("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                ElseIf (r1("MONTH_SERV").ToString.Substring(4, 2) = "07") Then
                    strMonthThai = "ก.ค. " & CStr(CInt(r1("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                ElseIf (r1("MONTH_SERV").ToString.Substring(4, 2) = "08") Then
                    strMonthThai = "ส.ค. " & CStr(CInt(r1("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                ElseIf (r1("MONTH_SERV").ToString.Substring(4, 2) = "09") Then
                    strMonthThai = "ก.ย. " & CStr(CInt(r1("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)

                End If
                itm = ListView2.Items.Add(strMonthThai)
                If Not IsDBNull(r1("VISIT")) Then
                    itm.SubItems.Add(CType(r1("VISIT"), Integer).ToString("#,##0"))
                Else
                    itm.SubItems.Add("0")
                End If
                If Not IsDBNull(r1("PERSON_VISIT")) Then
                    itm.SubItems.Add(CType(r1("PERSON_VISIT"), Integer).ToString("#,##0"))
                Else
                    itm.SubItems.Add("0")
                End If
                If Not IsDBNull(r1("OP_VISIT")) Then
                    itm.SubItems.Add(CType(r1("OP_VISIT"), Integer).ToString("#,##0"))
                Else
                    itm.SubItems.Add("0")
                End If
                If Not IsDBNull(r1("OP_PERSON_VISIT")) Then
                    itm.SubItems.Add(CType(r1("OP_PERSON_VISIT"), Integer).ToString("#,##0"))
                Else
                    itm.SubItems.Add("0")
                End If

                ' The raw MONTH_SERV goes into the hidden sixth column that ListView2ction reads
                ' back.
                If Not IsDBNull(r1("MONTH_SERV")) Then
                    itm.SubItems.Add(r1("MONTH_SERV"))
                Else
                    itm.SubItems.Add("0")
                End If
                ' เพิ่มสลับสี ระหว่างแถว (ให้ไม่ใช้สีดำ เพราะดูตัวเลขยาก)
                If itm.Index Mod 2 = 0 Then
                    itm.BackColor = Color.MintCream
                End If
                Chart1.Series("VISIT").Points.AddXY(strMonthThai, CType(r1("VISIT"), Integer).ToString("#,##0"))
                Chart1.Series("OP VISIT").Points.AddXY(strMonthThai, CType(r1("OP_VISIT"), Integer).ToString("#,##0"))

                ' These running sums feed the total row only; the report table holds month rows
                ' alone.
                TotalVisit = CType(r1("VISIT"), Integer) + TotalVisit
                TotalOpVisit = CType(r1("OP_VISIT"), Integer) + TotalOpVisit
                TotalVisitPerson = CType(r1("PERSON_VISIT"), Integer) + TotalVisitPerson
                TotalOpvisitPerson = CType(r1("OP_PERSON_VISIT"), Integer) + TotalOpvisitPerson
                ' As in DisplayData, clearing inside the loop leaves dsRpt with only the table
                ' added after it.
                dsRpt.Tables.Clear()

                Dim row As System.Data.DataRow = dataTable.NewRow()
                row("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                If RadioButton1.Checked Then
                    row("FIELD2") = "ข้อมูลการให้บริการประจำปีงบประมาณ " & tmpYear
                Else
                    row("FIELD2") = "ข้อมูลการให้บริการประจำปี " & tmpYear
                End If

                row("FIELD3") = r1("VISIT")
                row("FEILD5") = r1("PERSON_VISIT")
                row("FIELD4") = r1("OP_VISIT")
                row("FIELD6") = r1("OP_PERSON_VISIT")
                row("FIELD7") = strMonthThai
                row("FIELD8") = "แสดงข้อมูลการรับบริการทั้งหมดและบริการผู้ป่วยนอก (OP) แยกรายเดือน"
                row("FIELD9") = "เดือน"

                dataTable.Rows.Add(row)
            Next
            dsRpt.Tables.Add(dataTable)
            ' The total row stores "00000" as its hidden month, so clicking it runs the day query
            ' with MONTH_SERV = '00000'.
            itm = ListView2.Items.Add("รวม")
            itm.SubItems.Add(TotalVisit.ToString("#,##0"))
            itm.SubItems.Add(TotalVisitPerson.ToString("#,##0"))
            itm.SubItems.Add(TotalOpVisit.ToString("#,##0"))
            itm.SubItems.Add(TotalOpvisitPerson.ToString("#,##0"))
            itm.SubItems.Add("00000")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub
    ''' <summary>
    ''' Switches ListView1 to day mode for the clicked month. It rebuilds the columns with a
    ''' zero-width DATE_SERV first column and loads that month's daily rows. With nothing selected,
    ''' qMONTHSERV stays empty and the query asks for MONTH_SERV = ''.
    ''' </summary>
    Private Sub ListView2ction()
        tmpLV1 = True
        Dim qMONTHSERV As String = ""
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            Dim itm As ListViewItem = ListView2.SelectedItems(i)
            ' Index 5 is the hidden MONTHSERV column and index 0 is the displayed month label.
            qMONTHSERV = itm.SubItems(5).Text
            tmpMonthThai = itm.SubItems(0).Text
        Next
        ListView1.Columns.Clear()
        With ListView1
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 80, HorizontalAlignment.Center)
            .Columns.Add("VISIT (ครั้ง)", 80, HorizontalAlignment.Right)
            .Columns.Add("VISIT (คน)", 80, HorizontalAlignment.Right)
            .Columns.Add("OP VISIT (ครั้ง)", 100, HorizontalAlignment.Right)
            .Columns.Add("OP VISIT (คน)", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        Cursor.Current = Cursors.WaitCursor
        Dim ds As New DataSet

        ' MONTH_SERV already carries the year, so no CYEAR or GYEAR filter is needed.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("DATE_SERV,  VISIT, OP_VISIT,  PERSON_VISIT, OP_PERSON_VISIT ", _
                       "r_op_visit_day", _
                       "WHERE MONTH_SERV = '" & qMONTHSERV & "'  ORDER BY DATE_SERV")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData3(ds)
        Else
            ListView1.Items.Clear()

        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Fills ListView1 and the chart with one row per service day and replaces dsRpt2 with the day
    ''' report table. After a drill-down, cmdPrint1 therefore prints days rather than years.
    ''' </summary>
    Private Sub DisplayData3(ByVal ds As DataSet)
        Dim item As String() = Nothing
        Dim tmpDateServ As String = ""
        Dim intI As Integer 'running byte
        Dim dataTable As System.Data.DataTable = New System.Data.DataTable()
        dataTable.Clear()
        'Declaring DataColumns and giving them datatypes. 
        Dim dataColumn1 As System.Data.DataColumn = New System.Data.DataColumn("FIELD1", System.Type.[GetType]("System.String"))
        Dim dataColumn2 As System.Data.DataColumn = New System.Data.DataColumn("FIELD2", System.Type.[GetType]("System.String"))
        Dim dataColumn3 As System.Data.DataColumn = New System.Data.DataColumn("FIELD3", System.Type.[GetType]("System.String"))
        Dim dataColumn4 As System.Data.DataColumn = New System.Data.DataColumn("FIELD4", System.Type.[GetType]("System.String"))
        Dim dataColumn5 As System.Data.DataColumn = New System.Data.DataColumn("FEILD5", System.Type.[GetType]("System.String"))
        Dim dataColumn6 As System.Data.DataColumn = New System.Data.DataColumn("FIELD6", System.Type.[GetType]("System.String"))
        Dim dataColumn7 As System.Data.DataColumn = New System.Data.DataColumn("FIELD7", System.Type.[GetType]("System.String"))
        Dim dataColumn8 As System.Data.DataColumn = New System.Data.DataColumn("FIELD8", System.Type.[GetType]("System.String"))
        Dim dataColumn9 As System.Data.DataColumn = New System.Data.DataColumn("FIELD9", System.Type.[GetType]("System.String"))
        dataTable.Columns.Add(dataColumn1)
        dataTable.Columns.Add(dataColumn2)
        dataTable.Columns.Add(dataColumn3)
        dataTable.Columns.Add(dataColumn4)
        dataTable.Columns.Add(dataColumn5)
        dataTable.Columns.Add(dataColumn6)
        dataTable.Columns.Add(dataColumn7)
        dataTable.Columns.Add(dataColumn8)
        dataTable.Columns.Add(dataColumn9)
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            Chart1.Series("VISIT").Points.Clear()
            Chart1.Series("OP VISIT").Points.Clear()

            ' populate table from dataset of current year data
            For intI = 0 To ds.Tables(0).Rows.Count - 1
                Dim r1 As DataRow
                r1 = ds.Tables(0).Rows(intI)
                Dim itm As ListViewItem
                If r1("DATE_SERV") <> "" Then
                    ' DATE_SERV is read as yyyyMMdd, and 543 is added to its year before parsing.
                    ' For example, 20231105 is handed to ParseExact as 25661105, then formatted as
                    ' d MMM yy with the current culture.
                    Dim tmpDateThai As Date = Date.ParseExact(
                                              CDbl(r1("DATE_SERV").ToString.Substring(0, 4)) + 543 & r1("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    tmpDateServ = tmpDateThai.ToString("d MMM yy")


                    ' The first column keeps the raw date so that ListView1Action can hand it to
                    ' the detail form; the second shows the formatted date.
                    itm = ListView1.Items.Add(r1("DATE_SERV"))
                    itm.SubItems.Add(tmpDateServ)
                Else
                    tmpDateServ = ""
                    itm = ListView1.Items.Add("")
                    itm.SubItems.Add("")

                End If


                If Not IsDBNull(r1("VISIT")) Then
                    itm.SubItems.Add(CType(r1("VISIT"), Integer).ToString("#,##0"))
                Else
                    itm.SubItems.Add("0")
                End If
                If Not IsDBNull(r1("PERSON_VISIT")) Then
                    itm.SubItems.Add(CType(r1("PERSON_VISIT"), Integer).ToString("#,##0"))
                Else
                    itm.SubItems.Add("0")
                End If
                If Not IsDBNull(r1("OP_VISIT")) Then
                    itm.SubItems.Add(CType(r1("OP_VISIT"), Integer).ToString("#,##0"))
                Else
                    itm.SubItems.Add("0")
                End If
                If Not IsDBNull(r1("OP_PERSON_VISIT")) Then
                    itm.SubItems.Add(CType(r1("OP_PERSON_VISIT"), Integer).ToString("#,##0"))
                Else
                    itm.SubItems.Add("0")
                End If

                ' เพิ่มสลับสี ระหว่างแถว (ให้ไม่ใช้สีดำ เพราะดูตัวเลขยาก)
                If itm.Index Mod 2 = 0 Then
                    itm.BackColor = Color.MintCream
                End If
                Chart1.Series("VISIT").Points.AddXY(tmpDateServ, CType(r1("VISIT"), Integer).ToString("#,##0"))
                Chart1.Series("OP VISIT").Points.AddXY(tmpDateServ, CType(r1("OP_VISIT"), Integer).ToString("#,##0"))

                dsRpt2.Tables.Clear()

                Dim row As System.Data.DataRow = dataTable.NewRow()
                row("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")

                ' The heading uses the month label saved by ListView2ction.
                row("FIELD2") = "ข้อมูลการให้บริการประจำเดือน " & tmpMonthThai

                row("FIELD3") = r1("VISIT")
                row("FIELD4") = r1("OP_VISIT")
                row("FEILD5") = r1("PERSON_VISIT")
                row("FIELD6") = r1("OP_PERSON_VISIT")
                row("FIELD7") = tmpDateServ

                row("FIELD8") = "แสดงข้อมูลการรับบริการทั้งหมดและบริการผู้ป่วยนอก (OP) แยกรายวันที่ให้บริการ"
                row("FIELD9") = "วันที่บริการ"

                dataTable.Rows.Add(row)

            Next
            dsRpt2.Tables.Add(dataTable)
            ListView1.EndUpdate()  'resume display
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub ListView2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView2.Click
        ListView2ction()
    End Sub

    ''' <summary>
    ''' Opens the report viewer on the month table in dsRpt. That table exists only after
    ''' DisplayData2 has run, and the button is enabled only then.
    ''' </summary>
    Private Sub cmdPrint2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint2.Click
        Dim ReportViewer1 As New frmReportView
        ReportViewer1.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptVIST.rdlc"
        ReportViewer1.ReportViewer1.LocalReport.DataSources.Clear()
        ' The name must match the data set name inside rptVIST.rdlc.
        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        ReportViewer1.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the viewer is configured but never shown.
        If ClsLicense.strForTest = "1" Then
            Return
        End If
        ReportViewer1.ShowDialog()
    End Sub
    ''' <summary>
    ''' Reads Reports\data.xml relative to the working directory, not the startup path used by the
    ''' print buttons, and returns its first table.
    ''' </summary>
    Private Function LoadSalesData() As DataTable
        ' Normally this code would access the database and return a DataTable.
        ' This code just reads an XML file into a DataSet.
        Dim ds As New DataSet()
        Dim settings As New System.Xml.XmlReaderSettings()
        ' With DTD processing prohibited, a document containing a DOCTYPE makes the reader throw;
        ' with no resolver, no external resources are fetched.
        settings.DtdProcessing = System.Xml.DtdProcessing.Prohibit
        settings.XmlResolver = Nothing
        Using reader As System.Xml.XmlReader = System.Xml.XmlReader.Create(".\Reports\data.xml", settings)
            ds.ReadXml(reader)
        End Using
        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' Renders the report page by page as EMF images on US-letter pages with quarter-inch margins,
    ''' collecting one stream per page for Print.
    ''' </summary>
    Private Sub Export(ByVal report As LocalReport)
        Dim deviceInfo As String = "<DeviceInfo><OutputFormat>EMF</OutputFormat><PageWidth>8.5in</PageWidth><PageHeight>11in</PageHeight><MarginTop>0.25in</MarginTop><MarginLeft>0.25in</MarginLeft><MarginRight>0.25in</MarginRight><MarginBottom>0.25in</MarginBottom></DeviceInfo>"
        ' A fresh list on each call drops the pages of any earlier render.
        m_streams = New List(Of Stream)()
        Dim warnings As Warning()
        report.Render("Image", deviceInfo, AddressOf CreateStream, warnings)
        Dim stream As Stream
        ' Rendering leaves each stream positioned at its end, so every one is rewound before
        ' Metafile reads it.
        For Each stream In m_streams
            stream.Position = 0
        Next stream
    End Sub
    ''' <summary>
    ''' Render callback that supplies a new in-memory stream for each page, appended so that list
    ''' order follows page order.
    ''' </summary>
    Private Function CreateStream(ByVal name As String, ByVal fileNameExtension As String, ByVal encoding As System.Text.Encoding, ByVal mimeType As String, _
     ByVal willSeek As Boolean) As Stream
        Dim stream As Stream = New MemoryStream()
        m_streams.Add(stream)
        Return stream
    End Function
    ''' <summary>
    ''' Draws the current page image over a white background and advances the page index. The
    ''' rectangle is shifted by the printer's hard margins so the image starts at the physical page
    ''' corner.
    ''' </summary>
    Private Sub PrintPage(ByVal sender As Object, ByVal ev As PrintPageEventArgs)
        Dim pageImage As New Metafile(DirectCast(m_streams(m_currentPageIndex), Stream))
        Dim printRect As New Rectangle(ev.PageBounds.Left - CInt(ev.PageSettings.HardMarginX), _
                                       ev.PageBounds.Top - CInt(ev.PageSettings.HardMarginY), _
                                       ev.PageBounds.Width, ev.PageBounds.Height)
        ' Draw a white background for the report
        ev.Graphics.FillRectangle(Brushes.White, printRect)
        ' Draw the report content
        ev.Graphics.DrawImage(pageImage, printRect)
        ' Prepare for the next page. Make sure we haven't hit the end.
        m_currentPageIndex += 1
        ' With three streams, the index reaches 3 after the third page, and printing stops.
        ev.HasMorePages = (m_currentPageIndex < m_streams.Count)
    End Sub
    ''' <summary>
    ''' Page counter for PrintPage; Print resets it to zero before each job.
    ''' </summary>
    Private m_currentPageIndex As Integer

    ''' <summary>
    ''' Page images produced by Export and consumed by PrintPage.
    ''' </summary>
    Private m_streams As IList(Of Stream)
    ''' <summary>
    ''' Requires Export to have filled m_streams, and throws otherwise. The printer validity check
    ''' runs on the default printer settings before PrinterName is replaced by the fixed name.
    ''' </summary>
    Private Sub Print()
        If (m_streams Is Nothing OrElse m_streams.Count = 0) Then
            Throw New Exception("Error: no stream to print.")
        End If
        Dim printDoc = New PrintDocument()
        If Not printDoc.PrinterSettings.IsValid Then
            Throw New Exception("Error: cannot find the default printer.")
        Else
            ' A new PrintDocument is created on each call, so the handler is attached only once
            ' per job.
            AddHandler printDoc.PrintPage, AddressOf PrintPage
            m_currentPageIndex = 0

            printDoc.PrinterSettings.PrinterName = "Brother HL-2130 series"
            printDoc.Print()
        End If
    End Sub
    ''' <summary>
    ''' Prints the month table without the viewer: Export must run before Print, because Print
    ''' throws when no page streams exist.
    ''' </summary>
    Private Sub Run()
        Dim report As New LocalReport()
        report.ReportPath = ".\Reports\rptVIST.rdlc"
        report.DataSources.Add(New ReportDataSource("DataSet10F", dsRpt.Tables(0)))
        Export(report)
        Print()
    End Sub

    ''' <summary>
    ''' Same as cmdPrint2, but binds dsRpt2, so it prints the year or day table, whichever ListView1
    ''' last showed.
    ''' </summary>
    Private Sub cmdPrint1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint1.Click
        Dim ReportViewer1 As New frmReportView
        ReportViewer1.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptVIST.rdlc"
        ReportViewer1.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)

        ReportViewer1.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then
            Return
        End If
        ReportViewer1.ShowDialog()
    End Sub
End Class
