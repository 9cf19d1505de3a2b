' Builds a dental-examination report for school pupils as two grids: a summary of counts per
' school or per class, and a list of individual visits. Each grid is copied into a DataTable that
' an RDLC report prints. With RadioButton1 checked, the figures cover all schools grouped by
' school; otherwise they are limited to the school chosen in cboSchool and grouped by class, and
' cboSchool_SelectionChangeCommitted fills cboClass for an optional class filter. cmdProcess runs
' ShowData then DisplayData, and cmdShow2 runs ShowDataName then DisplayData2, both querying
' through ClsBusiness.Lc_Business.SELECT_TABLE. The display methods leave their tables in dsRpt
' and dsRpt2 for the two print handlers, so each print button is enabled only after its query has
' returned rows.
Imports MySql.Data.MySqlClient
Imports Microsoft.Reporting.WinForms
Imports System.Globalization
Public Class frmRptDental002
    Dim tmpGroup As String = ""
    Dim tmpGroup2 As String = ""
    Dim tmpGroup3 As String = ""
    ''' <summary>
    ''' Holds the single summary table built by DisplayData; cmdPrintReport1_Click reads Tables(0),
    ''' so the table must exist before printing, which the disabled print button ensures until
    ''' ShowData finds rows.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the single detail table built by DisplayData2; cmdPrintReport2_Click reads Tables(0)
    ''' from it in the same way.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared without a type, so its members are bound at run time; both print handlers reuse
    ''' this one object, renaming it and pointing it at their own table each time.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource
    ''' <summary>
    ''' Prepares the form: both print buttons start disabled, both grids get their columns, and the
    ''' school list is loaded before the user can run a query.
    ''' </summary>
    Private Sub frmRptDental002_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False

        Label4.Text = ""
        Label5.Text = ""

        ' These summary headers are only a first layout, because ShowData clears and rebuilds the
        ' columns on every run to switch the first header between school and class.
        With ListView1
            .Columns.Add("สถานศึกษา", 150, HorizontalAlignment.Center)
            .Columns.Add("จำนวน (คน)", 100, HorizontalAlignment.Right)
            .Columns.Add("จำนวน (ครั้ง)", 100, HorizontalAlignment.Right)
            .Columns.Add("ฟันน้ำนมผุ (คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("ฟันน้ำนมผุ (ซี่)", 120, HorizontalAlignment.Right)
            .Columns.Add("ฟันแท้ผุ (คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("ฟันแท้ผุ (ซี่)", 120, HorizontalAlignment.Right)
            .Columns.Add("ต้องทา/เคือบฟลูออไรด์(คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("ต้องขูดหินน้ำลาย (คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("ต้องเคลือบหลุมร่องฟัน (คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("ฟันแท้ต้องอุด (คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("ฟันน้ำนมต้องอุด (คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("ฟันแท้ต้องถอน/รักษารากฟัน (คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("ฟันน้ำนมต้องถอน/รักษารากฟัน (คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("ต้องใส่ฟันเทียม (คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("ฟันแท้สบ (คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("ฟันแท้/ฟันเทียมสบ (คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("ฟันเทียม/ฟันเทียมสบ (คน)", 120, HorizontalAlignment.Right)
            .Columns.Add("มีภาวะทันตปริทันต์ (คน)", 120, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' The detail grid has 31 columns, matching the number of subitems DisplayData2 adds per
        ' row; adding or removing a subitem there without changing this list shifts every later
        ' column.
        With ListView2
            ' Width 0 hides the row key while keeping it as the item text, so each item still
            ' carries the dental row's ROWID.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 80, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            ' Also zero width: the raw DATE_SERV value is kept beside the formatted date shown in
            ' the next column.
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 150, HorizontalAlignment.Center)
            .Columns.Add("ประเภท", 80, HorizontalAlignment.Center)
            .Columns.Add("ฟันแท้ที่มี", 80, HorizontalAlignment.Center)
            .Columns.Add("ฟันแท้ที่ผุ", 80, HorizontalAlignment.Center)
            .Columns.Add("ฟันแท้ที่อุด", 80, HorizontalAlignment.Center)
            .Columns.Add("ฟันแท้ที่ถอน/หลุด", 80, HorizontalAlignment.Center)
            .Columns.Add("ฟันน้ำนมที่มี", 80, HorizontalAlignment.Center)
            .Columns.Add("ฟันน้ำนมที่ผุ", 80, HorizontalAlignment.Center)
            .Columns.Add("ฟันน้ำนมที่อุด", 80, HorizontalAlignment.Center)
            .Columns.Add("ฟันน้ำนมที่ถอน/หลุด", 80, HorizontalAlignment.Center)
            .Columns.Add("ฟลูออไรด์", 80, HorizontalAlignment.Center)
            .Columns.Add("ขูดหินน้ำลาย", 80, HorizontalAlignment.Center)
            .Columns.Add("เคลือบหลุมร่องฟัน", 120, HorizontalAlignment.Center)
            .Columns.Add("ฟันแท้ที่ต้องอุด", 80, HorizontalAlignment.Center)
            .Columns.Add("ฟันน้ำนมที่ต้องอุด", 80, HorizontalAlignment.Center)
            .Columns.Add("ฟันแท้ที่ต้องถอน", 80, HorizontalAlignment.Center)
            .Columns.Add("ฟันน้ำนมที่ต้องถอน", 80, HorizontalAlignment.Center)
            .Columns.Add("ฟันเทียม", 80, HorizontalAlignment.Center)
            .Columns.Add("คู่สบฟันแท้-ฟันแท้", 120, HorizontalAlignment.Center)
            .Columns.Add("คู่สบฟันแท้-ฟันเทียม", 120, HorizontalAlignment.Center)
            .Columns.Add("คู่สบฟันเทียม-ฟันเทียม", 120, HorizontalAlignment.Center)
            .Columns.Add("สภาวะปริทันต์", 120, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        Dim ds As DataSet
        ' Each school appears once because of the GROUP BY on HID and SCHOOL_TYPE; its value is
        ' SCHOOL_TYPE followed by HID, the same concatenation the later queries compare against.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.SCHOOL_TYPE,A.HID) SCHOOL,SCHOOL_NAME", " n_school A LEFT JOIN n_school_class B ON(A.HID = B.HID AND A.SCHOOL_TYPE = B.SCHOOL_TYPE)", " GROUP BY A.HID,A.SCHOOL_TYPE ")
        ' With no schools the combo stays unbound, SelectedValue is Nothing, and SqlText turns
        ' that into an empty string in the class-mode queries.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboSchool
                .DataSource = ds.Tables(0)
                .DisplayMember = "SCHOOL_NAME"
                .ValueMember = "SCHOOL"
                .SelectedIndex = 0
            End With
        End If


        ' Index 0 adds no extra condition in ShowDataName, so the detail list starts with every
        ' visit in the date range.
        cboDental2.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Runs the summary query under a wait cursor and invalidates any detail list left from an
    ''' earlier run.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor


        ' The detail list and its print button are cleared so a stale detail report cannot be
        ' printed against a new summary.
        ListView2.Items.Clear()
        cmdPrintReport2.Enabled = False
        Call ShowData()
        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default


    End Sub
    ''' <summary>
    ''' Rebuilds the summary grid's columns, picks one of two aggregate queries by mode, and hands
    ''' the result to DisplayData; otherwise it clears the grid and disables printing.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        ' The columns are rebuilt rather than reused so that the first header matches the grouping
        ' chosen by RadioButton1.
        With ListView1.Columns
            .Clear()
            If RadioButton1.Checked = True Then
                .Add("สถานศึกษา", 150, HorizontalAlignment.Center)
            Else
                .Add("ชั้นเรียน", 150, HorizontalAlignment.Center)
            End If

            .Add("จำนวน (คน)", 100, HorizontalAlignment.Right)
            .Add("จำนวน (ครั้ง)", 100, HorizontalAlignment.Right)
            .Add("ฟันน้ำนมผุ (คน)", 120, HorizontalAlignment.Right)
            .Add("ฟันน้ำนมผุ (ซี่)", 120, HorizontalAlignment.Right)
            .Add("ฟันแท้ผุ (คน)", 120, HorizontalAlignment.Right)
            .Add("ฟันแท้ผุ (ซี่)", 120, HorizontalAlignment.Right)
            .Add("ต้องทา/เคือบฟลูออไรด์(คน)", 120, HorizontalAlignment.Right)
            .Add("ต้องขูดหินน้ำลาย (คน)", 120, HorizontalAlignment.Right)
            .Add("ต้องเคลือบหลุมร่องฟัน (คน)", 120, HorizontalAlignment.Right)
            .Add("ฟันแท้ต้องอุด (คน)", 120, HorizontalAlignment.Right)
            .Add("ฟันน้ำนมต้องอุด (คน)", 120, HorizontalAlignment.Right)
            .Add("ฟันแท้ต้องถอน/รักษารากฟัน (คน)", 120, HorizontalAlignment.Right)
            .Add("ฟันน้ำนมต้องถอน/รักษารากฟัน (คน)", 120, HorizontalAlignment.Right)
            .Add("ต้องใส่ฟันเทียม (คน)", 120, HorizontalAlignment.Right)
            .Add("ฟันแท้สบ (คน)", 120, HorizontalAlignment.Right)
            .Add("ฟันแท้/ฟันเทียมสบ (คน)", 120, HorizontalAlignment.Right)
            .Add("ฟันเทียม/ฟันเทียมสบ (คน)", 120, HorizontalAlignment.Right)
            .Add("มีภาวะทันตปริทันต์ (คน)", 120, HorizontalAlignment.Right)
        End With




        ' Both date bounds are built by taking the picker's yyyyMMdd text, subtracting 543 from
        ' the first four digits and appending the month and day. For example, a culture-formatted
        ' "25670315" becomes 2567 − 543 = 2024 followed by "0315", giving 20240315, which is
        ' placed unquoted in the WHERE clause and compared with A.DATE_SERV.
        If RadioButton1.Checked = True Then
            ' School mode groups by D.HID and D.SCHOOL_TYPE. Each COUNT(DISTINCT CASE … THEN A.PID
            ' END) counts pupils with at least one matching visit, because non-matching visits
            ' yield NULL and are not counted, while the SUMs add tooth counts over all visits. For
            ' example, a pupil with two visits having DCARIES 2 and 3 adds 1 to DCARIES_COUNT and
            ' 5 to DCARIES_SUM.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("SCHOOL_NAME AS DENTTYPE_DESC,COUNT(DISTINCT(A.PID)) AS P_COUNT,COUNT(DISTINCT(A.SEQ)) AS C_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(DCARIES,0) > 0 THEN A.PID END)) AS DCARIES_COUNT,SUM(IFNULL(DCARIES,0)) AS DCARIES_SUM,COUNT(DISTINCT(CASE WHEN IFNULL(PCARIES,0) > 0 THEN A.PID END)) AS PCARIES_COUNT,SUM(IFNULL(PCARIES,0)) AS PCARIES_SUM,COUNT(DISTINCT(CASE WHEN IFNULL(NEED_FLUORIDE,'') = '1' THEN A.PID END)) AS FLUORIDE_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(NEED_SCALING,'') = '1' THEN A.PID END)) AS SCALING_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(NEED_SEALANT,0) > 0 THEN A.PID END)) AS NEED_SEALANT_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(NEED_PFILLING,0) > 0 THEN A.PID END)) AS NEED_PFILLING_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(NEED_DFILLING,0) > 0 THEN A.PID END)) AS NEED_DFILLING_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(NEED_PEXTRACT,0) > 0 THEN A.PID END)) AS NEED_PEXTRACT_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(NEED_DEXTRACT,0) > 0 THEN A.PID END)) AS NEED_DEXTRACT_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(NPROSTHESIS,'') IN ('1','2','3') THEN A.PID END)) AS NPROSTHESIS_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(PERMANENT_PERMA,0) > 0 THEN A.PID END)) AS PERMANENT_PERMA_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(PERMANENT_PROST,0) > 0 THEN A.PID END)) AS PERMANENT_PROST_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(PROSTHESIS_PROST,0) > 0 THEN A.PID END)) AS PROSTHESIS_PROST_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(GUM,'') LIKE '%1%' THEN A.PID END)) AS GUm_COUNT" _
                , "m_dental A JOIN n_school_class C ON(A.PID = C.PID) JOIN n_school D ON(C.HID = D.HID ANd C.SCHOOL_TYPE = D.SCHOOL_TYPE) " _
                         , " WHERE (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND A.STATUS_AF = '1' GROUP BY D.HID,D.SCHOOL_TYPE ORDER BY D.HID,D.SCHOOL_TYPE ")
        Else
            ' Class mode applies the same aggregates but joins through n_school_type and
            ' l_schooltype_class to get CLASS_DESC. It restricts rows to the school whose
            ' SCHOOL_TYPE and HID concatenation equals cboSchool's value, and it also requires
            ' C.STATUS_AF = '1'.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("F.CLASS_DESC AS DENTTYPE_DESC,COUNT(DISTINCT(A.PID)) AS P_COUNT,COUNT(DISTINCT(A.SEQ)) AS C_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(DCARIES,0) > 0 THEN A.PID END)) AS DCARIES_COUNT,SUM(IFNULL(DCARIES,0)) AS DCARIES_SUM,COUNT(DISTINCT(CASE WHEN IFNULL(PCARIES,0) > 0 THEN A.PID END)) AS PCARIES_COUNT,SUM(IFNULL(PCARIES,0)) AS PCARIES_SUM,COUNT(DISTINCT(CASE WHEN IFNULL(NEED_FLUORIDE,'') = '1' THEN A.PID END)) AS FLUORIDE_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(NEED_SCALING,'') = '1' THEN A.PID END)) AS SCALING_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(NEED_SEALANT,0) > 0 THEN A.PID END)) AS NEED_SEALANT_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(NEED_PFILLING,0) > 0 THEN A.PID END)) AS NEED_PFILLING_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(NEED_DFILLING,0) > 0 THEN A.PID END)) AS NEED_DFILLING_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(NEED_PEXTRACT,0) > 0 THEN A.PID END)) AS NEED_PEXTRACT_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(NEED_DEXTRACT,0) > 0 THEN A.PID END)) AS NEED_DEXTRACT_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(NPROSTHESIS,'') IN ('1','2','3') THEN A.PID END)) AS NPROSTHESIS_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(PERMANENT_PERMA,0) > 0 THEN A.PID END)) AS PERMANENT_PERMA_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(PERMANENT_PROST,0) > 0 THEN A.PID END)) AS PERMANENT_PROST_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(PROSTHESIS_PROST,0) > 0 THEN A.PID END)) AS PROSTHESIS_PROST_COUNT,COUNT(DISTINCT(CASE WHEN IFNULL(GUM,'') LIKE '%1%' THEN A.PID END)) AS GUm_COUNT" _
                  , "m_dental A LEFT JOIN n_school_class C ON(A.PID = C.PID) JOIN n_school D ON(C.HID = D.HID ANd C.SCHOOL_TYPE = D.SCHOOL_TYPE) JOIN n_school_type E ON(C.HID = E.HID ANd C.SCHOOL_TYPE = E.SCHOOL_TYPE AND C.CLASS = E.CLASS) JOIN l_schooltype_class F ON(D.SCHOOL_TYPE = F.SCHOOLTYPE_CODE AND E.CLASS = F.CLASS_CODE) " _
                         , " WHERE (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND (A.STATUS_AF = '1' AND C.STATUS_AF = '1') AND CONCAT(D.SCHOOL_TYPE,D.HID) = '" & SqlText(cboSchool.SelectedValue) & "' GROUP BY C.SCHOOL_TYPE,C.HID,C.CLASS ORDER BY E.CLASS  ")
        End If


        ' Only a non-empty result reaches DisplayData; with no rows, dsRpt keeps whatever table it
        ' had, but the print button is disabled.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)

            ' The count shown is the number of groups (schools or classes), not the number of
            ' pupils.
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport1.Enabled = False
        End If


    End Sub
    ''' <summary>
    ''' Copies each aggregate row into ListView1 and into a 21-column string table for the report,
    ''' keeps running totals, appends a total row, and finally stores the table in dsRpt.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim Str() As String = Nothing
        Dim dt As DataTable
        Dim dr As DataRow
        Dim i As Integer

        Dim SchoolName As String = ""
        Dim School As String = ""
        Dim DENTTYPE_DESC As String = ""
        Dim P_COUNT As String = ""

        Dim dCaries As String = ""

        Dim tCaries As String = ""  'ฟันแท้ผุ (ซี่)
        Dim Fluoride As String = ""  'ทาเคลือบ ฟลูออไรด์ ( ราย )
        Dim ToHall As String = ""
        Dim xGroup As String = ""
        Dim p_count_T As Integer = 0
        Dim c_count_T As Integer = 0
        Dim DCARIES_COUNT_T As Integer = 0
        Dim PCARIES_COUNT_T As Integer = 0
        Dim FLUORIDE_COUNT_T As Integer = 0
        Dim SCALING_COUNT_T As Integer = 0
        Dim NEED_SEALANT_COUNT_T As Integer = 0
        Dim NEED_PFILLING_COUNT_T As Integer = 0
        Dim NEED_DFILLING_COUNT_T As Integer = 0
        Dim NEED_PEXTRACT_COUNT_T As Integer = 0
        Dim NEED_DEXTRACT_COUNT_T As Integer = 0
        Dim NPROSTHESIS_COUNT_T As Integer = 0
        Dim PERMANENT_PERMA_COUNT_T As Integer = 0
        Dim PERMANENT_PROST_COUNT_T As Integer = 0
        Dim PROSTHESIS_PROST_COUNT_T As Integer = 0
        Dim GUm_COUNT_T As Integer = 0
        Dim DCARIES_SUM_T As Integer = 0
        Dim PCARIES_SUM_T As Integer = 0


        ' FIELD1 and FIELD2 repeat the same header text on every row; FIELD3 to FIELD19 follow the
        ' query's group label and counts in order, and FIELD20 and FIELD21 hold the two caries
        ' sums.
        dt = New DataTable
        dt.Clear()
        Dim dtcolumn1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim dtcolumn2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim dtcolumn3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim dtcolumn4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim dtcolumn5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim dtcolumn6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim dtcolumn7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim dtcolumn8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim dtcolumn9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim dtcolumn10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim dtcolumn11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim dtcolumn12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim dtcolumn13 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim dtcolumn14 As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim dtcolumn15 As New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim dtcolumn16 As New DataColumn("FIELD16", Type.GetType("System.String"))
        Dim dtcolumn17 As New DataColumn("FIELD17", Type.GetType("System.String"))
        Dim dtcolumn18 As New DataColumn("FIELD18", Type.GetType("System.String"))
        Dim dtcolumn19 As New DataColumn("FIELD19", Type.GetType("System.String"))
        Dim dtcolumn20 As New DataColumn("FIELD20", Type.GetType("System.String"))
        Dim dtcolumn21 As New DataColumn("FIELD21", Type.GetType("System.String"))

        dt.Columns.Add(dtcolumn1)
        dt.Columns.Add(dtcolumn2)
        dt.Columns.Add(dtcolumn3)
        dt.Columns.Add(dtcolumn4)
        dt.Columns.Add(dtcolumn5)
        dt.Columns.Add(dtcolumn6)
        dt.Columns.Add(dtcolumn7)
        dt.Columns.Add(dtcolumn8)
        dt.Columns.Add(dtcolumn9)
        dt.Columns.Add(dtcolumn10)
        dt.Columns.Add(dtcolumn11)
        dt.Columns.Add(dtcolumn12)
        dt.Columns.Add(dtcolumn13)
        dt.Columns.Add(dtcolumn14)
        dt.Columns.Add(dtcolumn15)
        dt.Columns.Add(dtcolumn16)
        dt.Columns.Add(dtcolumn17)
        dt.Columns.Add(dtcolumn18)
        dt.Columns.Add(dtcolumn19)
        dt.Columns.Add(dtcolumn20)
        dt.Columns.Add(dtcolumn21)


        Dim Lvw As ListViewItem
        Dim tmpGroup4 As String = ""
        Dim tmpGroup5 As String = ""
        Dim tmpGroup6 As String = ""
        Dim tmpVColor As String = ""
        Dim tmpLColor As String = ""
        ' Any conversion or query failure in the loop stops filling the grid and is reported in
        ' the message box below.
        Try
            ListView1.Items.Clear()


            ' BeginUpdate suspends redrawing while many items are added; the matching EndUpdate
            ' inside the Try is reached only when the loop finishes without error.
            ListView1.BeginUpdate()

            ' Rows arrive in the query's ORDER BY, so the grid and the report keep that order.
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)


                ' Clearing here detaches the previous run's table from dsRpt before the new dt is
                ' added after the loop.
                dsRpt.Tables.Clear()
                Dim NewRow As DataRow = dt.NewRow
                Dim ToHall2 As String = CStr(i + 1)
                ' The group label (school name or class description) becomes the item text, and
                ' the following subitems line up with the headers built in ShowData.
                Lvw = ListView1.Items.Add(dr("DENTTYPE_DESC"))
                ' Each value is converted with CInt and formatted with thousands separators before
                ' IsDBNull sees it, so a null count fails in CInt and lands in the Catch instead
                ' of the alternative branch.
                If Not IsDBNull(CInt(dr("P_COUNT")).ToString("#,##0")) Then Lvw.SubItems.Add(CInt(dr("P_COUNT")).ToString("#,##0")) Else Lvw.SubItems.Add("-")
                If Not IsDBNull(CInt(dr("C_COUNT")).ToString("#,##0")) Then Lvw.SubItems.Add(CInt(dr("C_COUNT")).ToString("#,##0")) Else Lvw.SubItems.Add("0")
                If Not IsDBNull(CInt(dr("DCARIES_COUNT")).ToString("#,##0")) Then Lvw.SubItems.Add(CInt(dr("DCARIES_COUNT")).ToString("#,##0")) Else Lvw.SubItems.Add("0")

                ' The sum of decayed teeth comes right after its pupil count, matching the header
                ' order, so counts and sums alternate for the two caries columns.
                If Not IsDBNull(CInt(dr("DCARIES_SUM")).ToString("#,##0")) Then Lvw.SubItems.Add(CInt(dr("DCARIES_SUM")).ToString("#,##0")) Else Lvw.SubItems.Add("0")
                If Not IsDBNull(CInt(dr("PCARIES_COUNT")).ToString("#,##0")) Then Lvw.SubItems.Add(CInt(dr("PCARIES_COUNT")).ToString("#,##0")) Else Lvw.SubItems.Add("0")
                If Not IsDBNull(CInt(dr("PCARIES_SUM")).ToString("#,##0")) Then Lvw.SubItems.Add(CInt(dr("PCARIES_SUM")).ToString("#,##0")) Else Lvw.SubItems.Add("0")

                If Not IsDBNull(CInt(dr("FLUORIDE_COUNT")).ToString("#,##0")) Then Lvw.SubItems.Add(CInt(dr("FLUORIDE_COUNT")).ToString("#,##0")) Else Lvw.SubItems.Add("0")
                If Not IsDBNull(CInt(dr("SCALING_COUNT")).ToString("#,##0")) Then Lvw.SubItems.Add(CInt(dr("SCALING_COUNT")).ToString("#,##0")) Else Lvw.SubItems.Add("0")
                If Not IsDBNull(CInt(dr("NEED_SEALANT_COUNT")).ToString("#,##0")) Then Lvw.SubItems.Add(CInt(dr("NEED_SEALANT_COUNT")).ToString("#,##0")) Else Lvw.SubItems.Add("0")

                If Not IsDBNull(CInt(dr("NEED_PFILLING_COUNT")).ToString("#,##0")) Then Lvw.SubItems.Add(CInt(dr("NEED_PFILLING_COUNT")).ToString("#,##0")) Else Lvw.SubItems.Add("0")
                If Not IsDBNull(CInt(dr("NEED_DFILLING_COUNT")).ToString("#,##0")) Then Lvw.SubItems.Add(CInt(dr("NEED_DFILLING_COUNT")).ToString("#,##0")) Else Lvw.SubItems.Add("0")
                If Not IsDBNull(CInt(dr("NEED_PEXTRACT_COUNT")).ToString("#,##0")) Then Lvw.SubItems.Add(CInt(dr("NEED_PEXTRACT_COUNT")).ToString("#,##0")) Else Lvw.SubItems.Add("0")

                If Not IsDBNull(CInt(dr("NEED_DEXTRACT_COUNT")).ToString("#,##0")) Then Lvw.SubItems.Add(CInt(dr("NEED_DEXTRACT_COUNT")).ToString("#,##0")) Else Lvw.SubItems.Add("0")
                If Not IsDBNull(CInt(dr("NPROSTHESIS_COUNT")).ToString("#,##0")) Then Lvw.SubItems.Add(CInt(dr("NPROSTHESIS_COUNT")).ToString("#,##0")) Else Lvw.SubItems.Add("0")
                If Not IsDBNull(CInt(dr("PERMANENT_PERMA_COUNT")).ToString("#,##0")) Then Lvw.SubItems.Add(CInt(dr("PERMANENT_PERMA_COUNT")).ToString("#,##0")) Else Lvw.SubItems.Add("0")

                If Not IsDBNull(CInt(dr("PERMANENT_PROST_COUNT")).ToString("#,##0")) Then Lvw.SubItems.Add(CInt(dr("PERMANENT_PROST_COUNT")).ToString("#,##0")) Else Lvw.SubItems.Add("0")
                If Not IsDBNull(CInt(dr("PROSTHESIS_PROST_COUNT")).ToString("#,##0")) Then Lvw.SubItems.Add(CInt(dr("PROSTHESIS_PROST_COUNT")).ToString("#,##0")) Else Lvw.SubItems.Add("0")
                If Not IsDBNull(CInt(dr("GUm_COUNT")).ToString("#,##0")) Then Lvw.SubItems.Add(CInt(dr("GUm_COUNT")).ToString("#,##0")) Else Lvw.SubItems.Add("0")

                ' Even-indexed items, counted from 0, get a tinted background to stripe the grid;
                ' the total row added later is not tinted.
                If (Lvw.Index Mod 2 = 0) Then
                    Lvw.BackColor = Color.MintCream
                End If
                ' Totals are sums of the per-group values, so a pupil counted in two groups is
                ' counted twice in the total. For example, groups with 12 and 8 pupils give 20.
                p_count_T = p_count_T + CInt(dr("P_COUNT"))
                c_count_T = c_count_T + CInt(dr("C_COUNT"))

                DCARIES_COUNT_T = DCARIES_COUNT_T + CInt(dr("DCARIES_COUNT"))

                PCARIES_COUNT_T = PCARIES_COUNT_T + CInt(dr("PCARIES_COUNT"))

                FLUORIDE_COUNT_T = FLUORIDE_COUNT_T + CInt(dr("FLUORIDE_COUNT"))
                SCALING_COUNT_T = SCALING_COUNT_T + CInt(dr("SCALING_COUNT"))
                NEED_SEALANT_COUNT_T = NEED_SEALANT_COUNT_T + CInt(dr("NEED_SEALANT_COUNT"))

                NEED_PFILLING_COUNT_T = NEED_PFILLING_COUNT_T + CInt(dr("NEED_PFILLING_COUNT"))
                NEED_DFILLING_COUNT_T = NEED_DFILLING_COUNT_T + CInt(dr("NEED_DFILLING_COUNT"))
                NEED_PEXTRACT_COUNT_T = NEED_PEXTRACT_COUNT_T + CInt(dr("NEED_PEXTRACT_COUNT"))

                NEED_DEXTRACT_COUNT_T = NEED_DEXTRACT_COUNT_T + CInt(dr("NEED_DEXTRACT_COUNT"))
                NPROSTHESIS_COUNT_T = NPROSTHESIS_COUNT_T + CInt(dr("NPROSTHESIS_COUNT"))
                PERMANENT_PERMA_COUNT_T = PERMANENT_PERMA_COUNT_T + CInt(dr("PERMANENT_PERMA_COUNT"))

                PERMANENT_PROST_COUNT_T = PERMANENT_PROST_COUNT_T + CInt(dr("PERMANENT_PROST_COUNT"))
                PROSTHESIS_PROST_COUNT_T = PROSTHESIS_PROST_COUNT_T + CInt(dr("PROSTHESIS_PROST_COUNT"))
                GUm_COUNT_T = GUm_COUNT_T + CInt(dr("GUm_COUNT"))
                DCARIES_SUM_T = DCARIES_SUM_T + CInt(dr("DCARIES_SUM"))
                PCARIES_SUM_T = PCARIES_SUM_T + CInt(dr("PCARIES_SUM"))
                ' School mode titles the report with the service unit's name looked up from
                ' vHcode, with an abbreviation in it expanded to its long form; class mode uses
                ' the chosen school's display text.
                If RadioButton1.Checked = True Then
                    NewRow("FIELD1") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") 'hosname
                Else
                    NewRow("FIELD1") = "สถานศึกษา : " & cboSchool.Text
                End If
                ' The period text uses the pickers' own culture formatting, while the query used
                ' the converted numeric dates.
                NewRow("FIELD2") = "วันที่ตัดยอดรายงาน " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy")
                ' Report values are copied unformatted from the query row, so the report receives
                ' plain numbers without the grid's thousands separators.
                NewRow("FIELD3") = dr("DENTTYPE_DESC")
                NewRow("FIELD4") = dr("P_COUNT")
                NewRow("FIELD5") = dr("C_COUNT")
                NewRow("FIELD6") = dr("DCARIES_COUNT")
                NewRow("FIELD7") = dr("PCARIES_COUNT")
                NewRow("FIELD8") = dr("FLUORIDE_COUNT")
                NewRow("FIELD9") = dr("SCALING_COUNT")
                NewRow("FIELD10") = dr("NEED_SEALANT_COUNT")
                NewRow("FIELD11") = dr("NEED_PFILLING_COUNT")
                NewRow("FIELD12") = dr("NEED_DFILLING_COUNT")
                NewRow("FIELD13") = dr("NEED_PEXTRACT_COUNT")

                NewRow("FIELD14") = dr("NEED_DEXTRACT_COUNT")
                NewRow("FIELD15") = dr("NPROSTHESIS_COUNT")
                NewRow("FIELD16") = dr("PERMANENT_PERMA_COUNT")
                NewRow("FIELD17") = dr("PERMANENT_PROST_COUNT")
                NewRow("FIELD18") = dr("PROSTHESIS_PROST_COUNT")
                NewRow("FIELD19") = dr("GUm_COUNT")
                ' The two caries sums go to the last two fields, not next to their counts as in
                ' the grid, so the RDLC layout must read FIELD20 and FIELD21 for them.
                NewRow("FIELD20") = dr("DCARIES_SUM")
                NewRow("FIELD21") = dr("PCARIES_SUM")
                dt.Rows.Add(NewRow)
            Next

            'sum
            Lvw = ListView1.Items.Add("รวม")
            ' The total row is appended after all groups with subitems in the same order as the
            ' headers, including both caries sums in their grid positions.
            Lvw.SubItems.Add(p_count_T.ToString("#,##0"))
            Lvw.SubItems.Add(c_count_T.ToString("#,##0"))
            Lvw.SubItems.Add(DCARIES_COUNT_T.ToString("#,##0"))
            Lvw.SubItems.Add(DCARIES_SUM_T.ToString("#,##0"))
            Lvw.SubItems.Add(PCARIES_COUNT_T.ToString("#,##0"))
            Lvw.SubItems.Add(PCARIES_SUM_T.ToString("#,##0"))
            Lvw.SubItems.Add(FLUORIDE_COUNT_T.ToString("#,##0"))
            Lvw.SubItems.Add(SCALING_COUNT_T.ToString("#,##0"))
            Lvw.SubItems.Add(NEED_SEALANT_COUNT_T.ToString("#,##0"))
            Lvw.SubItems.Add(NEED_PFILLING_COUNT_T.ToString("#,##0"))
            Lvw.SubItems.Add(NEED_DFILLING_COUNT_T.ToString("#,##0"))
            Lvw.SubItems.Add(NEED_PEXTRACT_COUNT_T.ToString("#,##0"))

            Lvw.SubItems.Add(NEED_DEXTRACT_COUNT_T.ToString("#,##0"))
            Lvw.SubItems.Add(NPROSTHESIS_COUNT_T.ToString("#,##0"))
            Lvw.SubItems.Add(PERMANENT_PERMA_COUNT_T.ToString("#,##0"))
            Lvw.SubItems.Add(PERMANENT_PROST_COUNT_T.ToString("#,##0"))

            Lvw.SubItems.Add(PROSTHESIS_PROST_COUNT_T.ToString("#,##0"))
            Lvw.SubItems.Add(GUm_COUNT_T.ToString("#,##0"))


            ' Redrawing resumes only after the total row is in place, so the grid repaints once.
            ListView1.EndUpdate()
            ' The new table becomes dsRpt.Tables(0), the table cmdPrintReport1_Click binds to the
            ' report.
            dsRpt.Tables.Add(dt)

        Catch ex As Exception
            ' The error is shown but not rethrown, so ShowData still updates the row count label
            ' and enables printing.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the detail list with the current date range, mode and filters.
    ''' </summary>
    Private Sub cmdShow2_Click(sender As Object, e As EventArgs) Handles cmdShow2.Click
        Call ShowDataName()
    End Sub
    ''' <summary>
    ''' Builds WHERE fragments from cboDental2, chkVill and the mode, runs the detail query, and
    ''' passes the rows to DisplayData2 under a wait cursor.
    ''' </summary>
    Private Sub ShowDataName()
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim YearNow As String = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        Dim Dental2 As String = ""
        Dim W_Dental As String = ""
        Dim _Where As String = ""
        Dim _Where2 As String = ""
        Dim _Where3 As String = ""
        Dim _Where4 As String = ""


        ' Each index appends the same condition that ShowData's matching CASE expression uses, so
        ' the detail list for a column shows the visits behind that summary count. Note that the
        ' summary counts pupils while this list shows one row per visit. The mapping depends on
        ' the order of cboDental2's items.
        If cboDental2.SelectedIndex = 0 Then
            Dental2 = ""
        ElseIf cboDental2.SelectedIndex = 1 Then
            Dental2 = " AND IFNULL(DCARIES,0) > 0 "
        ElseIf cboDental2.SelectedIndex = 2 Then
            Dental2 = " AND IFNULL(PCARIES,0) > 0 "
        ElseIf cboDental2.SelectedIndex = 3 Then
            Dental2 = " AND IFNULL(NEED_FLUORIDE,'') = '1' "
        ElseIf cboDental2.SelectedIndex = 4 Then
            Dental2 = " AND IFNULL(NEED_SCALING,'') = '1' "
        ElseIf cboDental2.SelectedIndex = 5 Then
            Dental2 = " AND IFNULL(NEED_SEALANT,0) > 0 "
        ElseIf cboDental2.SelectedIndex = 6 Then
            Dental2 = " AND IFNULL(NEED_PFILLING,0) > 0 "
        ElseIf cboDental2.SelectedIndex = 7 Then
            Dental2 = " AND IFNULL(NEED_DFILLING,0) > 0 "
        ElseIf cboDental2.SelectedIndex = 8 Then
            Dental2 = " AND IFNULL(NEED_PEXTRACT,0) > 0  "
        ElseIf cboDental2.SelectedIndex = 9 Then
            Dental2 = " AND IFNULL(NEED_DEXTRACT,0) > 0  "
        ElseIf cboDental2.SelectedIndex = 10 Then
            Dental2 = " AND IFNULL(NPROSTHESIS,'') IN ('1','2','3')  "
        ElseIf cboDental2.SelectedIndex = 11 Then
            Dental2 = " AND IFNULL(PERMANENT_PERMA,0) > 0 "
        ElseIf cboDental2.SelectedIndex = 12 Then
            Dental2 = " AND IFNULL(PERMANENT_PROST,0) > 0 "
        ElseIf cboDental2.SelectedIndex = 13 Then
            Dental2 = " AND IFNULL(PROSTHESIS_PROST,0) > 0 "
        ElseIf cboDental2.SelectedIndex = 14 Then
            Dental2 = " AND IFNULL(GUM,'') LIKE '%1%' "
        End If

        ' A class filter is built only when chkVill is checked; cboClass's value is escaped by
        ' SqlText, and a Nothing value becomes an empty string.
        If chkVill.Checked = True Then
            _Where = " AND C.CLASS = '" & SqlText(cboClass.SelectedValue) & "'"
        Else
            _Where = ""
        End If
        ' The school filter applies only in class mode, using the same SCHOOL_TYPE and HID
        ' concatenation as the summary query.
        If RadioButton2.Checked = True Then
            _Where2 = " AND CONCAT(D.SCHOOL_TYPE,D.HID) = '" & SqlText(cboSchool.SelectedValue) & "' "
        Else
            _Where2 = ""
        End If

        ' School mode appends only the date, status and dental filters, so _Where2 and _Where take
        ' part only in the other branch.
        If RadioButton1.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,DENTTYPE,SERVPLACE,PTEETH,PCARIES,PFILLING,PEXTRACT,DTEETH,DCARIES,DFILLING,DEXTRACT,NEED_FLUORIDE,NEED_SCALING,NEED_SEALANT,NEED_PFILLING,NEED_DFILLING,NEED_PEXTRACT,NEED_DEXTRACT,NPROSTHESIS,PERMANENT_PERMA,PERMANENT_PROST,PROSTHESIS_PROST,GUM", "m_dental A JOIN m_person B ON(A.PID = B.PID) JOIN n_school_class C ON(A.PID = C.PID) JOIN n_school D ON(C.HID = D.HID ANd C.SCHOOL_TYPE = D.SCHOOL_TYPE)", "WHERE (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND  A.STATUS_AF = '1'  " & _Where4 & Dental2 & "   ORDER BY DATE_SERV DESC ")
        Else
            ' Class mode appends both the school and class fragments after the dental filter;
            ' ORDER BY DATE_SERV DESC lists the newest visits first.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,DENTTYPE,SERVPLACE,PTEETH,PCARIES,PFILLING,PEXTRACT,DTEETH,DCARIES,DFILLING,DEXTRACT,NEED_FLUORIDE,NEED_SCALING,NEED_SEALANT,NEED_PFILLING,NEED_DFILLING,NEED_PEXTRACT,NEED_DEXTRACT,NPROSTHESIS,PERMANENT_PERMA,PERMANENT_PROST,PROSTHESIS_PROST,GUM", "m_dental A JOIN m_person B ON(A.PID = B.PID) JOIN n_school_class C ON(A.PID = C.PID) JOIN n_school D ON(C.HID = D.HID ANd C.SCHOOL_TYPE = D.SCHOOL_TYPE)", "WHERE (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND  A.STATUS_AF = '1'  " & _Where4 & Dental2 & _Where2 & _Where & "   ORDER BY DATE_SERV DESC ")
        End If

        ' As with the summary, an empty result clears the grid and disables printing, leaving
        ' dsRpt2 untouched.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)

            Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label3.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
    ''' <summary>
    ''' Converts each visit row into a ListView2 item and a 28-column report row, turning codes into
    ''' labels and nulls into markers or empty strings, then stores the table in dsRpt2.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim Str() As String = Nothing
        Dim dt2 As DataTable
        Dim dr As DataRow
        Dim i As Integer

        Dim PERSONID_10 As String = ""
        Dim X_NAME As String = ""
        Dim Prename_N As String = ""

        ' Report fields: FIELD1 and FIELD2 are header texts, FIELD3 is PID, FIELD4 the decoded
        ' CID, FIELD5 the full name, FIELD6 age in years, FIELD7 the short service date, FIELD8
        ' the raw DENTTYPE code, and FIELD9 to FIELD28 the tooth and treatment values in query
        ' order.
        dt2 = New DataTable
        dt2.Clear()
        Dim dtcolumn1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim dtcolumn2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim dtcolumn3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim dtcolumn4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim dtcolumn5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim dtcolumn6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim dtcolumn7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim dtcolumn8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim dtcolumn9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim dtcolumn10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim dtcolumn11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim dtcolumn12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim dtcolumn13 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim dtcolumn14 As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim dtcolumn15 As New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim dtcolumn16 As New DataColumn("FIELD16", Type.GetType("System.String"))
        Dim dtcolumn17 As New DataColumn("FIELD17", Type.GetType("System.String"))
        Dim dtcolumn18 As New DataColumn("FIELD18", Type.GetType("System.String"))
        Dim dtcolumn19 As New DataColumn("FIELD19", Type.GetType("System.String"))
        Dim dtcolumn20 As New DataColumn("FIELD20", Type.GetType("System.String"))
        Dim dtcolumn21 As New DataColumn("FIELD21", Type.GetType("System.String"))
        Dim dtcolumn22 As New DataColumn("FIELD22", Type.GetType("System.String"))
        Dim dtcolumn23 As New DataColumn("FIELD23", Type.GetType("System.String"))
        Dim dtcolumn24 As New DataColumn("FIELD24", Type.GetType("System.String"))
        Dim dtcolumn25 As New DataColumn("FIELD25", Type.GetType("System.String"))
        Dim dtcolumn26 As New DataColumn("FIELD26", Type.GetType("System.String"))
        Dim dtcolumn27 As New DataColumn("FIELD27", Type.GetType("System.String"))
        Dim dtcolumn28 As New DataColumn("FIELD28", Type.GetType("System.String"))
        dt2.Columns.Add(dtcolumn1)
        dt2.Columns.Add(dtcolumn2)
        dt2.Columns.Add(dtcolumn3)
        dt2.Columns.Add(dtcolumn4)
        dt2.Columns.Add(dtcolumn5)
        dt2.Columns.Add(dtcolumn6)
        dt2.Columns.Add(dtcolumn7)
        dt2.Columns.Add(dtcolumn8)
        dt2.Columns.Add(dtcolumn9)
        dt2.Columns.Add(dtcolumn10)
        dt2.Columns.Add(dtcolumn11)
        dt2.Columns.Add(dtcolumn12)
        dt2.Columns.Add(dtcolumn13)
        dt2.Columns.Add(dtcolumn14)
        dt2.Columns.Add(dtcolumn15)
        dt2.Columns.Add(dtcolumn16)
        dt2.Columns.Add(dtcolumn17)
        dt2.Columns.Add(dtcolumn18)
        dt2.Columns.Add(dtcolumn19)
        dt2.Columns.Add(dtcolumn20)
        dt2.Columns.Add(dtcolumn21)
        dt2.Columns.Add(dtcolumn22)
        dt2.Columns.Add(dtcolumn23)
        dt2.Columns.Add(dtcolumn24)
        dt2.Columns.Add(dtcolumn25)
        dt2.Columns.Add(dtcolumn26)
        dt2.Columns.Add(dtcolumn27)
        dt2.Columns.Add(dtcolumn28)
        Dim NewRow As DataRow
        Dim Lvw As ListViewItem
        Dim AgeYear As String = ""
        Dim Address As String = ""
        Dim Date_Serv As String = ""
        ' Any failure that the inner Try blocks do not catch stops the loop and is reported in the
        ' message box at the end.
        Try
            ListView2.Items.Clear()

            ListView2.BeginUpdate()

            ' Rows keep the query's newest-first order in both the grid and the report.
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)


                ' Clearing here detaches the previous detail table from dsRpt2 before dt2 is added
                ' after the loop.
                dsRpt2.Tables.Clear()
                NewRow = dt2.NewRow
                ' The ROWID goes into the zero-width first column; a null gives an empty item
                ' text, so the other subitems still line up.
                If Not IsDBNull(dr("ROWID")) Then
                    Lvw = ListView2.Items.Add(dr("ROWID"))
                Else
                    Lvw = ListView2.Items.Add("")
                End If
                If Not IsDBNull(dr("PID")) Then
                    Lvw.SubItems.Add(dr("PID"))
                Else
                    Lvw.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("HN")) Then
                    Lvw.SubItems.Add(dr("HN"))
                Else
                    Lvw.SubItems.Add("-")
                End If
                ' A Decode failure is caught here, so one bad CID shows an error marker and leaves
                ' the report field empty without stopping the loop.
                If Not IsDBNull(dr("CID")) Then
                    Try
                        Lvw.SubItems.Add(Decode(dr("CID")))
                        PERSONID_10 = Decode(dr("CID"))
                    Catch ex As Exception
                        Lvw.SubItems.Add("ข้อมูลผิดพลาด")
                        PERSONID_10 = ""
                    End Try
                Else
                    Lvw.SubItems.Add("-")
                End If
                ' The prefix is looked up only when PRENAME is present, then prepended directly to
                ' the decoded first name.
                If Not IsDBNull(dr("PRENAME")) Then
                    Prename_N = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If
                ' The full name is built twice, once for the grid and once for FIELD5; if either
                ' part fails to decode, both get the fallback.
                Try
                    Lvw.SubItems.Add(Prename_N & Decode(dr("NAME")) & " " & Decode(dr("LNAME")))
                    X_NAME = Prename_N & Decode(dr("NAME")) & " " & Decode(dr("LNAME"))
                Catch ex As Exception
                    Lvw.SubItems.Add("ข้อมูลผิดพลาด")
                    X_NAME = ""
                End Try

                ' A null birth date adds one blank subitem here, while the other path adds two
                ' (birth date and age).
                If IsDBNull(dr("BIRTH")) Then
                    Lvw.SubItems.Add("")
                Else
                    ' BIRTH is read as Gregorian yyyyMMdd and its year is raised by 543 before
                    ' parsing with the current culture. For example, "20100501" becomes
                    ' "25530501".
                    Dim dmin As String = (CDbl(dr("BIRTH").ToString.Substring(0, 4)) + 543) & dr("BIRTH").ToString.Substring(4, 4)
                    ' Only a date that CheckDate accepts gets a birth date and an age; otherwise
                    ' two blank subitems keep the columns aligned.
                    If CheckDate(DateTime.ParseExact(dmin, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                        Dim birthdate As Date = DateTime.ParseExact(dmin, "yyyyMMdd", CultureInfo.CurrentCulture)
                        Dim _Year As Integer = 0
                        Dim _month As Integer = 0
                        Dim _day As Integer = 0
                        Dim _dateStr As String = Nothing
                        ' Age is computed only for a birth date in the past; a future date stores
                        ' an error text in AgeYear, which then goes to both the grid and FIELD6.
                        If birthdate < DateTime.Now Then
                            ' The elapsed time is turned into a Date counted from 1 January of
                            ' year 1, and one is subtracted from each part to get years, months
                            ' and days. For example, 400 days gives 5 February of year 2, that is
                            ' 1 year, 1 month and 4 days.
                            Dim diff As TimeSpan = DateTime.Now - birthdate
                            Dim date1 As New Date(diff.Ticks)
                            _Year = date1.Year - 1
                            _month = date1.Month - 1
                            _day = date1.Day - 1

                            _dateStr = _Year.ToString & " ปี " & _month.ToString & " เดือน " & _day.ToString & " วัน "
                            AgeYear = _Year.ToString
                        Else
                            _dateStr = "วันเดือนปีเกิดไม่ถูกต้อง"
                            AgeYear = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        ' The birth date is parsed again from the same text and shown with the
                        ' culture's month name.
                        Lvw.SubItems.Add(DateTime.ParseExact(dmin, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        Lvw.SubItems.Add(AgeYear)
                    Else
                        Lvw.SubItems.Add("")
                        Lvw.SubItems.Add("")
                    End If
                End If

                ' The address is looked up twice for the same PID, once for the grid and once for
                ' the Address variable.
                If Not IsDBNull(dr("PID")) Then
                    Lvw.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dr("PID")))
                    Address = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dr("PID"))
                Else
                    Lvw.SubItems.Add("ไม่บันทึก")
                    Address = ""
                End If

                ' The raw DATE_SERV goes into the hidden column and a formatted copy into the
                ' visible one, using the same +543 conversion as BIRTH. For example, 20240315
                ' becomes 25670315, shown with a four-digit year in the grid and a two-digit year
                ' in FIELD7.
                If Not IsDBNull(dr("DATE_SERV")) Then
                    Lvw.SubItems.Add(dr("DATE_SERV"))
                    Lvw.SubItems.Add(DateTime.ParseExact((CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    Date_Serv = DateTime.ParseExact((CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    Date_Serv = ""
                    Lvw.SubItems.Add("")
                    Lvw.SubItems.Add("")
                End If


                ' DENTTYPE codes 1 to 5 get fixed labels, any other code shows blank, and a null
                ' shows the not-recorded marker used for the other fields too.
                If Not IsDBNull(dr("DENTTYPE")) Then
                    If dr("DENTTYPE") = "1" Then
                        Lvw.SubItems.Add("หญิงตั้งครรภ์")
                    ElseIf dr("DENTTYPE") = "2" Then
                        Lvw.SubItems.Add("ก่อนวัยเรียน")
                    ElseIf dr("DENTTYPE") = "3" Then
                        Lvw.SubItems.Add("วัยเรียน")
                    ElseIf dr("DENTTYPE") = "4" Then
                        Lvw.SubItems.Add("สูงอายุ")
                    ElseIf dr("DENTTYPE") = "5" Then
                        Lvw.SubItems.Add("อื่นๆ")
                    Else
                        Lvw.SubItems.Add("")
                    End If
                Else
                    Lvw.SubItems.Add("ไม่บันทึก")
                End If
                ' The tooth counts are shown as stored, and each null shows the not-recorded
                ' marker.
                If Not IsDBNull(dr("PTEETH")) Then
                    Lvw.SubItems.Add(dr("PTEETH"))
                Else
                    Lvw.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dr("PCARIES")) Then
                    Lvw.SubItems.Add(dr("PCARIES"))
                Else
                    Lvw.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dr("PFILLING")) Then
                    Lvw.SubItems.Add(dr("PFILLING"))
                Else
                    Lvw.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dr("PEXTRACT")) Then
                    Lvw.SubItems.Add(dr("PEXTRACT"))
                Else
                    Lvw.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dr("DTEETH")) Then
                    Lvw.SubItems.Add(dr("DTEETH"))
                Else
                    Lvw.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dr("DCARIES")) Then
                    Lvw.SubItems.Add(dr("DCARIES"))
                Else
                    Lvw.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dr("DFILLING")) Then
                    Lvw.SubItems.Add(dr("DFILLING"))
                Else
                    Lvw.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dr("DEXTRACT")) Then
                    Lvw.SubItems.Add(dr("DEXTRACT"))
                Else
                    Lvw.SubItems.Add("ไม่บันทึก")
                End If

                ' The fluoride and scaling flags use code 1 for needed and 2 for not needed; any
                ' other value shows blank.
                If Not IsDBNull(dr("NEED_FLUORIDE")) Then
                    If dr("NEED_FLUORIDE") = "1" Then
                        Lvw.SubItems.Add("ทา/เคลือบ")
                    ElseIf dr("NEED_FLUORIDE") = "2" Then
                        Lvw.SubItems.Add("ไม่ทา/เคลือบ")
                    Else
                        Lvw.SubItems.Add("")
                    End If
                Else
                    Lvw.SubItems.Add("ไม่บันทึก")
                End If

                ' Same mapping for scaling: 1 and 2 have labels, other values are blank, and null
                ' is not recorded.
                If Not IsDBNull(dr("NEED_SCALING")) Then
                    If dr("NEED_SCALING") = "1" Then
                        Lvw.SubItems.Add("ขูด")
                    ElseIf dr("NEED_SCALING") = "2" Then
                        Lvw.SubItems.Add("ไม่ขูด")
                    Else
                        Lvw.SubItems.Add("")
                    End If
                Else
                    Lvw.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dr("NEED_SEALANT")) Then
                    Lvw.SubItems.Add(dr("NEED_SEALANT"))
                Else
                    Lvw.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dr("NEED_PFILLING")) Then
                    Lvw.SubItems.Add(dr("NEED_PFILLING"))
                Else
                    Lvw.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dr("NEED_DFILLING")) Then
                    Lvw.SubItems.Add(dr("NEED_DFILLING"))
                Else
                    Lvw.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dr("NEED_PEXTRACT")) Then
                    Lvw.SubItems.Add(dr("NEED_PEXTRACT"))
                Else
                    Lvw.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dr("NEED_DEXTRACT")) Then
                    Lvw.SubItems.Add(dr("NEED_DEXTRACT"))
                Else
                    Lvw.SubItems.Add("ไม่บันทึก")
                End If

                ' Prosthesis codes 1 to 3 are the values ShowData counts as needing a prosthesis;
                ' code 4 has its own label, and other values are blank.
                If Not IsDBNull(dr("NPROSTHESIS")) Then
                    If dr("NPROSTHESIS") = "1" Then
                        Lvw.SubItems.Add("บนและล่าง")
                    ElseIf dr("NPROSTHESIS") = "2" Then
                        Lvw.SubItems.Add("บน")
                    ElseIf dr("NPROSTHESIS") = "3" Then
                        Lvw.SubItems.Add("ล่าง")
                    ElseIf dr("NPROSTHESIS") = "4" Then
                        Lvw.SubItems.Add("ไม่ต้องใส่")
                    Else
                        Lvw.SubItems.Add("")
                    End If
                Else
                    Lvw.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dr("PERMANENT_PERMA")) Then
                    Lvw.SubItems.Add(dr("PERMANENT_PERMA"))
                Else
                    Lvw.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dr("PERMANENT_PROST")) Then
                    Lvw.SubItems.Add(dr("PERMANENT_PROST"))
                Else
                    Lvw.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dr("PROSTHESIS_PROST")) Then
                    Lvw.SubItems.Add(dr("PROSTHESIS_PROST"))
                Else
                    Lvw.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dr("GUM")) Then
                    Lvw.SubItems.Add(dr("GUM"))
                Else
                    Lvw.SubItems.Add("ไม่บันทึก")
                End If


                ' Striping as in the summary grid: even-indexed items, counted from 0, are tinted.
                If (Lvw.Index Mod 2 = 0) Then
                    Lvw.BackColor = Color.MintCream
                End If

                ' School mode titles the report with vHname, with the same abbreviation expanded;
                ' class mode uses the school name and adds the class only when the class filter is
                ' on.
                If RadioButton1.Checked = True Then
                    NewRow("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") 'hosname
                Else
                    If chkVill.Checked = True Then
                        NewRow("FIELD1") = "สถานศึกษา : " & cboSchool.Text & " ชั้น :  " & cboClass.Text
                    Else
                        NewRow("FIELD1") = "สถานศึกษา : " & cboSchool.Text
                    End If
                End If
                ' The period text uses the pickers' culture formatting, as in the summary report.
                NewRow("FIELD2") = "วันที่ตัดยอดรายงาน " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy")

                ' PERSONID_10, X_NAME, AgeYear and Date_Serv are the values computed above for the
                ' grid, reused so the report matches the list.
                NewRow("FIELD3") = dr("PID")
                NewRow("FIELD4") = PERSONID_10
                NewRow("FIELD5") = X_NAME
                NewRow("FIELD6") = AgeYear
                NewRow("FIELD7") = Date_Serv

                ' FIELD8 receives the raw DENTTYPE code, not the label shown in the grid, so the
                ' RDLC must map codes itself if it needs labels.
                NewRow("FIELD8") = dr("DENTTYPE")

                ' From here on, report fields get an empty string for null, where the grid showed
                ' the not-recorded marker.
                If Not IsDBNull(dr("PTEETH")) Then
                    NewRow("FIELD9") = dr("PTEETH")
                Else
                    NewRow("FIELD9") = ""
                End If
                If Not IsDBNull(dr("PCARIES")) Then
                    NewRow("FIELD10") = dr("PCARIES")
                Else
                    NewRow("FIELD10") = ""
                End If
                If Not IsDBNull(dr("PFILLING")) Then
                    NewRow("FIELD11") = dr("PFILLING")
                Else
                    NewRow("FIELD11") = ""
                End If

                If Not IsDBNull(dr("PEXTRACT")) Then
                    NewRow("FIELD12") = dr("PEXTRACT")
                Else
                    NewRow("FIELD12") = ""
                End If
                If Not IsDBNull(dr("DTEETH")) Then
                    NewRow("FIELD13") = dr("DTEETH")
                Else
                    NewRow("FIELD13") = ""
                End If

                If Not IsDBNull(dr("DCARIES")) Then
                    NewRow("FIELD14") = dr("DCARIES")
                Else
                    NewRow("FIELD14") = ""
                End If
                If Not IsDBNull(dr("DFILLING")) Then
                    NewRow("FIELD15") = dr("DFILLING")
                Else
                    NewRow("FIELD15") = ""
                End If
                If Not IsDBNull(dr("DEXTRACT")) Then
                    NewRow("FIELD16") = dr("DEXTRACT")
                Else
                    NewRow("FIELD16") = ""
                End If

                ' The fluoride, scaling and prosthesis fields use the same code-to-label mappings
                ' as the grid, so a change to one mapping has to be made in both places.
                If Not IsDBNull(dr("NEED_FLUORIDE")) Then
                    If dr("NEED_FLUORIDE") = "1" Then
                        NewRow("FIELD17") = "ทา/เคลือบ"
                    ElseIf dr("NEED_FLUORIDE") = "2" Then
                        NewRow("FIELD17") = "ไม่ทา/เคลือบ"
                    Else
                        NewRow("FIELD17") = ""
                    End If
                Else
                    NewRow("FIELD17") = ""
                End If

                If Not IsDBNull(dr("NEED_SCALING")) Then
                    If dr("NEED_SCALING") = "1" Then
                        NewRow("FIELD18") = "ขูด"
                    ElseIf dr("NEED_SCALING") = "2" Then
                        NewRow("FIELD18") = "ไม่ขูด"
                    Else
                        NewRow("FIELD18") = ""
                    End If
                Else
                    NewRow("FIELD18") = ""
                End If

                If Not IsDBNull(dr("NEED_SEALANT")) Then
                    NewRow("FIELD19") = dr("NEED_SEALANT")
                Else
                    NewRow("FIELD19") = ""
                End If
                If Not IsDBNull(dr("NEED_PFILLING")) Then
                    NewRow("FIELD20") = dr("NEED_PFILLING")
                Else
                    NewRow("FIELD20") = ""
                End If
                If Not IsDBNull(dr("NEED_DFILLING")) Then
                    NewRow("FIELD21") = dr("NEED_DFILLING")
                Else
                    NewRow("FIELD21") = ""
                End If

                If Not IsDBNull(dr("NEED_PEXTRACT")) Then
                    NewRow("FIELD22") = dr("NEED_PEXTRACT")
                Else
                    NewRow("FIELD22") = ""
                End If
                If Not IsDBNull(dr("NEED_DEXTRACT")) Then
                    NewRow("FIELD23") = dr("NEED_DEXTRACT")
                Else
                    NewRow("FIELD23") = ""
                End If

                If Not IsDBNull(dr("NPROSTHESIS")) Then
                    If dr("NPROSTHESIS") = "1" Then
                        NewRow("FIELD24") = "บนและล่าง"
                    ElseIf dr("NPROSTHESIS") = "2" Then
                        NewRow("FIELD24") = "บน"
                    ElseIf dr("NPROSTHESIS") = "3" Then
                        NewRow("FIELD24") = "ล่าง"
                    ElseIf dr("NPROSTHESIS") = "4" Then
                        NewRow("FIELD24") = "ไม่ต้องใส่"
                    Else
                        NewRow("FIELD24") = ""
                    End If
                Else
                    NewRow("FIELD24") = ""
                End If
                If Not IsDBNull(dr("PERMANENT_PERMA")) Then
                    NewRow("FIELD25") = dr("PERMANENT_PERMA")
                Else
                    NewRow("FIELD25") = ""
                End If

                If Not IsDBNull(dr("PERMANENT_PROST")) Then
                    NewRow("FIELD26") = dr("PERMANENT_PROST")
                Else
                    NewRow("FIELD26") = ""
                End If
                If Not IsDBNull(dr("PROSTHESIS_PROST")) Then
                    NewRow("FIELD27") = dr("PROSTHESIS_PROST")
                Else
                    NewRow("FIELD27") = ""
                End If
                If Not IsDBNull(dr("GUM")) Then
                    NewRow("FIELD28") = dr("GUM")
                Else
                    NewRow("FIELD28") = ""
                End If


                ' The row is added only after all 28 fields are set; a failure part-way through
                ' leaves the row out.
                dt2.Rows.Add(NewRow)
            Next

            ' Redrawing resumes only after a loop that finished without error.
            ListView2.EndUpdate()

            ' dt2 becomes dsRpt2.Tables(0), which cmdPrintReport2_Click binds to the detail
            ' report.
            dsRpt2.Tables.Add(dt2)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the school or class summary report in a modal viewer, bound to the table DisplayData
    ''' left in dsRpt.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim frm As New frmReportView

        Dim p2 As New ReportParameter("RateId")
        ' The report file is loaded from a Reports folder next to the executable, so the file must
        ' be deployed there.
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDentalcheck01school.rdlc"
        ' Data sources are cleared first so that this viewer carries only the one source added
        ' below.
        frm.ReportViewer1.LocalReport.DataSources.Clear()


        ' The name must match the dataset name defined inside the RDLC file, or the report cannot
        ' find its data; both reports use the same name.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)


        ' When ClsLicense.strForTest is "1", the viewer is prepared but not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frm.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Opens the per-visit detail report in a modal viewer, bound to the table DisplayData2 left in
    ''' dsRpt2.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        Dim frm As New frmReportView

        Dim p2 As New ReportParameter("RateId")
        ' Uses a different RDLC file from the summary but the same dataset name, so both reports
        ' read their rows under that name.
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDentalcheck01Name.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()


        ' The shared data source object is renamed and pointed at the detail table, replacing
        ' whatever the summary print set.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt2.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)


        ' As with the summary print, nothing is shown when ClsLicense.strForTest is "1".
        If ClsLicense.strForTest = "1" Then
        Else
            frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Runs only when the user commits a school choice, not when Load sets SelectedIndex, so
    ''' cboClass stays empty until the user picks a school.
    ''' </summary>
    Private Sub cboSchool_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboSchool.SelectionChangeCommitted
        Dim ds As DataSet
        ' Lists the class codes of the selected school type that also appear in n_school_type for
        ' that school, one per code and ordered by code, with CLASS_CODE as the value used by the
        ' class filter.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HID,A.SCHOOL_TYPE,CLASS_CODE,CLASS_DESC", " n_school A JOIN l_schooltype_class B ON(A.SCHOOL_TYPE = B.SCHOOLTYPE_CODE) LEFT JOIN n_school_class C ON(A.HID = C.HID AND B.CLASS_CODE = C.CLASS AND A.SCHOOL_TYPE = C.SCHOOL_TYPE) ", " WHERE CONCAT(A.SCHOOL_TYPE,A.HID) = '" & SqlText(Me.cboSchool.SelectedValue) & "' AND CLASS_CODE IN(SELECT CLASS FROM n_school_type WHERE CONCAT(SCHOOL_TYPE,HID) = '" & SqlText(Me.cboSchool.SelectedValue) & "')  GROUP BY A.HID,C.SCHOOL_TYPE,CLASS_CODE ORDER BY CLASS_CODE ")
        ' If the school has no classes, cboClass keeps its previous list, so its selected value
        ' may belong to the school chosen before.
        If ds.Tables(0).Rows.Count > 0 Then
            With Me.cboClass
                .DataSource = ds.Tables(0)
                .DisplayMember = "CLASS_DESC"
                .ValueMember = "CLASS_CODE"
                .SelectedIndex = 0
            End With
        End If

    End Sub

    ''' <summary>
    ''' Makes a value safe to place inside a single-quoted MySQL literal: backslashes are doubled
    ''' first, then quotes, so the added backslashes are not doubled again. Nothing becomes an empty
    ''' string.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        ' For example, the text a'b\c becomes a''b\\c.
        Return Convert.ToString(value).Replace("\", "\\").Replace("'", "''")
    End Function
End Class
