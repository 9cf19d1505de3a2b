' Runs a two-part report on antibiotic prescribing for one group of diagnosis codes, picked by the
' global flag RDU: a per-month summary and a per-person list. Clicking the process button calls
' ShowData or ShowData2, which run a summary query and a detail query through
' ClsBusiness.LC_BUSINESS.SELECT_TABLE. They pass the results to DisplayData3 (summary) and
' DisplayData2 (detail). Each display routine fills its ListView and builds a matching string
' table, kept in dsRpt2 or dsRpt. The two print buttons hand those tables to a ReportViewer. The
' print buttons are enabled only after a run that returned rows, so a report is never opened
' before its table exists.
Imports System.Data.DataTable
Imports System.Data.DataRow
Imports System.Data.DataColumn
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms
Imports MySql.Data.MySqlClient
Public Class frmAntibiotic
    ''' <summary>
    ''' Holds the per-person report table built by DisplayData2; cmdPrintReport2 reads its first
    ''' table.
    ''' </summary>
    Dim dsRpt As DataSet = New DataSet
    ''' <summary>
    ''' Holds the monthly summary table built by DisplayData3; cmdPrintReport1 reads its first
    ''' table.
    ''' </summary>
    Dim dsRpt2 As DataSet = New DataSet
    ''' <summary>
    ''' Typed as Object, so Name and value are set through late binding in the print handlers; one
    ''' instance is reused for every print.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource
    ''' <summary>
    ''' Sets up the form: picks the window title for the selected diagnosis group, defines the
    ''' columns of both list views, and fills the provider picker used by the optional provider
    ''' filter.
    ''' </summary>
    Private Sub frmAntibiotic_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' When RDU is "1" the form works on the diarrhoea code list, so the title is switched to
        ' match; otherwise the designer title is kept.
        If RDU = "1" Then
            Me.Text = "การใช้ยาปฏิชีวนะ ในผู้ป่วยอุจจาระร่วงเฉียบพลัน"
        End If
        ' Both print buttons stay disabled until a run produces rows, because the handlers read
        ' Tables(0) of datasets that are still empty at this point.
        cmdPrintReport2.Enabled = False
        cmdPrintReport1.Enabled = False

        With ListView1
            .Columns.Add("สำดับ", 80, HorizontalAlignment.Center)
            ' The zero-width columns (ROWID here and DATE_SERV below) are hidden; they keep raw
            ' values alongside the formatted ones shown to the user.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 120, HorizontalAlignment.Center)
            .Columns.Add("การวินิจฉัย", 120, HorizontalAlignment.Left)
            .Columns.Add("ยาที่ได้รับ", 200, HorizontalAlignment.Left)
            .Columns.Add("ผู้ให้บริการ", 150, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With Me.ListView2
            .Columns.Add("เดือน/ปี", 150, HorizontalAlignment.Center)
            .Columns.Add("จำนวน (ครั้ง)", 120, HorizontalAlignment.Right)
            .Columns.Add("จำนวนการใช้ยา (ครั้ง)", 150, HorizontalAlignment.Right)
            .Columns.Add("ร้อยละ", 120, HorizontalAlignment.Right)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        Dim ds As DataSet
        ' Lists active providers whose STATUS_AF is not '8'. The display name is prename text
        ' joined with first and last name, sorted by first name.
        ds = ClsBusiness.LC_BUSINESS.SELECT_TABLE("PROVIDER,CONCAT(B.PRENAME,NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' AND STATUS_AF <> '8'  ORDER BY NAME")
        ' The combo is bound only when at least one provider came back, so with an empty table the
        ' picker stays unbound.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = 0
            End With
        End If
    End Sub
    ''' <summary>
    ''' Picks the query set from RDU. The wait cursor stays up while the queries and the per-row
    ''' lookups in DisplayData2 run.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If RDU = "1" Then
            Call ShowData2()
        Else
            Call ShowData()
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ' For RDU other than 1 (ยาปฏิชีวนะโรคที่ระบบการหายใจส่วนบน)
    Private Sub ShowData()
        ' The provider clause is applied only when CheckBox1 is ticked. The selected value is
        ' escaped and quoted before being appended to both WHERE clauses.
        Dim STR_PROVIDER As String = ""
        If CheckBox1.Checked = True Then
            STR_PROVIDER = " AND C.PROVIDER = '" & MySqlHelper.EscapeString(Convert.ToString(Me.cboPROVIDER.SelectedValue)) & "'"
        Else
            STR_PROVIDER = ""
        End If
        Dim ds As DataSet = New DataSet
        Dim ds2 As DataSet = New DataSet
        ' Summary query. It groups service records by year-month (the first six characters of
        ' DATE_SERV) and labels each month with the month name from l_month plus the year plus
        ' 543. VALUE1 counts distinct diagnosis visits in the code list. VALUE2 counts distinct
        ' drug visits among them whose DIDSTD begins with one of the two prefixes. The picker
        ' dates go through the same year shift: if a picker formats as 25670115, then 2567 - 543 =
        ' 2024, joined with 0115 gives 20240115.
        ds = ClsBusiness.LC_BUSINESS.SELECT_TABLE("CONCAT(MONTH_NAME,SUBSTR(C.DATE_SERV,1,4)+543) AS LABEL,COUNT(DISTINCT(CASE WHEN DIAGCODE IN('J00', 'J010', 'J011', 'J012', 'J013', 'J014', 'J018', 'J019', 'J020', 'J029', 'J030', 'J038', 'J039', 'J040', 'J041', 'J042', 'J050', 'J051', 'J060', 'J068', 'J069', 'J101', 'J111', 'J200', 'J201', 'J202', 'J203', 'J204', 'J205', 'J206', 'J207', 'J208', 'J209', 'H650', 'H651', 'H659', 'H660', 'H664', 'H669', 'H670', 'H671', 'H678', 'H720', 'H721', 'H722', 'H728', 'H729') AND C.STATUS_AF <> '8' THEN C.SEQ END)) AS VALUE1,COUNT(DISTINCT(CASE WHEN DIAGCODE IN('J00', 'J010', 'J011', 'J012', 'J013', 'J014', 'J018', 'J019', 'J020', 'J029', 'J030', 'J038', 'J039', 'J040', 'J041', 'J042', 'J050', 'J051', 'J060', 'J068', 'J069', 'J101', 'J111', 'J200', 'J201', 'J202', 'J203', 'J204', 'J205', 'J206', 'J207', 'J208', 'J209', 'H650', 'H651', 'H659', 'H660', 'H664', 'H669', 'H670', 'H671', 'H678', 'H720', 'H721', 'H722', 'H728', 'H729')  AND (DIDSTD LIKE '1001%' OR DIDSTD LIKE '21001%') AND A.STATUS_AF <> '8' AND C.STATUS_AF <> '8' THEN A.SEQ END)) AS VALUE2", "m_diagnosis_opd C LEFT JOIN m_drug_opd A ON(C.SEQ = A.SEQ) JOIN l_month B ON(B.MONTH_ID = SUBSTR(C.DATE_SERV,5,2)) ", " WHERE (C.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND C.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) " & STR_PROVIDER & "  GROUP BY SUBSTR(C.DATE_SERV,1,6) ORDER BY C.DATE_SERV ")
        ' Detail query, with the same date, provider, code and drug-prefix filters. Conditions on
        ' columns of A in WHERE drop visits with no matching drug row, so every listed visit had a
        ' qualifying drug. GROUP BY PID and DATE_SERV reduces several matching rows of one person
        ' on one day to a single row.
        ds2 = ClsBusiness.LC_BUSINESS.SELECT_TABLE("A.PID,A.ROWID,B.HN,CID,PRENAME,NAME,LNAME,A.DATE_SERV,C.PROVIDER,C.SEQ,C.DIAGCODE", "m_person B JOIN m_diagnosis_opd C ON(B.PID = C.PID) LEFT JOIN m_drug_opd A ON(C.SEQ = A.SEQ)  ", " WHERE (C.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND C.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) " & STR_PROVIDER & " AND A.STATUS_AF <> '8' AND C.STATUS_AF <> '8'  AND DIAGCODE IN('J00', 'J010', 'J011', 'J012', 'J013', 'J014', 'J018', 'J019', 'J020', 'J029', 'J030', 'J038', 'J039', 'J040', 'J041', 'J042', 'J050', 'J051', 'J060', 'J068', 'J069', 'J101', 'J111', 'J200', 'J201', 'J202', 'J203', 'J204', 'J205', 'J206', 'J207', 'J208', 'J209', 'H650', 'H651', 'H659', 'H660', 'H664', 'H669', 'H670', 'H671', 'H678', 'H720', 'H721', 'H722', 'H728', 'H729') AND (DIDSTD LIKE '1001%' OR DIDSTD LIKE '21001%')  GROUP BY B.PID,C.DATE_SERV ORDER BY C.DATE_SERV,CID ")
        ' Each result drives its own list, label and print button independently. An empty result
        ' clears the list, shows a count of 0 and disables that report.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData3(ds)
            Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport1.Enabled = True
        Else
            ListView2.Items.Clear()
            Label3.Text = "จำนวน 0 รายการ"
            cmdPrintReport1.Enabled = False
        End If
        ' The detail count shown is the number of person-day rows returned, not the number of drug
        ' items.
        If ds2.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds2)
            Label17.Text = "จำนวน " & ds2.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
    End Sub
    ' For RDU = 1 (ยาปฏิชีวนะโรคอุจาระร่วงเฉียบพลัน)
    Private Sub ShowData2()
        ' Works the same way as ShowData; only the diagnosis code list used in both queries
        ' differs.
        Dim STR_PROVIDER As String = ""
        If CheckBox1.Checked = True Then
            STR_PROVIDER = " AND C.PROVIDER = '" & MySqlHelper.EscapeString(Convert.ToString(Me.cboPROVIDER.SelectedValue)) & "'"
        Else
            STR_PROVIDER = ""
        End If
        Dim ds As DataSet = New DataSet
        Dim ds2 As DataSet = New DataSet
        ' Same monthly summary as in ShowData, with VALUE1 and VALUE2 counted over this routine's
        ' code list.
        ds = ClsBusiness.LC_BUSINESS.SELECT_TABLE("CONCAT(MONTH_NAME,SUBSTR(C.DATE_SERV,1,4)+543) AS LABEL,COUNT(DISTINCT(CASE WHEN DIAGCODE IN('A000','A001','A002','A009','A020', 'A030', 'A031', 'A032', 'A033','A038','A039','A040', 'A041', 'A042', 'A043','A044', 'A045', 'A046', 'A047','A048','A049','A050', 'A053','A054', 'A059', 'A080', 'A081', 'A082', 'A083','A084', 'A085','A09','A090','A099','K521','K528','K529') AND C.STATUS_AF <> '8' THEN C.SEQ END)) AS VALUE1,COUNT(DISTINCT(CASE WHEN DIAGCODE IN('A000','A001','A002','A009','A020', 'A030', 'A031', 'A032', 'A033','A038','A039','A040', 'A041', 'A042', 'A043','A044', 'A045', 'A046', 'A047','A048','A049','A050', 'A053','A054', 'A059', 'A080', 'A081', 'A082', 'A083','A084', 'A085','A09','A090','A099','K521','K528','K529')  AND (DIDSTD LIKE '1001%' OR DIDSTD LIKE '21001%') AND A.STATUS_AF <> '8' AND C.STATUS_AF <> '8' THEN A.SEQ END)) AS VALUE2", "m_diagnosis_opd C LEFT JOIN m_drug_opd A ON(C.SEQ = A.SEQ) JOIN l_month B ON(B.MONTH_ID = SUBSTR(C.DATE_SERV,5,2)) ", " WHERE (C.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND C.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) " & STR_PROVIDER & "  GROUP BY SUBSTR(C.DATE_SERV,1,6) ORDER BY C.DATE_SERV ")
        ds2 = ClsBusiness.LC_BUSINESS.SELECT_TABLE("A.PID,A.ROWID,B.HN,CID,PRENAME,NAME,LNAME,A.DATE_SERV,C.PROVIDER,C.SEQ,C.DIAGCODE", "m_person B JOIN m_diagnosis_opd C ON(B.PID = C.PID) LEFT JOIN m_drug_opd A ON(C.SEQ = A.SEQ)  ", " WHERE (C.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND C.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) " & STR_PROVIDER & " AND A.STATUS_AF <> '8' AND C.STATUS_AF <> '8'  AND DIAGCODE IN('A000','A001','A002','A009','A020', 'A030', 'A031', 'A032', 'A033','A038','A039','A040', 'A041', 'A042', 'A043','A044', 'A045', 'A046', 'A047','A048','A049','A050', 'A053','A054', 'A059', 'A080', 'A081', 'A082', 'A083','A084', 'A085','A09','A090','A099','K521','K528','K529') AND (DIDSTD LIKE '1001%' OR DIDSTD LIKE '21001%')  GROUP BY B.PID,C.DATE_SERV ORDER BY C.DATE_SERV,CID ")
        ' Result handling matches ShowData, so both code groups feed the same lists, labels and
        ' report tables.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData3(ds)
            Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport1.Enabled = True
        Else
            ListView2.Items.Clear()
            Label3.Text = "จำนวน 0 รายการ"
            cmdPrintReport1.Enabled = False
        End If
        If ds2.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds2)
            Label17.Text = "จำนวน " & ds2.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Shows one list row per month with visit count, antibiotic count and percentage, then a total
    ''' row. It also fills a string table for the summary report and stores it as the only table of
    ''' dsRpt2.
    ''' </summary>
    Private Sub DisplayData3(ByVal ds As DataSet)
        Dim temp() As String = Nothing
        Dim i As Integer = 0
        Dim R As Integer = 0
        Dim lvi As ListViewItem
        Dim _sum_p As Double = 0.0
        Dim _sum_Value1 As Integer = 0
        Dim _sum_Value2 As Integer = 0
        Try

            With ListView2
                .Items.Clear()
                .BeginUpdate()
                Dim Value1 As Integer
                Dim Value2 As Integer
                Dim _P As Double
                Dim _CC As Integer = 0

                Dim drow As DataRow
                Dim tblReport As DataTable = New DataTable
                Dim nRow As DataRow
                ' The report table always has sixteen string columns; this routine fills FIELD1 to
                ' FIELD5 and leaves the rest empty.
                Dim col1 As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
                Dim col2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
                Dim col3 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
                Dim col4 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
                Dim col5 As DataColumn = New DataColumn("FIELD5", Type.GetType("System.String"))
                Dim col6 As DataColumn = New DataColumn("FIELD6", Type.GetType("System.String"))
                Dim col7 As DataColumn = New DataColumn("FIELD7", Type.GetType("System.String"))
                Dim col8 As DataColumn = New DataColumn("FIELD8", Type.GetType("System.String"))
                Dim col9 As DataColumn = New DataColumn("FIELD9", Type.GetType("System.String"))
                Dim col10 As DataColumn = New DataColumn("FIELD10", Type.GetType("System.String"))
                Dim col11 As DataColumn = New DataColumn("FIELD11", Type.GetType("System.String"))
                Dim col12 As DataColumn = New DataColumn("FIELD12", Type.GetType("System.String"))
                Dim col13 As DataColumn = New DataColumn("FIELD13", Type.GetType("System.String"))
                Dim col14 As DataColumn = New DataColumn("FIELD14", Type.GetType("System.String"))
                Dim col15 As DataColumn = New DataColumn("FIELD15", Type.GetType("System.String"))
                Dim col16 As DataColumn = New DataColumn("FIELD16", Type.GetType("System.String"))

                tblReport.Clear()
                tblReport.Columns.Add(col1)
                tblReport.Columns.Add(col2)
                tblReport.Columns.Add(col3)
                tblReport.Columns.Add(col4)
                tblReport.Columns.Add(col5)
                tblReport.Columns.Add(col6)
                tblReport.Columns.Add(col7)
                tblReport.Columns.Add(col8)
                tblReport.Columns.Add(col9)
                tblReport.Columns.Add(col10)
                tblReport.Columns.Add(col11)
                tblReport.Columns.Add(col12)
                tblReport.Columns.Add(col13)
                tblReport.Columns.Add(col14)
                tblReport.Columns.Add(col15)
                tblReport.Columns.Add(col16)

                ' One pass per month row from the summary query, in the query's date order.
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    drow = ds.Tables(0).Rows(i)
                    ' Clearing on every pass keeps dsRpt2 free of the previous run's table, so the
                    ' single table added after the loop sits at index 0 for the print handler.
                    dsRpt2.Tables.Clear()
                    nRow = tblReport.NewRow
                    ' The list row is created from LABEL, the month-name-plus-year text built in
                    ' SQL.
                    lvi = .Items.Add(drow("LABEL"))
                    Value1 = drow("VALUE1")
                    If Not IsDBNull(Value1.ToString("#,##0")) Then
                        lvi.SubItems.Add(CInt(drow("VALUE1")).ToString("#,##0"))
                    Else
                        lvi.SubItems.Add("0")
                    End If
                    Value2 = drow("VALUE2")
                    If Not IsDBNull(Value2.ToString("#,##0")) Then
                        lvi.SubItems.Add(CInt(drow("VALUE2")).ToString("#,##0"))
                    Else
                        lvi.SubItems.Add("0")
                    End If
                    ' The percentage is antibiotic visits over diagnosis visits times 100. For
                    ' example VALUE1 = 40 and VALUE2 = 10 gives 10 * 100 / 40 = 25.00.
                    If Not IsDBNull(CDbl(drow("VALUE1"))) Then
                        _P = ((CDbl(drow("VALUE2")) * 100) / CDbl(drow("VALUE1")))
                        lvi.SubItems.Add(_P.ToString("#,##0.00"))
                    Else
                        lvi.SubItems.Add("0.00")
                    End If

                    ' Rows with an even index (0, 2, 4...) are tinted so that every other row is
                    ' shaded.
                    If lvi.Index Mod 2 = 0 Then
                        lvi.BackColor = Color.MintCream
                    End If
                    ' The running sums feed the total row added after the loop.
                    _sum_Value1 += CInt(drow("VALUE1"))
                    _sum_Value2 += CInt(drow("VALUE2"))
                    ' Every report row carries the same title and header text, chosen by RDU to
                    ' match the code list that was queried.
                    If RDU = "1" Then
                        nRow("FIELD1") = "รายงานแสดงอัตราการใช้ยาปฏิชีวนะในโรคอุจจาระร่วง แบบเฉียบพลัน"
                    Else
                        nRow("FIELD1") = "รายงานแสดงอัตราการใช้ยาปฏิชีวนะในโรคติดเชื้อที่ระบบการหายใจส่วนบน (URI) แบบเฉียบพลัน"
                    End If
                    ' The header combines the unit name looked up from vHcode, with its short
                    ' prefix replaced by the long form, and the picker dates in current-culture "d
                    ' MMM yyyy" form on a second line.
                    nRow("FIELD2") = "หน่วยบริการ : " & ClsBusiness.LC_BUSINESS.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & ControlChars.CrLf & "วันที่ตัดยอดรายงาน " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy")
                    nRow("FIELD3") = drow("LABEL")
                    nRow("FIELD4") = drow("VALUE1")
                    nRow("FIELD5") = drow("VALUE2")
                    tblReport.Rows.Add(nRow)
                Next
                .EndUpdate()
                ' The table is attached only after every row has been added, so the report sees
                ' the complete month list.
                dsRpt2.Tables.Add(tblReport)

                ' The total row is added after EndUpdate and is not tinted. It also does not go
                ' into the report table, which holds only the monthly rows.
                lvi = ListView2.Items.Add("รวม")
                lvi.SubItems.Add(_sum_Value1.ToString("#,##0"))
                lvi.SubItems.Add(_sum_Value2.ToString("#,##0"))
                ' The overall rate comes from the summed counts, not by averaging the monthly
                ' rates. For example months of 10/40 and 5/10 give 15 * 100 / 50 = 30.00.
                _sum_p = (_sum_Value2 * 100) / _sum_Value1
                lvi.SubItems.Add(_sum_p.ToString("#,##0.00"))

            End With
        Catch ex As Exception
            ' Any failure while building the list or table is reported in a message box. Whatever
            ' rows were added before the failure stay in the list.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the per-person list: one row per person and service date, with the decoded CID and
    ''' name, service date, diagnosis, antibiotic names and provider. It mirrors each row into the
    ''' report table stored in dsRpt for cmdPrintReport2.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim temp() As String = Nothing
        Dim i As Integer = 0
        Dim r As Integer = 0
        Dim lvi As ListViewItem
        Dim PERSON_NAME As String = ""
        Dim PTTYPE As String = ""
        Dim PID As String = ""
        Dim CID As String = ""
        Dim PERSON_NAME2 As String = ""
        Dim PTTYPE2 As String = ""
        Dim PID2 As String = ""
        Dim CID2 As String = ""
        Dim PERSON_NAME3 As String = ""
        Dim PTTYPE3 As String = ""
        Dim PID3 As String = ""
        Dim CID3 As String = ""
        Try

            With ListView1
                .Items.Clear()
                .BeginUpdate()
                Dim SEQ As String = ""
                Dim DATEX As String = ""
                Dim DATEX2 As String = ""
                Dim DIAGCODE As String = ""
                Dim DRUGLISTALL As String = ""
                Dim drow As DataRow
                Dim tblReport As DataTable = New DataTable
                Dim nRow As DataRow
                Dim col1 As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
                Dim col2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
                Dim col3 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
                Dim col4 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
                Dim col5 As DataColumn = New DataColumn("FIELD5", Type.GetType("System.String"))
                Dim col6 As DataColumn = New DataColumn("FIELD6", Type.GetType("System.String"))
                Dim col7 As DataColumn = New DataColumn("FIELD7", Type.GetType("System.String"))
                Dim col8 As DataColumn = New DataColumn("FIELD8", Type.GetType("System.String"))
                Dim col9 As DataColumn = New DataColumn("FIELD9", Type.GetType("System.String"))
                Dim col10 As DataColumn = New DataColumn("FIELD10", Type.GetType("System.String"))
                Dim col11 As DataColumn = New DataColumn("FIELD11", Type.GetType("System.String"))
                Dim col12 As DataColumn = New DataColumn("FIELD12", Type.GetType("System.String"))
                Dim col13 As DataColumn = New DataColumn("FIELD13", Type.GetType("System.String"))
                Dim col14 As DataColumn = New DataColumn("FIELD14", Type.GetType("System.String"))
                Dim col15 As DataColumn = New DataColumn("FIELD15", Type.GetType("System.String"))
                Dim col16 As DataColumn = New DataColumn("FIELD16", Type.GetType("System.String"))

                tblReport.Clear()
                tblReport.Columns.Add(col1)
                tblReport.Columns.Add(col2)
                tblReport.Columns.Add(col3)
                tblReport.Columns.Add(col4)
                tblReport.Columns.Add(col5)
                tblReport.Columns.Add(col6)
                tblReport.Columns.Add(col7)
                tblReport.Columns.Add(col8)
                tblReport.Columns.Add(col9)
                tblReport.Columns.Add(col10)
                tblReport.Columns.Add(col11)
                tblReport.Columns.Add(col12)
                tblReport.Columns.Add(col13)
                tblReport.Columns.Add(col14)
                tblReport.Columns.Add(col15)
                tblReport.Columns.Add(col16)

                For i = 0 To ds.Tables(0).Rows.Count - 1
                    drow = ds.Tables(0).Rows(i)
                    ' Cleared on each pass so that the table added after the loop is the only one
                    ' at index 0 when the report is printed.
                    dsRpt.Tables.Clear()
                    nRow = tblReport.NewRow
                    ' The running number comes from the loop position, not from the data, and is
                    ' reused as FIELD3 in the report.
                    Dim INX As String = (i + 1).ToString
                    lvi = .Items.Add(INX)
                    ' ROWID goes into the hidden zero-width column set up at load time.
                    If Not IsDBNull(drow("ROWID")) Then
                        lvi.SubItems.Add(drow("ROWID"))
                    Else
                        lvi.SubItems.Add("")
                    End If
                    ' CID is stored encoded and goes through Decode. If decoding throws, the list
                    ' shows an error text and the report gets an empty CID instead of stopping the
                    ' whole run.
                    If Not IsDBNull(drow("CID")) Then
                        Try
                            lvi.SubItems.Add(Decode(drow("CID")))
                            CID = Decode(drow("CID"))
                        Catch ex As Exception
                            lvi.SubItems.Add("ข้อมูลผิดพลาด")
                            CID = ""
                        End Try
                    Else
                        lvi.SubItems.Add("-")
                        CID = ""
                    End If
                    If Not IsDBNull(drow("PID")) Then
                        lvi.SubItems.Add(drow("PID"))
                    Else
                        lvi.SubItems.Add("-")
                    End If
                    ' The prename code is turned into its text through a lookup, then joined with
                    ' the decoded first and last names for both the list and FIELD6.
                    If Not IsDBNull(drow("PRENAME")) Then
                        PERSON_NAME = ClsBusiness.LC_BUSINESS.SELECT_NAME_PRENAME(drow("PRENAME"))
                    End If
                    ' A decode failure on either name part replaces the whole name with an error
                    ' text in the list and an empty name in the report.
                    Try
                        lvi.SubItems.Add(PERSON_NAME & Decode(drow("NAME")) & " " & Decode(drow("LNAME")))
                        PERSON_NAME2 = PERSON_NAME & Decode(drow("NAME")) & " " & Decode(drow("LNAME"))
                    Catch ex As Exception
                        lvi.SubItems.Add("ข้อมูลผิดพลาด")
                        PERSON_NAME2 = ""
                    End Try

                    ' DATE_SERV is shifted back by 543 years before parsing in the current
                    ' culture. For example 20240115 becomes 2567 & 0115 = 25670115. The raw value
                    ' fills the hidden column, the long form the visible one, and a short "d MMM
                    ' yy" form goes to the report.
                    If Not IsDBNull(drow("DATE_SERV")) Then
                        lvi.SubItems.Add(drow("DATE_SERV"))
                        lvi.SubItems.Add(DateTime.ParseExact(CDbl(drow("DATE_SERV").ToString.Substring(0, 4)) + 543 & drow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        DATEX = DateTime.ParseExact(CDbl(drow("DATE_SERV").ToString.Substring(0, 4)) + 543 & drow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    Else
                        lvi.SubItems.Add("")
                        lvi.SubItems.Add("")
                    End If
                    If Not IsDBNull(drow("DIAGCODE")) Then
                        lvi.SubItems.Add(drow("DIAGCODE"))
                    Else
                        lvi.SubItems.Add("")
                    End If
                    ' A second query per row fetches the names of this person's drugs on this
                    ' visit SEQ with the same DIDSTD prefixes and STATUS_AF filter. This makes one
                    ' extra database call per listed row.
                    Dim ds3 As DataSet
                    ds3 = ClsBusiness.LC_BUSINESS.SELECT_TABLE("A.DNAME", "m_drug_opd A  ", "WHERE PID = '" & MySqlHelper.EscapeString(Convert.ToString(drow("PID"))) & "' AND (DIDSTD LIKE '1001%' OR DIDSTD LIKE '21001%') AND STATUS_AF <> '8' AND SEQ = '" & MySqlHelper.EscapeString(Convert.ToString(drow("SEQ"))) & "'")
                    Dim DRUGLIST As String
                    ' Each drug name is followed by a closing parenthesis, and names after the
                    ' first go on new lines. For example names X and Y give X) and Y) on two
                    ' lines.
                    If ds3.Tables(0).Rows.Count > 0 Then
                        For K = 0 To ds3.Tables(0).Rows.Count - 1
                            If K = 0 Then
                                DRUGLIST = ds3.Tables(0).Rows(K)("DNAME") & ")"
                            Else
                                DRUGLIST = DRUGLIST & ControlChars.CrLf & ds3.Tables(0).Rows(K)("DNAME") & ")"
                            End If
                        Next
                    Else
                        DRUGLIST = drow("DNAME")
                    End If
                    lvi.SubItems.Add(DRUGLIST)
                    ' The provider code is turned into a name through a lookup; a null code leaves
                    ' the cell empty. The same lookup is repeated for FIELD9 below.
                    If Not IsDBNull(drow("PROVIDER")) Then
                        lvi.SubItems.Add(ClsBusiness.LC_BUSINESS.SELECT_NAME_PROVIDER(drow("PROVIDER")))
                    Else
                        lvi.SubItems.Add("")
                    End If
                    ' Even-index rows are tinted yellow, alternating with the default background.
                    If lvi.Index Mod 2 = 0 Then
                        lvi.BackColor = Color.FromArgb(255, 255, 128)
                    End If
                    ' The list title follows RDU, the same way as in the summary report.
                    If RDU = "1" Then
                        nRow("FIELD1") = "รายชื่อผู้ที่ได้รับยาปฏิชีวนะในโรคอุจจาระร่วง แบบเฉียบพลัน"
                    Else
                        nRow("FIELD1") = "รายชื่อผู้ที่ได้รับยาปฏิชีวนะในโรคติดเชื้อที่ระบบการหายใจส่วนบน (URI) แบบเฉียบพลัน"
                    End If
                    nRow("FIELD2") = "หน่วยบริการ : " & ClsBusiness.LC_BUSINESS.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & ControlChars.CrLf & "วันที่ตัดยอดรายงาน " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy")
                    ' FIELD3 to FIELD10 hold the running number, decoded CID, PID, full name,
                    ' short date, diagnosis, provider name and drug list.
                    nRow("FIELD3") = (i + 1).ToString
                    nRow("FIELD4") = CID
                    nRow("FIELD5") = drow("PID")
                    nRow("FIELD6") = PERSON_NAME2
                    nRow("FIELD7") = DATEX
                    nRow("FIELD8") = drow("DIAGCODE")
                    If Not IsDBNull(drow("PROVIDER")) Then
                        nRow("FIELD9") = ClsBusiness.LC_BUSINESS.SELECT_NAME_PROVIDER(drow("PROVIDER"))
                    Else
                        nRow("FIELD9") = ""
                    End If
                    nRow("FIELD10") = DRUGLIST
                    tblReport.Rows.Add(nRow)
                Next
                .EndUpdate()
                ' The filled table becomes the only table of dsRpt, which cmdPrintReport2 reads as
                ' Tables(0).
                dsRpt.Tables.Add(tblReport)
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the monthly summary report. It binds the table built by DisplayData3 to the data
    ''' source name DataSet20F, which the report file is expected to use.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim frm As New frmReportView
        Dim rptID1 As New ReportParameter("RateId")
        ' The report definition is loaded from the Reports folder under the application startup
        ' path.
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptAntibiotic1.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()

        ' The shared data source object gets its name and table again on every click, and the new
        ' viewer's data source list is cleared before it is added.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1" the viewer is set up but not shown; otherwise it opens
        ' as a modal dialog.
        If ClsLicense.strForTest = "1" Then

        Else
            frm.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Opens the per-person report the same way, from rptAntibiotic2.rdlc, using the table
    ''' DisplayData2 stored in dsRpt.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        Dim frm As New frmReportView
        Dim rptID1 As New ReportParameter("RateId")
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptAntibiotic2.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        ' Both reports use the same data source name, so the shared ReportDataSource is pointed at
        ' this report's table just before it is added.
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then

        Else
            frm.ShowDialog()
        End If

    End Sub
End Class
