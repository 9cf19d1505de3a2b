' Builds two vaccination reports on one form: a per-vaccine summary and a per-person list, both
' queried through ClsBusiness.Lc_Business.SELECT_TABLE over the date range in DateTimePicker1 and
' DateTimePicker2. cmdProcess_Click runs ShowData, which counts services grouped by vaccine type
' and passes them to DisplayData; DisplayData fills ListView1 with a total row and builds a string
' table in dsRpt2. cmdShow2_Click runs ShowData2, which adds optional vaccine, residence and age
' filters and passes the rows to DisplayData2; DisplayData2 fills ListView2 and builds dsRpt. Each
' print button stays disabled until its query returns rows, then binds its table to an .rdlc
' report shown in frmReportView.
Imports Microsoft.Reporting.WinForms

Public Class frmRptEpiTypearea
    ''' <summary>
    ''' Query bounds in the yyyyMMdd text form compared against DATE_SERV. ShowData and ShowData2
    ''' each rebuild both values from the pickers before they query.
    ''' </summary>
    Dim tmpDate1 As String = ""
    Dim tmpDate2 As String = ""
    ''' <summary>
    ''' Holds the single summary table built by DisplayData. cmdPrintReport1_Click reads Tables(0),
    ''' so the table must exist before that button is enabled.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Holds the single per-person table built by DisplayData2, which cmdPrintReport2_Click binds
    ''' as Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is late-bound. Both print handlers share this one instance
    ''' and overwrite its Name and Value before each use.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource

    ''' <summary>
    ''' Empties the date labels, disables both print buttons until data exists, lays out the two
    ''' list views and loads the vaccine choices.
    ''' </summary>
    Private Sub frmRptEpiTypearea_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label4.Text = ""
        Label5.Text = ""

        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False

        ' These ten columns line up in order with the summary query's VACCINETYPE, VACCINE_DESC_T
        ' and P1, C1 … P4, C4, which DisplayData adds as subitems in the same order.
        With ListView1
            .Columns.Add("รหัส", 80, HorizontalAlignment.Center) '---1
            .Columns.Add("ราการวัคซีน", 200, HorizontalAlignment.Left) '---2
            .Columns.Add("ในเขต (คน)", 120, HorizontalAlignment.Right) '---10
            .Columns.Add("ในเขต (ครั้ง)", 120, HorizontalAlignment.Right) '---10
            .Columns.Add("นอกเขต (คน)", 120, HorizontalAlignment.Right) '---10
            .Columns.Add("นอกเขต (ครั้ง)", 120, HorizontalAlignment.Right) '---10
            .Columns.Add("ต่างชาติ (คน)", 120, HorizontalAlignment.Right) '---10
            .Columns.Add("ต่างชาติ (ครั้ง)", 120, HorizontalAlignment.Right) '---10
            .Columns.Add("รวม (คน)", 120, HorizontalAlignment.Right) '---10  
            .Columns.Add("รวม (ครั้ง)", 120, HorizontalAlignment.Right) '---10                      
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' These nine columns match the order in which DisplayData2 adds the PID, HN, CID, name,
        ' birth date, age, address, service date and vaccine cells.
        With ListView2
            .Columns.Add("PID", 100, HorizontalAlignment.Center) '---4
            .Columns.Add("HN", 100, HorizontalAlignment.Center) '---4
            .Columns.Add("CID", 120, HorizontalAlignment.Center) '---4
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left) '---5
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center) '---5
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center) '---6
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center) '---6
            .Columns.Add("วันที่ได้รับ", 150, HorizontalAlignment.Center)
            .Columns.Add("วัคซีน", 200, HorizontalAlignment.Left) '---5

        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ShowVaccine()
    End Sub
    ''' <summary>
    ''' Binds cboVaccine to l_vaccinetype, showing "description (code)" and returning VACCINE_CODE
    ''' as SelectedValue, which ShowData2 uses when CheckBox1 is ticked. If the table has no rows,
    ''' the combo is left unbound.
    ''' </summary>
    Private Sub ShowVaccine()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("VACCINE_CODE,CONCAT(VACCINE_DESC_E,' (',VACCINE_CODE,')') AS VACCINE_DESC", "l_vaccinetype", "")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVaccine
                .DataSource = ds.Tables(0)
                .DisplayMember = "VACCINE_DESC"
                .ValueMember = "VACCINE_CODE"
                .SelectedIndex = 0
            End With
        End If
    End Sub
    ''' <summary>
    ''' Besides running the summary, this is the only place Label4 and Label5 get their text.
    ''' DisplayData and DisplayData2 both copy those labels into report headings.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor

        Label4.Text = DateTimePicker1.Value.ToString("d MMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMM yyyy")
        ShowData()

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Runs the per-vaccine summary query and sets the count label and the first print button from
    ''' the result.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        Dim tmpSQL As String = ""
        ' The picker's formatted year is reduced by 543 and the month and day are appended. For
        ' example, if the picker formats as "25660315", the result is "20230315". Both bounds are
        ' inclusive in the WHERE clause below.
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4))
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4))

        ' An age filter by whole calendar months between BIRTH and DATE_SERV: period_diff of birth
        ' 202101 and service 202207 gives 18. The checks run in order, so if more than one box
        ' were ticked, CheckBox2 would win. The Click handlers at the end of the class keep only
        ' one ticked.
        If CheckBox2.Checked = True Then
            tmpSQL = " AND period_diff(date_format(DATE_SERV, '%Y%m'), date_format(BIRTH, '%Y%m')) = 18 "
        ElseIf CheckBox3.Checked = True Then
            tmpSQL = " AND period_diff(date_format(DATE_SERV, '%Y%m'), date_format(BIRTH, '%Y%m')) = 30 "
        ElseIf CheckBox4.Checked = True Then
            tmpSQL = " AND  (period_diff(date_format(DATE_SERV, '%Y%m'), date_format(BIRTH, '%Y%m')) = 18 OR period_diff(date_format(DATE_SERV, '%Y%m'), date_format(BIRTH, '%Y%m')) = 30)"
        End If

        ' Groups per vaccine type. P counts distinct PIDs and C counts distinct SEQ values. Group
        ' 1 is TYPEAREA not '4' with NATION '099', group 2 is TYPEAREA '4' with NATION '099',
        ' group 3 is NATION not '099', and group 4 is every row. A row whose TYPEAREA or NATION is
        ' NULL fails these comparisons, so it is counted only in P4/C4.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("VACCINETYPE,C.VACCINE_DESC_T,COUNT(DISTINCT(CASE WHEN TYPEAREA <> '4' AND NATION = '099' THEN A.PID END)) AS P1,COUNT(DISTINCT(CASE WHEN TYPEAREA <> '4' AND NATION = '099' THEN A.SEQ END)) AS C1,COUNT(DISTINCT(CASE WHEN TYPEAREA = '4'  AND NATION = '099' THEN A.PID END)) AS P2,COUNT(DISTINCT(CASE WHEN TYPEAREA = '4'  AND NATION = '099' THEN A.SEQ END)) AS C2,COUNT(DISTINCT(CASE WHEN NATION <> '099' THEN A.PID END)) AS P3,COUNT(DISTINCT(CASE WHEN NATION <> '099' THEN A.SEQ END)) AS C3,COUNT(DISTINCT(A.PID)) AS P4,COUNT(DISTINCT(A.SEQ)) AS C4", " m_epi A JOIN m_person  B ON(A.PID = B.PID) JOIN l_vaccinetype C ON(A.VACCINETYPE = C.VACCINE_CODE) ", "WHERE (A.STATUS_AF <> '8') AND VACCINEPLACE = A.HOSPCODE  AND (DATE_SERV >= '" & tmpDate1 & "' AND DATE_SERV <= '" & tmpDate2 & "') " & tmpSQL & " GROUP BY VACCINETYPE ")
        ' DisplayData runs only when rows exist. Otherwise the print button is disabled, so the
        ' dsRpt2 table left from an earlier run cannot be printed for a range that returned
        ' nothing.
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
    ''' Walks the summary rows once, both adding list items and filling a parallel report row. It
    ''' then appends a total row to ListView1 only; the report table gets no total row.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim line() As String = Nothing
        Dim Item As ListViewItem
        Dim DataSet_Temp As New DataTable
        Dim FIELD1 As DataColumn
        Dim FIELD2 As DataColumn
        Dim FIELD3 As DataColumn
        Dim FIELD4 As DataColumn
        Dim FIELD5 As DataColumn
        Dim FIELD6 As DataColumn
        Dim FIELD7 As DataColumn
        Dim FIELD8 As DataColumn
        Dim FIELD9 As DataColumn
        Dim FIELD10 As DataColumn
        Dim FIELD11 As DataColumn
        Dim FIELD12 As DataColumn
        Dim FIELD13 As DataColumn
        Dim dRow As DataRow
        Dim dRow2 As DataRow
        Dim sum_P1 As Integer = 0
        Dim sum_C1 As Integer
        Dim sum_P2 As Integer = 0
        Dim sum_C2 As Integer = 0
        Dim sum_P3 As Integer = 0
        Dim sum_C3 As Integer = 0
        Dim sum_P4 As Integer = 0
        Dim sum_C4 As Integer = 0
        Dim runnumber As Integer
        Dim Age As Integer = 0
        Dim nMonth As Integer = 0
        Dim nDay As Integer = 0
        Dim tmpName As String = ""
        DataSet_Temp.Clear()

        ' Every report column is typed as String, so the counts from P1 to C4 are stored as text
        ' in the report table.
        FIELD1 = New DataColumn("FIELD1", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD2 = New DataColumn("FIELD2", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD3 = New DataColumn("FIELD3", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD4 = New DataColumn("FIELD4", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD5 = New DataColumn("FIELD5", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD6 = New DataColumn("FIELD6", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD7 = New DataColumn("FIELD7", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD8 = New DataColumn("FIELD8", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD9 = New DataColumn("FIELD9", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD10 = New DataColumn("FIELD10", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD11 = New DataColumn("FIELD11", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD12 = New DataColumn("FIELD12", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD13 = New DataColumn("FIELD13", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL

        DataSet_Temp.Columns.Add(FIELD1)
        DataSet_Temp.Columns.Add(FIELD2)
        DataSet_Temp.Columns.Add(FIELD3)
        DataSet_Temp.Columns.Add(FIELD4)
        DataSet_Temp.Columns.Add(FIELD5)
        DataSet_Temp.Columns.Add(FIELD6)
        DataSet_Temp.Columns.Add(FIELD7)
        DataSet_Temp.Columns.Add(FIELD8)
        DataSet_Temp.Columns.Add(FIELD9)
        DataSet_Temp.Columns.Add(FIELD10)
        DataSet_Temp.Columns.Add(FIELD11)
        DataSet_Temp.Columns.Add(FIELD12)
        DataSet_Temp.Columns.Add(FIELD13)
        Try
            ListView1.Items.Clear()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dRow = ds.Tables(0).Rows(i)
                ' Clearing on every pass only empties dsRpt2. The new table is attached once,
                ' after the loop finishes.
                dsRpt2.Tables.Clear()
                dRow2 = DataSet_Temp.NewRow ''.new row

                Item = ListView1.Items.Add(dRow("VACCINETYPE"))
                Item.SubItems.Add(dRow("VACCINE_DESC_T"))
                Item.SubItems.Add(CInt(dRow("P1")).ToString("#,##0"))
                Item.SubItems.Add(CInt(dRow("C1")).ToString("#,##0"))
                Item.SubItems.Add(CInt(dRow("P2")).ToString("#,##0"))
                Item.SubItems.Add(CInt(dRow("C2")).ToString("#,##0"))
                Item.SubItems.Add(CInt(dRow("P3")).ToString("#,##0"))
                Item.SubItems.Add(CInt(dRow("C3")).ToString("#,##0"))
                Item.SubItems.Add(CInt(dRow("P4")).ToString("#,##0"))
                Item.SubItems.Add(CInt(dRow("C4")).ToString("#,##0"))

                ' Shades even-indexed rows (0, 2, 4 …). The total row added after the loop gets no
                ' shading.
                If Item.Index Mod 2 = 0 Then
                    Item.BackColor = Color.MintCream
                End If

                ' Totals add up the per-vaccine distinct counts. One PID served with two vaccine
                ' types has P4 = 1 on each row, so the total shows 2 and can exceed the number of
                ' distinct people.
                sum_P1 += CInt(dRow("P1"))
                sum_C1 += CInt(dRow("C1"))
                sum_P2 += CInt(dRow("P2"))
                sum_C2 += CInt(dRow("C2"))
                sum_P3 += CInt(dRow("P3"))
                sum_C3 += CInt(dRow("C3"))
                sum_P4 += CInt(dRow("P4"))
                sum_C4 += CInt(dRow("C4"))

                ' The title, unit name and date range are repeated on every row so the report can
                ' read its heading from any data row. The range text comes from Label4 and Label5,
                ' set just before in cmdProcess_Click.
                dRow2("FIELD1") = "รายงานแสดงการให้บริการฉีดวัคซีนจำแนกตามประเภทประชากร"
                dRow2("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                dRow2("FIELD3") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                dRow2("FIELD4") = dRow("VACCINETYPE")
                dRow2("FIELD5") = dRow("VACCINE_DESC_T")
                dRow2("FIELD6") = dRow("P1")
                dRow2("FIELD7") = dRow("C1")
                dRow2("FIELD8") = dRow("P2")
                dRow2("FIELD9") = dRow("C2")
                dRow2("FIELD10") = dRow("P3")
                dRow2("FIELD11") = dRow("C3")
                dRow2("FIELD12") = dRow("P4")
                dRow2("FIELD13") = dRow("C4")
                DataSet_Temp.Rows.Add(dRow2)
            Next
            ' A DataTable can belong to only one DataSet. DataSet_Temp is created fresh on each
            ' call, so adding it here does not conflict with earlier runs.
            dsRpt2.Tables.Add(DataSet_Temp)


            ' The total row has an empty first cell and sits last, after all per-vaccine rows.
            Item = ListView1.Items.Add("")
            Item.SubItems.Add("รวม")
            Item.SubItems.Add(sum_P1.ToString("#,##0"))
            Item.SubItems.Add(sum_C1.ToString("#,##0"))
            Item.SubItems.Add(sum_P2.ToString("#,##0"))
            Item.SubItems.Add(sum_C2.ToString("#,##0"))
            Item.SubItems.Add(sum_P3.ToString("#,##0"))
            Item.SubItems.Add(sum_C3.ToString("#,##0"))
            Item.SubItems.Add(sum_P4.ToString("#,##0"))
            Item.SubItems.Add(sum_C4.ToString("#,##0"))

        Catch ex As Exception
            ' Any conversion or data error stops the loop and is shown in a message box. Rows
            ' already added stay in ListView1.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
        Cursor.Current = Cursors.WaitCursor
        ShowData2()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Builds the per-person query from the date range plus the optional vaccine, residence and age
    ''' filters, then fills ListView2 through DisplayData2.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4))
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4))

        Dim ds As DataSet
        Dim dsNews As DataSet
        Dim tmpSQL As String = ""
        Dim DatePrint As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim AgeMonth As String = ""

        Dim tmpType As String = ""
        Dim tmpArea As String = ""

        ' With CheckBox1 ticked, the list is limited to the vaccine code held in
        ' cboVaccine.SelectedValue.
        If CheckBox1.Checked = True Then
            tmpType = " AND VACCINETYPE = '" & cboVaccine.SelectedValue & "'"
        End If
        ' The residence options reuse the summary's groups: optShow2 matches P1/C1, optShow3
        ' matches P2/C2 and optShow4 matches P3/C3. optShow1 adds no condition.
        If optShow1.Checked = True Then
            tmpArea = " "
        ElseIf optShow2.Checked = True Then
            tmpArea = " AND TYPEAREA <>  '4'  AND NATION = '099' "
        ElseIf optShow3.Checked = True Then
            tmpArea = "AND TYPEAREA =  '4'  AND NATION = '099' "
        ElseIf optShow4.Checked = True Then
            tmpArea = "AND NATION <> '099' "
        End If

        ' Same month-difference age filter as in ShowData, so both reports agree when the same box
        ' is ticked.
        If CheckBox2.Checked = True Then
            tmpSQL = " AND period_diff(date_format(DATE_SERV, '%Y%m'), date_format(BIRTH, '%Y%m')) = 18 "
        ElseIf CheckBox3.Checked = True Then
            tmpSQL = " AND period_diff(date_format(DATE_SERV, '%Y%m'), date_format(BIRTH, '%Y%m')) = 30 "
        ElseIf CheckBox4.Checked = True Then
            tmpSQL = " AND  (period_diff(date_format(DATE_SERV, '%Y%m'), date_format(BIRTH, '%Y%m')) = 18 OR period_diff(date_format(DATE_SERV, '%Y%m'), date_format(BIRTH, '%Y%m')) = 30)"
        End If

        ' Grouping by PID and VACCINETYPE gives one row per person per vaccine. If a person got
        ' the same vaccine several times in the range, only one row appears, and DATE_SERV comes
        ' from one of those services. Rows are sorted by NAME, then LNAME.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,HN,A.CID,PRENAME,NAME,LNAME,BIRTH,IFNULL(DATE_SERV,'') AS DATE_SERV,VACCINETYPE,VACCINE_DESC_T", "m_person A JOIN m_epi B ON(A.PID = B.PID) JOIN l_vaccinetype C ON(B.VACCINETYPE = C.VACCINE_CODE) ", "WHERE (A.STATUS_AF <> '8') AND VACCINEPLACE = A.HOSPCODE  AND (DATE_SERV >= '" & tmpDate1 & "' AND DATE_SERV <= '" & tmpDate2 & "') " & tmpArea & tmpType & tmpSQL & "  GROUP BY A.PID,VACCINETYPE ORDER BY NAME,LNAME ")
        ' As in ShowData, the second print button is enabled only when rows came back, which
        ' guarantees dsRpt has a table to bind.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            Label1.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label1.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Turns each person row into list cells and a report row. Per-row lookups fetch the prename,
    ''' address and unit name, so the cost grows with the row count.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim line() As String = Nothing
        Dim Item As ListViewItem
        Dim DataSet_Temp As New DataTable
        Dim FIELD1 As DataColumn
        Dim FIELD2 As DataColumn
        Dim FIELD3 As DataColumn
        Dim FIELD4 As DataColumn
        Dim FIELD5 As DataColumn
        Dim FIELD6 As DataColumn
        Dim FIELD7 As DataColumn
        Dim FIELD8 As DataColumn
        Dim FIELD9 As DataColumn
        Dim FIELD10 As DataColumn
        Dim FIELD11 As DataColumn
        Dim FIELD12 As DataColumn
        Dim FIELD13 As DataColumn
        Dim FIELD14 As DataColumn
        Dim FIELD15 As DataColumn
        Dim FIELD16 As DataColumn
        Dim FIELD17 As DataColumn
        Dim FIELD18 As DataColumn
        Dim FIELD19 As DataColumn
        Dim FIELD20 As DataColumn
        Dim dRow As DataRow
        Dim dRow2 As DataRow
        Dim n As Integer
        Dim tmpName As String = ""

        DataSet_Temp.Clear()

        FIELD1 = New DataColumn("FIELD1", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD2 = New DataColumn("FIELD2", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD3 = New DataColumn("FIELD3", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD4 = New DataColumn("FIELD4", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD5 = New DataColumn("FIELD5", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD6 = New DataColumn("FIELD6", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD7 = New DataColumn("FIELD7", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD8 = New DataColumn("FIELD8", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD9 = New DataColumn("FIELD9", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD10 = New DataColumn("FIELD10", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD11 = New DataColumn("FIELD11", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD12 = New DataColumn("FIELD12", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD13 = New DataColumn("FIELD13", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD14 = New DataColumn("FIELD14", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD15 = New DataColumn("FIELD15", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD16 = New DataColumn("FIELD16", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD17 = New DataColumn("FIELD17", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD18 = New DataColumn("FIELD18", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD19 = New DataColumn("FIELD19", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL
        FIELD20 = New DataColumn("FIELD20", Type.GetType("System.String")) '--พิมพ์ชื่อคอลัมน์ TABLE_DEFINITL

        DataSet_Temp.Columns.Add(FIELD1)
        DataSet_Temp.Columns.Add(FIELD2)
        DataSet_Temp.Columns.Add(FIELD3)
        DataSet_Temp.Columns.Add(FIELD4)
        DataSet_Temp.Columns.Add(FIELD5)
        DataSet_Temp.Columns.Add(FIELD6)
        DataSet_Temp.Columns.Add(FIELD7)
        DataSet_Temp.Columns.Add(FIELD8)
        DataSet_Temp.Columns.Add(FIELD9)
        DataSet_Temp.Columns.Add(FIELD10)
        DataSet_Temp.Columns.Add(FIELD11)
        DataSet_Temp.Columns.Add(FIELD12)
        DataSet_Temp.Columns.Add(FIELD13)
        DataSet_Temp.Columns.Add(FIELD14)
        DataSet_Temp.Columns.Add(FIELD15)
        DataSet_Temp.Columns.Add(FIELD16)
        DataSet_Temp.Columns.Add(FIELD17)
        DataSet_Temp.Columns.Add(FIELD18)
        DataSet_Temp.Columns.Add(FIELD19)
        DataSet_Temp.Columns.Add(FIELD20)
        Dim xAge As String = ""
        Dim xPID As String = ""
        Dim xAddress As String = ""
        Dim xCID As String = ""
        Dim xName As String = ""
        Dim xNo As String = ""
        Dim xDate_Serve As String = ""
        Dim xDate_Birth As String = ""
        Dim xNameserve As String = ""

        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate() ''สั่งไม่ให้ Refresh เรื่อยๆ
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dRow = ds.Tables(0).Rows(i)
                ' Only empties dsRpt on each pass. The finished table is attached after the loop.
                dsRpt.Tables.Clear()
                dRow2 = DataSet_Temp.NewRow ''.new row

                If Not IsDBNull(dRow("PID")) Then
                    Item = ListView2.Items.Add(dRow("PID"))
                Else
                    Item = ListView2.Items.Add("")
                End If

                If Not IsDBNull(dRow("HN")) Then
                    Item.SubItems.Add(dRow("HN"))
                Else
                    Item.SubItems.Add("-")
                End If

                ' CID is passed through Decode twice, once for the cell and once for the report.
                ' If Decode throws, the cell shows an error text and the report gets an empty CID.
                If Not IsDBNull(dRow("CID")) Then
                    Try
                        Item.SubItems.Add(Decode(dRow("CID")))
                        xCID = Decode(dRow("CID"))
                    Catch ex As Exception
                        Item.SubItems.Add("ข้อมูลผิดพลาด")
                        xCID = ""
                    End Try
                Else
                    Item.SubItems.Add("-")
                End If
                ' The prename code is turned into text through
                ' ClsBusiness.Lc_Business.SELECT_NAME_PRENAME, and that text is prefixed directly
                ' to the decoded first name.
                If Not IsDBNull(dRow("PRENAME")) Then
                    tmpName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dRow("PRENAME"))
                End If

                Try
                    Item.SubItems.Add(tmpName & Decode(dRow("NAME")) & " " & Decode(dRow("LNAME")))
                    xName = tmpName & Decode(dRow("NAME")) & " " & Decode(dRow("LNAME"))
                Catch ex As Exception
                    Item.SubItems.Add("ข้อมูลผิดพลาด")
                    xName = ""
                End Try

                ' A NULL BIRTH leaves both the birth-date cell and the age cell blank, so the
                ' subitem count still matches the nine columns.
                If IsDBNull(dRow("BIRTH")) Then
                    Item.SubItems.Add("")
                    Item.SubItems.Add("")
                    xDate_Birth = ""
                Else
                    '=============นำและคำนณวน อาย ุของประชาชน เพื่อส่งออก
                    Dim tmpdate As String = (dRow("BIRTH").ToString.Substring(0, 4)) + 543 & (dRow("BIRTH").ToString.Substring(4, 4))

                    ' The stored birth year gets 543 added, the reverse of the shift in ShowData,
                    ' before ParseExact reads it with the current culture. For example, "20210115"
                    ' becomes "25640115". This assumes BIRTH converts to an eight-character
                    ' yyyyMMdd string.
                    Dim Date1 As Date = DateTime.ParseExact(tmpdate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    ' Birth date and age are filled only when CheckDate returns True. Otherwise
                    ' two blank cells are added and xDate_Birth keeps its earlier value.
                    If CheckDate(Date1.ToString("dd/MM/yyyy")) = True Then
                        Dim Brith1 As DateTime = Date.ParseExact(tmpdate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim Age1 As Integer = 0
                        Dim Month1 As Integer = 0
                        Dim Day1 As Integer = 0
                        Dim AgeMonth1 As String = Nothing
                        ' Age comes from the elapsed ticks turned into a DateTime counted from
                        ' year 1, with 1 taken off each part. A birth 400 days ago gives
                        ' 0002-02-05, shown as 1 year 1 month 4 days. A birth date not in the past
                        ' gets a Thai error text instead.
                        If Brith1 < DateTime.Now Then
                            Dim Age As TimeSpan = DateTime.Now - Brith1
                            Dim startdate As DateTime = New DateTime(Age.Ticks)
                            Age1 = startdate.Year - 1
                            Month1 = startdate.Month - 1
                            Day1 = startdate.Day - 1
                            AgeMonth1 = Age1.ToString & " ปี " & Month1.ToString & " เดือน " & Day1.ToString & " วัน "
                            xAge = Age1.ToString

                        Else
                            AgeMonth1 = "วันเดือนปีเกิดไม่ถูกต้อง"
                            xAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        Item.SubItems.Add(Date.ParseExact(tmpdate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        xDate_Birth = (Date.ParseExact(tmpdate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        Item.SubItems.Add(AgeMonth1)
                    Else
                        Item.SubItems.Add("")
                        Item.SubItems.Add("")
                    End If
                End If

                ' The address is fetched per person by PID and goes into both the list and the
                ' report row.
                xAddress = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dRow("PID"))
                Item.SubItems.Add(xAddress)

                ' DATE_SERV gets the same +543 year shift as BIRTH and is shown with a two-digit
                ' year ("d MMM yy"). Unlike BIRTH, it has no NULL check.
                Dim xDate_Serve2 = Date.ParseExact((dRow("DATE_SERV").ToString.Substring(0, 4)) + 543 & (dRow("DATE_SERV").ToString.Substring(4, 4)), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                Item.SubItems.Add(xDate_Serve2)
                xDate_Serve = xDate_Serve2

                If Not IsDBNull(dRow("VACCINETYPE")) Then
                    Item.SubItems.Add(dRow("VACCINETYPE") & " : " & dRow("VACCINE_DESC_T"))
                Else
                    Item.SubItems.Add("-")
                End If

                ' Same even-row shading as in DisplayData.
                If Item.Index Mod 2 = 0 Then
                    Item.BackColor = Color.MintCream
                End If

                '---20---
                dRow2("FIELD1") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine & "แสดงข้อมูลประมวลผล ตั้งแต่วันที่ " & Label4.Text & " ถึงวันที่  " & Label5.Text
                dRow2("FIELD2") = xDate_Birth
                ' The report title follows the residence option chosen in ShowData2, so the title
                ' always matches the filter that produced the rows.
                If optShow1.Checked = True Then
                    dRow2("FIELD3") = "รายชื่อและข้อมูลการได้รับวัคซีนจำแนกตามประเภทการอยู่อาศัย"
                ElseIf optShow2.Checked = True Then
                    dRow2("FIELD3") = "รายชื่อและข้อมูลการได้รับวัคซีนประชากรในเขตพื้นที่รับผิดชอบ"
                ElseIf optShow3.Checked = True Then
                    dRow2("FIELD3") = "รายชื่อและข้อมูลการได้รับวัคซีนประชากรนอกเขตพื้นที่รับผิดชอบ"
                ElseIf optShow4.Checked = True Then
                    dRow2("FIELD3") = "รายชื่อและข้อมูลการได้รับวัคซีนประชากรต่างชาติ"
                End If
                dRow2("FIELD4") = xName
                dRow2("FIELD5") = xCID
                dRow2("FIELD6") = dRow("PID")
                dRow2("FIELD7") = xAge
                dRow2("FIELD8") = xAddress
                dRow2("FIELD9") = xDate_Serve
                dRow2("FIELD10") = dRow("VACCINETYPE") & " : " & dRow("VACCINE_DESC_T")
                DataSet_Temp.Rows.Add(dRow2)
            Next
            ' EndUpdate pairs with the BeginUpdate above and is reached only when the loop ends
            ' without error.
            ListView2.EndUpdate()
            dsRpt.Tables.Add(DataSet_Temp)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Loads rptEPITypeName.rdlc from the Reports folder under the startup path and binds the
    ''' per-person table built by DisplayData2.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim objfrmReportView = New frmReportView ''----กำหนด 
        Dim RateId As New ReportParameter("RateId")
        objfrmReportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptEPITypeName.rdlc"
        objfrmReportView.ReportViewer1.LocalReport.DataSources.Clear()

        ' The name must match the dataset name defined inside the .rdlc, or the local report
        ' cannot find its data. Both reports use DataSet20F with the same FIELDn column names.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)

        objfrmReportView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the viewer is set up but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            objfrmReportView.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Loads rptEPITypeAmount.rdlc and binds the summary table in dsRpt2, which DisplayData has
    ''' filled by the time this button is enabled.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim objfrmReportView = New frmReportView ''----กำหนด 
        Dim RateId As New ReportParameter("RateId")
        objfrmReportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptEPITypeAmount.rdlc"
        objfrmReportView.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt2.Tables(0)

        objfrmReportView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
        Else
            objfrmReportView.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' These three Click handlers untick the other two age boxes when one is ticked, so at most one
    ''' month filter applies. All three may still be left unticked, which means no age filter.
    ''' </summary>
    Private Sub CheckBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.Click
        If CheckBox2.Checked = True Then
            CheckBox3.Checked = False
            CheckBox4.Checked = False
        End If
    End Sub
    Private Sub CheckBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.Click
        If CheckBox3.Checked = True Then
            CheckBox2.Checked = False
            CheckBox4.Checked = False
        End If
    End Sub
    Private Sub CheckBox4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.Click
        If CheckBox4.Checked = True Then
            CheckBox3.Checked = False
            CheckBox2.Checked = False
        End If
    End Sub
End Class
