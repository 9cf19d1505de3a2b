' Builds a dental-service report form. The process button runs two aggregate queries over dental
' procedures in the chosen date range: one is grouped by service month and one covers the whole
' range. It then shows person, visit and procedure counts per month for all ages and for four age
' bands, followed by a total row. Committing a choice in cboSelect runs a detail query for one age
' band and lists each procedure record. Both display routines also build a string-only DataTable
' in the shared dsRpt field, which the two print buttons pass to a local RDLC report. ShowData2
' must run before ShowData because the total row reads the whole-range counts that ShowData2
' leaves in dsx.
Imports Microsoft.Reporting.WinForms

Public Class frmRptDentAge

    ''' <summary>
    ''' Result of ShowData2's whole-range query. DisplayData reads only its first row, for the
    ''' distinct-person figures on every report row and in the total row, so it has to be filled
    ''' before DisplayData runs.
    ''' </summary>
    Dim dsx As DataSet
    ''' <summary>
    ''' Report data shared by both display routines and both print handlers. Each display routine
    ''' clears it and adds its own table, so a print button sends whichever table was built last.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is an Object and its Name and value members are reached by
    ''' late binding. The same instance is renamed and rebound by each print handler.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource

    ''' <summary>
    ''' Prepares the form: both print buttons start disabled until a query returns rows, the two
    ''' list views get their headers, and the provider combo is bound to the provider lookup.
    ''' </summary>
    Private Sub frmRptDentAge_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdPrint.Enabled = False
        ' cmdPrintReport2 is enabled only after a detail query in
        ' cboSelect_SelectionChangeCommitted returns rows, and cmdPrint only after ShowData does.
        cmdPrintReport2.Enabled = False

        ' ListView1 has one month column and then three columns per group: all ages first, then
        ' the 0-2, 3-5, 6-14 and over-60 bands, each as persons, visits and procedures.
        ' DisplayData adds sub-items in exactly this order, so adding or moving a header means
        ' changing both places.
        With ListView1
            .Columns.Add("เดือน", 80, HorizontalAlignment.Center)
            .Columns.Add("ทั้งหมด (คน)", 100, HorizontalAlignment.Center)
            .Columns.Add("ทั้งหมด (ราย/ครั้ง)", 100, HorizontalAlignment.Center)
            .Columns.Add("ทั้งหมด (งาน)", 100, HorizontalAlignment.Center)
            .Columns.Add("0-2 ปี (คน)", 100, HorizontalAlignment.Center)
            .Columns.Add("0-2 ปี (ราย/ครั้ง)", 100, HorizontalAlignment.Center)
            .Columns.Add("0-2 ปี (งาน)", 100, HorizontalAlignment.Center)
            .Columns.Add("3-5 ปี (คน)", 100, HorizontalAlignment.Center)
            .Columns.Add("3-5 ปี (ราย/ครั้ง)", 100, HorizontalAlignment.Center)
            .Columns.Add("3-5 ปี (งาน)", 100, HorizontalAlignment.Center)
            .Columns.Add("6-14 ปี (คน)", 100, HorizontalAlignment.Center)
            .Columns.Add("6-14 ปี (ราย/ครั้ง)", 100, HorizontalAlignment.Center)
            .Columns.Add("6-14 ปี (งาน)", 100, HorizontalAlignment.Center)
            .Columns.Add("> 60 ปี (คน)", 100, HorizontalAlignment.Center)
            .Columns.Add("> 60 ปี (ราย/ครั้ง)", 100, HorizontalAlignment.Center)
            .Columns.Add("> 60 ปี (งาน)", 100, HorizontalAlignment.Center)
        End With

        ' Details view is required for the added columns to appear at all.
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            .Columns.Add("ลำดับ", 80, HorizontalAlignment.Center)
            ' Columns of width 0 (ROWID, HN and DATE_SERV) are hidden but still receive a sub-item
            ' from DisplayData2. That keeps every later sub-item under its own header, so removing
            ' one of them would shift the rest.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("อายุ", 120, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("สถานที่รับบริการ", 100, HorizontalAlignment.Left)
            .Columns.Add("กิจกรรม", 150, HorizontalAlignment.Left)
            .Columns.Add("ผู้ให้บริการ", 100, HorizontalAlignment.Left)
            .Columns.Add("วันที่บันทึกข้อมูล", 100, HorizontalAlignment.Left)
        End With

        ListView2.View = View.Details
        ListView2.GridLines = True
        Dim dsData As DataSet
        ' Loads providers with STATUS '1', STATUS_AF other than '8' and PROVIDERTYPE '02' or '06',
        ' ordered by name. The prename text is joined in front of the name to form PROVIDER_NAME,
        ' which is displayed while PROVIDER is the value.
        dsData = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(B.PRENAME,NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' AND STATUS_AF <> '8'  AND PROVIDERTYPE IN('02','06')  ORDER BY NAME")
        With cboPROVIDER
            ' With no rows the combo stays unbound, so SelectedValue is Nothing and a ticked
            ' provider filter compares against an empty string after SqlEscape.
            If dsData.Tables(0).Rows.Count > 0 Then
                .DataSource = dsData.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = 0
            End If
        End With
    End Sub

    ''' <summary>
    ''' Runs the aggregate query grouped by the first six characters of DATE_SERV, one row per
    ''' yyyymm, and passes the rows to DisplayData. With no rows it empties ListView1 and disables
    ''' cmdPrint instead. The provider and procedure fragments use alias B because m_procedure_opd
    ''' is B in this query's FROM clause.
    ''' </summary>
    Private Sub ShowData()
        Dim where_provider2 As String = ""
        Dim where_procedure As String = ""
        Dim ds As DataSet

        ' The provider filter applies only when CheckBox1 is ticked. The selected value goes
        ' through SqlEscape before it is placed between the quotes.
        If CheckBox1.Checked = True Then
            where_provider2 = " AND B.PROVIDER = '" & SqlEscape(cboPROVIDER.SelectedValue) & "'"
        Else
            where_provider2 = ""
        End If

        ' Each cboProced index maps to a fixed list of procedure codes; index 7 matches on the
        ' first five characters of the code instead. An index outside 0 to 8, or an unticked
        ' chkProced, leaves the fragment empty, and the query is then not filtered by procedure.
        ' The same mapping is repeated in ShowData2 and in cboSelect_SelectionChangeCommitted and
        ' must stay in step across all three.
        If chkProced.Checked = True Then
            If cboProced.SelectedIndex = 0 Then
                where_procedure = " AND B.PROCEDCODE IN('2330011') "
            ElseIf cboProced.SelectedIndex = 1 Then
                where_procedure = " AND B.PROCEDCODE IN('2377030','2387030') "
            ElseIf cboProced.SelectedIndex = 2 Then
                where_procedure = " AND B.PROCEDCODE IN('2377020','2377021','2387020','2387021') "
            ElseIf cboProced.SelectedIndex = 3 Then
                where_procedure = " AND B.PROCEDCODE IN('2377040','2387040') "
            ElseIf cboProced.SelectedIndex = 4 Then
                where_procedure = " AND B.PROCEDCODE IN('2338610') "
            ElseIf cboProced.SelectedIndex = 5 Then
                where_procedure = " AND B.PROCEDCODE IN('2338610') "
            ElseIf cboProced.SelectedIndex = 6 Then
                where_procedure = " AND B.PROCEDCODE IN('2372700','2382770') "
            ElseIf cboProced.SelectedIndex = 7 Then
                where_procedure = " AND SUBSTR(B.PROCEDCODE,1,5) IN('23771','23871') "
            ElseIf cboProced.SelectedIndex = 8 Then
                where_procedure = " AND B.PROCEDCODE IN('2277310','2287310') "
            End If
        End If

        ' Age in whole years at the visit is the year of DATE_SERV minus the year of BIRTH, less 1
        ' when the service month-day sorts before the birth month-day (in MySQL the comparison
        ' yields 1 or 0). For example, BIRTH 20150610 and DATE_SERV 20200301 give 5 - 1 = 4, so
        ' the row counts in the 3-5 band. P counts distinct PID, C counts distinct SEQ and m
        ' counts procedure rows. Ages 15 to 59 fall in no band but still count in the all-ages
        ' columns.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("SUBSTR(A.DATE_SERV,1,6) AS MONTH_SERV,SUBSTR(A.DATE_SERV,1,4)+543 AS YEAR_SERV,SUBSTR(A.DATE_SERV,5,2) AS MONTH_SERV2,COUNT(B.PID) AS COUNT_ALL,COUNT(DISTINCT(A.PID)) AS P_COUNT1,COUNT(DISTINCT(A.SEQ)) AS C_COUNT1,COUNT(B.PROCEDCODE) AS m_COUNT1,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 0  AND (DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 2 ) THEN A.PID END)) AS P_COUNT2,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 0  AND (DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 2 ) THEN A.SEQ END)) AS C_COUNT2,COUNT(CASE WHEN  ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 0  AND (DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 2 ) THEN B.PROCEDCODE END) AS m_COUNT2,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 3  AND (DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 5 ) THEN A.PID END)) AS P_COUNT3,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 3  AND (DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 5 ) THEN A.SEQ END)) AS C_COUNT3,COUNT(CASE WHEN  ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 3  AND (DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 5 ) THEN B.PROCEDCODE END) AS m_COUNT3,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 6  AND (DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 14 ) THEN A.PID END)) AS P_COUNT4,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 6  AND (DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 14 ) THEN A.SEQ END)) AS C_COUNT4,COUNT(CASE WHEN  ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 6  AND (DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 14 ) THEN B.PROCEDCODE END) AS m_COUNT4,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60 ) THEN A.PID END)) AS P_COUNT5,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60 ) THEN A.SEQ END)) AS C_COUNT5,COUNT(CASE WHEN  ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60 ) THEN B.PROCEDCODE END) AS m_COUNT5", " m_service A JOIN m_procedure_opd B ON(A.SEQ = B.SEQ) JOIN l_icd9 C ON(B.PROCEDCODE = C.CODE) JOIN m_person D ON(A.PID = D.PID)", " WHERE (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND C.DENTAL = 'Y'  AND B.STATUS_AF <> '8'  " & where_provider2 & "" & where_procedure & " AND PROVIDER IN(SELECT PROVIDER FROM m_provider WHERE PROVIDERTYPE IN('02','06')) GROUP BY SUBSTR(A.DATE_SERV,1,6) ")
        ' DisplayData reads dsx as well as ds, so this branch relies on ShowData2 having run
        ' first, which cmdProcess_Click arranges.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            cmdPrint.Enabled = True
        Else
            ' With no rows the previous month list is removed and cmdPrint is disabled, so the age
            ' report cannot be opened over an empty list.
            ListView1.Items.Clear()
            cmdPrint.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Runs the same aggregate columns as ShowData with identical filters, but groups by A.HOSPCODE
    ''' instead of by month and stores the result in dsx. Distinct persons per month cannot be
    ''' summed into a period total, because a person seen in several months would be counted once
    ''' per month. DisplayData therefore takes the period's distinct-person counts from this result.
    ''' </summary>
    Private Sub ShowData2()
        Dim where_provider2 As String = ""
        Dim where_procedure As String = ""

        ' The filters are built exactly as in ShowData so that dsx and the monthly rows describe
        ' the same set of records; a change in one must be made in the other.
        If CheckBox1.Checked = True Then
            where_provider2 = " AND B.PROVIDER = '" & SqlEscape(cboPROVIDER.SelectedValue) & "'"
        Else
            where_provider2 = ""
        End If

        If chkProced.Checked = True Then
            If cboProced.SelectedIndex = 0 Then
                where_procedure = " AND B.PROCEDCODE IN('2330011') "
            ElseIf cboProced.SelectedIndex = 1 Then
                where_procedure = " AND B.PROCEDCODE IN('2377030','2387030') "
            ElseIf cboProced.SelectedIndex = 2 Then
                where_procedure = " AND B.PROCEDCODE IN('2377020','2377021','2387020','2387021') "
            ElseIf cboProced.SelectedIndex = 3 Then
                where_procedure = " AND B.PROCEDCODE IN('2377040','2387040') "
            ElseIf cboProced.SelectedIndex = 4 Then
                where_procedure = " AND B.PROCEDCODE IN('2338610') "
            ElseIf cboProced.SelectedIndex = 5 Then
                where_procedure = " AND B.PROCEDCODE IN('2338610') "
            ElseIf cboProced.SelectedIndex = 6 Then
                where_procedure = " AND B.PROCEDCODE IN('2372700','2382770') "
            ElseIf cboProced.SelectedIndex = 7 Then
                where_procedure = " AND SUBSTR(B.PROCEDCODE,1,5) IN('23771','23871') "
            ElseIf cboProced.SelectedIndex = 8 Then
                where_procedure = " AND B.PROCEDCODE IN('2277310','2287310') "
            End If
        End If

        Try

            ' Each date bound is rebuilt from its picker as yyyyMMdd text with 543 taken off the
            ' year, then compared unquoted against DATE_SERV. For example, picker text 25670115
            ' gives 2567 - 543 = 2024 followed by 0115, so the bound is 20240115. Both bounds are
            ' inclusive.
            dsx = ClsBusiness.Lc_Business.SELECT_TABLE(" COUNT(B.PID) AS COUNT_ALL,COUNT(DISTINCT(A.PID)) AS P_COUNT1,COUNT(DISTINCT(A.SEQ)) AS C_COUNT1,COUNT(B.PROCEDCODE) AS m_COUNT1,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 0  AND (DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 2 ) THEN A.PID END)) AS P_COUNT2,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 0  AND (DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 2 ) THEN A.SEQ END)) AS C_COUNT2,COUNT(CASE WHEN  ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 0  AND (DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 2 ) THEN B.PROCEDCODE END) AS m_COUNT2,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 3  AND (DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 5 ) THEN A.PID END)) AS P_COUNT3,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 3  AND (DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 5 ) THEN A.SEQ END)) AS C_COUNT3,COUNT(CASE WHEN  ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 3  AND (DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 5 ) THEN B.PROCEDCODE END) AS m_COUNT3,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 6  AND (DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 14 ) THEN A.PID END)) AS P_COUNT4,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 6  AND (DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 14 ) THEN A.SEQ END)) AS C_COUNT4,COUNT(CASE WHEN  ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 6  AND (DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 14 ) THEN B.PROCEDCODE END) AS m_COUNT4,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60 ) THEN A.PID END)) AS P_COUNT5,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60 ) THEN A.SEQ END)) AS C_COUNT5,COUNT(CASE WHEN  ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60 ) THEN B.PROCEDCODE END) AS m_COUNT5", " m_service A JOIN m_procedure_opd B ON(A.SEQ = B.SEQ) JOIN l_icd9 C ON(B.PROCEDCODE = C.CODE) JOIN m_person D ON(A.PID = D.PID)", " WHERE (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND C.DENTAL = 'Y'  AND B.STATUS_AF <> '8'  " & where_provider2 & "" & where_procedure & " AND PROVIDER IN(SELECT PROVIDER FROM m_provider WHERE PROVIDERTYPE IN('02','06')) GROUP BY A.HOSPCODE ")

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fills ListView1 with one row per month from ds plus a closing total row, and builds the
    ''' 26-column string DataTable that goes into dsRpt for rptDentalAge.rdlc. Visit and procedure
    ''' totals are summed across the months, while distinct-person totals come from dsx.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim SubStr() As String = Nothing
        Dim mss As String
        Dim i As Integer
        Dim lvItem As ListViewItem
        Dim C_COUNT1 As Integer = 0
        Dim M_COUNT1 As Integer = 0
        Dim c_COUNT2 As Integer = 0
        Dim m_COUNT2 As Integer = 0
        Dim c_COUNT3 As Integer = 0
        Dim m_COUNT3 As Integer = 0
        Dim c_COUNT4 As Integer = 0
        Dim m_COUNT4 As Integer = 0
        Dim c_COUNT5 As Integer = 0
        Dim m_COUNT5 As Integer = 0

        Dim ALL_COUNT1 As Integer = 0
        Dim ALL_COUNT2 As Integer = 0
        Dim ALL_COUNT3 As Integer = 0
        Dim ALL_COUNT4 As Integer = 0
        Dim ALL_COUNT5 As Integer = 0

        Dim all_ALL_COUNT1 As Integer = 0
        Dim all_ALL_COUNT2 As Integer = 0
        Dim all_ALL_COUNT3 As Integer = 0
        Dim all_ALL_COUNT4 As Integer = 0
        Dim all_ALL_COUNT5 As Integer = 0

        ' Running sums of visits and procedures per group, added month by month and shown in the
        ' total row. Each visit falls in a single month, so summing these does not count a visit
        ' twice.
        Dim all_C_COUNT1 As Integer = 0
        Dim all_C_COUNT2 As Integer = 0
        Dim all_C_COUNT3 As Integer = 0
        Dim all_C_COUNT4 As Integer = 0
        Dim all_C_COUNT5 As Integer = 0

        Dim all_M_COUNT1 As Integer = 0
        Dim all_M_COUNT2 As Integer = 0
        Dim all_M_COUNT3 As Integer = 0
        Dim all_M_COUNT4 As Integer = 0
        Dim all_M_COUNT5 As Integer = 0

        ' Report table with string columns only. F1 and F2 hold header text, F3 the month label,
        ' F4 to F18 the month's figures and F19 to F23 the period's distinct-person totals; F24 to
        ' F26 are not written here.
        Dim dtRpt As New DataTable

        dtRpt.Clear()
        Dim COL_F1 As New DataColumn("F1", Type.GetType("System.String"))
        Dim COL_F2 As New DataColumn("F2", Type.GetType("System.String"))
        Dim COL_F3 As New DataColumn("F3", Type.GetType("System.String"))
        Dim COL_F4 As New DataColumn("F4", Type.GetType("System.String"))
        Dim COL_F5 As New DataColumn("F5", Type.GetType("System.String"))
        Dim COL_F6 As New DataColumn("F6", Type.GetType("System.String"))
        Dim COL_F7 As New DataColumn("F7", Type.GetType("System.String"))
        Dim COL_F8 As New DataColumn("F8", Type.GetType("System.String"))
        Dim COL_F9 As New DataColumn("F9", Type.GetType("System.String"))
        Dim COL_F10 As New DataColumn("F10", Type.GetType("System.String"))
        Dim COL_F11 As New DataColumn("F11", Type.GetType("System.String"))
        Dim COL_F12 As New DataColumn("F12", Type.GetType("System.String"))
        Dim COL_F13 As New DataColumn("F13", Type.GetType("System.String"))
        Dim COL_F14 As New DataColumn("F14", Type.GetType("System.String"))
        Dim COL_F15 As New DataColumn("F15", Type.GetType("System.String"))
        Dim COL_F16 As New DataColumn("F16", Type.GetType("System.String"))
        Dim COL_F17 As New DataColumn("F17", Type.GetType("System.String"))
        Dim COL_F18 As New DataColumn("F18", Type.GetType("System.String"))
        Dim COL_F19 As New DataColumn("F19", Type.GetType("System.String"))
        Dim COL_F20 As New DataColumn("F20", Type.GetType("System.String"))
        Dim COL_F21 As New DataColumn("F21", Type.GetType("System.String"))
        Dim COL_F22 As New DataColumn("F22", Type.GetType("System.String"))
        Dim COL_F23 As New DataColumn("F23", Type.GetType("System.String"))
        Dim COL_F24 As New DataColumn("F24", Type.GetType("System.String"))
        Dim COL_F25 As New DataColumn("F25", Type.GetType("System.String"))
        Dim COL_F26 As New DataColumn("F26", Type.GetType("System.String"))

        dtRpt.Columns.Add(COL_F1)
        dtRpt.Columns.Add(COL_F2)
        dtRpt.Columns.Add(COL_F3)
        dtRpt.Columns.Add(COL_F4)
        dtRpt.Columns.Add(COL_F5)
        dtRpt.Columns.Add(COL_F6)
        dtRpt.Columns.Add(COL_F7)
        dtRpt.Columns.Add(COL_F8)
        dtRpt.Columns.Add(COL_F9)
        dtRpt.Columns.Add(COL_F10)
        dtRpt.Columns.Add(COL_F11)
        dtRpt.Columns.Add(COL_F12)
        dtRpt.Columns.Add(COL_F13)
        dtRpt.Columns.Add(COL_F14)
        dtRpt.Columns.Add(COL_F15)
        dtRpt.Columns.Add(COL_F16)
        dtRpt.Columns.Add(COL_F17)
        dtRpt.Columns.Add(COL_F18)
        dtRpt.Columns.Add(COL_F19)
        dtRpt.Columns.Add(COL_F20)
        dtRpt.Columns.Add(COL_F21)
        dtRpt.Columns.Add(COL_F22)
        dtRpt.Columns.Add(COL_F23)
        dtRpt.Columns.Add(COL_F24)
        dtRpt.Columns.Add(COL_F25)
        dtRpt.Columns.Add(COL_F26)

        Try
            ListView1.Items.Clear()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(i)
                    mss = "'"
                    ' Turns MONTH_SERV (yyyymm) into a Thai month abbreviation followed by the
                    ' last two digits of the year plus 543. For example, 202410 gives 2024 + 543 =
                    ' 2567, so the label is the October abbreviation and 67. A month part that
                    ' matches none of the twelve cases leaves mss as a single quote.
                    If .Item("MONTH_SERV").ToString.Substring(4, 2) = "10" Then
                        mss = "ต.ค. " & CStr(CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "11" Then
                        mss = "พ.ย. " & CStr(CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "12" Then
                        mss = "ธ.ค. " & CStr(CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "01" Then
                        mss = "ม.ค. " & CStr(CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "02" Then
                        mss = "ก.พ. " & CStr(CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "03" Then
                        mss = "มี.ค. " & CStr(CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "04" Then
                        mss = "เม.ย. " & CStr(CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "05" Then
                        mss = "พ.ค. " & CStr(CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "06" Then
                        mss = "มิ.ย. " & CStr(CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "07" Then
                        mss = "ก.ค. " & CStr(CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "08" Then
                        mss = "ส.ค. " & CStr(CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "09" Then
                        mss = "ก.ย. " & CStr(CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    End If

                    ' The sub-items below follow the ListView1 header order set in Load. A NULL
                    ' count shows as 0, and other counts get thousands separators, for example
                    ' 1234 becomes 1,234.
                    lvItem = ListView1.Items.Add(mss)
                    If Not IsDBNull(.Item("P_COUNT1")) Then
                        lvItem.SubItems.Add(CInt(.Item("P_COUNT1")).ToString("#,##0"))
                    Else
                        lvItem.SubItems.Add("0")
                    End If

                    If Not IsDBNull(.Item("C_COUNT1")) Then
                        lvItem.SubItems.Add(CInt(.Item("C_COUNT1")).ToString("#,##0"))
                    Else
                        lvItem.SubItems.Add("0")
                    End If

                    If Not IsDBNull(.Item("M_COUNT1")) Then
                        lvItem.SubItems.Add(CInt(.Item("M_COUNT1")).ToString("#,##0"))
                    Else
                        lvItem.SubItems.Add("0")
                    End If

                    If Not IsDBNull(.Item("P_COUNT2")) Then
                        lvItem.SubItems.Add(CInt(.Item("P_COUNT2")).ToString("#,##0"))
                    Else
                        lvItem.SubItems.Add("0")
                    End If

                    If Not IsDBNull(.Item("C_COUNT2")) Then
                        lvItem.SubItems.Add(CInt(.Item("C_COUNT2")).ToString("#,##0"))
                    Else
                        lvItem.SubItems.Add("0")
                    End If

                    If Not IsDBNull(.Item("M_COUNT2")) Then
                        lvItem.SubItems.Add(CInt(.Item("M_COUNT2")).ToString("#,##0"))
                    Else
                        lvItem.SubItems.Add("0")
                    End If

                    If Not IsDBNull(.Item("P_COUNT3")) Then
                        lvItem.SubItems.Add(CInt(.Item("P_COUNT3")).ToString("#,##0"))
                    Else
                        lvItem.SubItems.Add("0")
                    End If

                    If Not IsDBNull(.Item("C_COUNT3")) Then
                        lvItem.SubItems.Add(CInt(.Item("C_COUNT3")).ToString("#,##0"))
                    Else
                        lvItem.SubItems.Add("0")
                    End If

                    If Not IsDBNull(.Item("M_COUNT3")) Then
                        lvItem.SubItems.Add(CInt(.Item("M_COUNT3")).ToString("#,##0"))
                    Else
                        lvItem.SubItems.Add("0")
                    End If

                    If Not IsDBNull(.Item("P_COUNT4")) Then
                        lvItem.SubItems.Add(CInt(.Item("P_COUNT4")).ToString("#,##0"))
                    Else
                        lvItem.SubItems.Add("0")
                    End If

                    If Not IsDBNull(.Item("C_COUNT4")) Then
                        lvItem.SubItems.Add(CInt(.Item("C_COUNT4")).ToString("#,##0"))
                    Else
                        lvItem.SubItems.Add("0")
                    End If

                    If Not IsDBNull(.Item("M_COUNT4")) Then
                        lvItem.SubItems.Add(CInt(.Item("M_COUNT4")).ToString("#,##0"))
                    Else
                        lvItem.SubItems.Add("0")
                    End If

                    If Not IsDBNull(.Item("P_COUNT5")) Then
                        lvItem.SubItems.Add(CInt(.Item("P_COUNT5")).ToString("#,##0"))
                    Else
                        lvItem.SubItems.Add("0")
                    End If

                    If Not IsDBNull(.Item("C_COUNT5")) Then
                        lvItem.SubItems.Add(CInt(.Item("C_COUNT5")).ToString("#,##0"))
                    Else
                        lvItem.SubItems.Add("0")
                    End If

                    If Not IsDBNull(.Item("M_COUNT5")) Then
                        lvItem.SubItems.Add(CInt(.Item("M_COUNT5")).ToString("#,##0"))
                    Else
                        lvItem.SubItems.Add("0")
                    End If

                    ' Every other row, starting with the first, gets a tinted background.
                    If lvItem.Index Mod 2 = 0 Then lvItem.BackColor = Color.MintCream

                    ' COUNT never yields NULL, so these raw values are always numeric and CInt can
                    ' convert them without a DBNull check.
                    all_C_COUNT1 += CInt(ds.Tables(0).Rows(i)("C_COUNT1"))
                    all_M_COUNT1 += CInt(ds.Tables(0).Rows(i)("M_COUNT1"))

                    all_C_COUNT2 += CInt(ds.Tables(0).Rows(i)("C_COUNT2"))
                    all_M_COUNT2 += CInt(ds.Tables(0).Rows(i)("M_COUNT2"))

                    all_C_COUNT3 += CInt(ds.Tables(0).Rows(i)("C_COUNT3"))
                    all_M_COUNT3 += CInt(ds.Tables(0).Rows(i)("M_COUNT3"))

                    all_C_COUNT4 += CInt(ds.Tables(0).Rows(i)("C_COUNT4"))
                    all_M_COUNT4 += CInt(ds.Tables(0).Rows(i)("M_COUNT4"))

                    all_C_COUNT5 += CInt(ds.Tables(0).Rows(i)("C_COUNT5"))
                    all_M_COUNT5 += CInt(ds.Tables(0).Rows(i)("M_COUNT5"))

                    ' dsRpt is cleared on each pass and dtRpt is attached only after the loop, so
                    ' once the loop finishes dsRpt holds exactly one table.
                    dsRpt.Tables.Clear()
                    Dim dr_RPT As DataRow
                    dr_RPT = dtRpt.NewRow

                    ' F1 header: the facility name from SELECT_NAME_HCODE, with the short form
                    ' รพ.สต. replaced by its full wording. Every row carries the same header text.
                    dr_RPT("F1") = "สถานบริการ " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")

                    ' F2 states the processing date range and is prefixed by the provider name
                    ' when the provider filter is on. The dates are formatted with the current
                    ' culture.
                    If CheckBox1.Checked = False Then
                        dr_RPT("F2") = "ประมวลผลตั้งแต่วันที่ " & DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMMM yyyy")
                    Else
                        dr_RPT("F2") = "ผู้ให้บริการ " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(cboPROVIDER.SelectedValue) & "   ประมวลผลตั้งแต่วันที่ " & DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMMM yyyy")
                    End If

                    dr_RPT("F3") = mss
                    ' F4 to F18 take the month's raw values in the same group order as ListView1:
                    ' persons, visits and procedures for all ages, then for each band.
                    dr_RPT("F4") = ds.Tables(0).Rows(i).Item("P_COUNT1")
                    dr_RPT("F5") = ds.Tables(0).Rows(i).Item("C_COUNT1")
                    dr_RPT("F6") = ds.Tables(0).Rows(i).Item("M_COUNT1")
                    dr_RPT("F7") = ds.Tables(0).Rows(i).Item("P_COUNT2")
                    dr_RPT("F8") = ds.Tables(0).Rows(i).Item("C_COUNT2")
                    dr_RPT("F9") = ds.Tables(0).Rows(i).Item("M_COUNT2")
                    dr_RPT("F10") = ds.Tables(0).Rows(i).Item("P_COUNT3")
                    dr_RPT("F11") = ds.Tables(0).Rows(i).Item("C_COUNT3")
                    dr_RPT("F12") = ds.Tables(0).Rows(i).Item("M_COUNT3")
                    dr_RPT("F13") = ds.Tables(0).Rows(i).Item("P_COUNT4")
                    dr_RPT("F14") = ds.Tables(0).Rows(i).Item("C_COUNT4")
                    dr_RPT("F15") = ds.Tables(0).Rows(i).Item("M_COUNT4")
                    dr_RPT("F16") = ds.Tables(0).Rows(i).Item("P_COUNT5")
                    dr_RPT("F17") = ds.Tables(0).Rows(i).Item("C_COUNT5")
                    dr_RPT("F18") = ds.Tables(0).Rows(i).Item("M_COUNT5")

                    ' F19 to F23 repeat the whole-period distinct-person counts from dsx on every
                    ' row, since summing the monthly rows cannot produce them.
                    dr_RPT("F19") = dsx.Tables(0).Rows(0).Item("P_COUNT1")
                    dr_RPT("F20") = dsx.Tables(0).Rows(0).Item("P_COUNT2")
                    dr_RPT("F21") = dsx.Tables(0).Rows(0).Item("P_COUNT3")
                    dr_RPT("F22") = dsx.Tables(0).Rows(0).Item("P_COUNT4")
                    dr_RPT("F23") = dsx.Tables(0).Rows(0).Item("P_COUNT5")

                    dtRpt.Rows.Add(dr_RPT)

                End With
            Next
            dsRpt.Tables.Add(dtRpt)
            ' Total row: the person columns come from dsx and the visit and procedure columns from
            ' the running sums, in the same order as the monthly rows. It is added only to
            ' ListView1, not to dtRpt.
            With ListView1.Items.Add("รวม")
                .SubItems.Add(CInt(dsx.Tables(0).Rows(0).Item("P_COUNT1")).ToString("#,##0"))

                .SubItems.Add(all_C_COUNT1.ToString("#,##0"))
                .SubItems.Add(all_M_COUNT1.ToString("#,##0"))

                .SubItems.Add(CInt(dsx.Tables(0).Rows(0).Item("P_COUNT2")).ToString("#,##0"))

                .SubItems.Add(all_C_COUNT2.ToString("#,##0"))
                .SubItems.Add(all_M_COUNT2.ToString("#,##0"))

                .SubItems.Add(CInt(dsx.Tables(0).Rows(0).Item("P_COUNT3")).ToString("#,##0"))

                .SubItems.Add(all_C_COUNT3.ToString("#,##0"))
                .SubItems.Add(all_M_COUNT3.ToString("#,##0"))

                .SubItems.Add(CInt(dsx.Tables(0).Rows(0).Item("P_COUNT4")).ToString("#,##0"))

                .SubItems.Add(all_C_COUNT4.ToString("#,##0"))
                .SubItems.Add(all_M_COUNT4.ToString("#,##0"))

                .SubItems.Add(CInt(dsx.Tables(0).Rows(0).Item("P_COUNT5")).ToString("#,##0"))

                .SubItems.Add(all_C_COUNT5.ToString("#,##0"))
                .SubItems.Add(all_M_COUNT5.ToString("#,##0"))
            End With
        Catch ex As Exception
            ' Any failure while filling shows its message; rows added before the failure stay in
            ' ListView1.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Runs ShowData2 before ShowData because DisplayData, called from ShowData, reads dsx.
    ''' ListView2 is cleared and cmdPrintReport2 disabled because dsRpt is about to be replaced by
    ''' the monthly table, which the detail report cannot use.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click

        Cursor.Current = Cursors.WaitCursor
        cmdPrintReport2.Enabled = False
        ListView2.Items.Clear()
        Call ShowData2()
        Call ShowData()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Runs when the user commits a choice in cboSelect. It lists every dental procedure record in
    ''' the date range for the chosen age band, filtered by procedure and provider as in ShowData,
    ''' and passes the rows to DisplayData2.
    ''' </summary>
    Private Sub cboSelect_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSelect.SelectionChangeCommitted
        Dim ds As DataSet
        Dim where_age As String = ""
        Dim where_Procced As String = ""
        Dim where_provider2 As String = ""

        ' Index 0 adds no age condition. Indexes 1 to 4 reuse the SQL age expression from ShowData
        ' for the 0-2, 3-5, 6-14 and 60-and-over bands, and any other index also leaves the
        ' condition empty.
        If cboSelect.SelectedIndex = 0 Then

            where_age = ""
        ElseIf cboSelect.SelectedIndex = 1 Then
            where_age = " AND ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 0  AND (DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 2 ) "
        ElseIf cboSelect.SelectedIndex = 2 Then
            where_age = " AND ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 3  AND (DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 5 ) "
        ElseIf cboSelect.SelectedIndex = 3 Then
            where_age = " AND ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 6  AND (DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 14 ) "
        ElseIf cboSelect.SelectedIndex = 4 Then
            where_age = " AND ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60) "

        End If
        ' Same procedure-code mapping as in ShowData, but on alias C, because in this query
        ' m_procedure_opd is C and B is m_person.
        If chkProced.Checked = True Then
            If cboProced.SelectedIndex = 0 Then
                where_Procced = " AND C.PROCEDCODE IN('2330011') "
            ElseIf cboProced.SelectedIndex = 1 Then
                where_Procced = " AND C.PROCEDCODE IN('2377030','2387030') "
            ElseIf cboProced.SelectedIndex = 2 Then
                where_Procced = " AND C.PROCEDCODE IN('2377020','2377021','2387020','2387021') "
            ElseIf cboProced.SelectedIndex = 3 Then
                where_Procced = " AND C.PROCEDCODE IN('2377040','2387040') "
            ElseIf cboProced.SelectedIndex = 4 Then
                where_Procced = " AND C.PROCEDCODE IN('2338610') "
            ElseIf cboProced.SelectedIndex = 5 Then
                where_Procced = " AND C.PROCEDCODE IN('2338610') "
            ElseIf cboProced.SelectedIndex = 6 Then
                where_Procced = " AND C.PROCEDCODE IN('2372700','2382770') "
            ElseIf cboProced.SelectedIndex = 7 Then
                where_Procced = " AND SUBSTR(C.PROCEDCODE,1,5) IN('23771','23871') "
            ElseIf cboProced.SelectedIndex = 8 Then
                where_Procced = " AND C.PROCEDCODE IN('2277310','2287310') "
            End If
        End If
        ' The provider filter also points at C, the procedure table, so it matches the provider
        ' recorded on each procedure row.
        If CheckBox1.Checked = True Then
            where_provider2 = " AND C.PROVIDER = '" & SqlEscape(cboPROVIDER.SelectedValue) & "'"
        Else
            where_provider2 = ""
        End If


        ' Each result row is one procedure on one visit, joined to the person. l_icd9 is
        ' left-joined, but D.DENTAL = 'Y' in the WHERE clause still drops rows with no matching
        ' code. Rows whose visit or procedure has STATUS_AF '8' are excluded, and the date bounds
        ' are built as in ShowData2. Rows are ordered by service date, then CID.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,B.HN,CID,PRENAME,NAME,LNAME,BIRTH,A.DATE_SERV,A.SEQ,INSID,PROCEDCODE,DESC_THA,PROVIDER,SUBSTR(A.D_UPDATE,1,8) AS D_UPDATE,SERVPLACE,CHIEFCOMP,INSTYPE,INSID,MAIN,A.COST,A.PRICE,A.PAYPRICE", "m_service A JOIN m_person B ON(A.PID = B.PID) JOIN m_procedure_opd C ON(A.SEQ = C.SEQ) LEFT JOIN l_icd9 D ON(PROCEDCODE = CODE)  ", "WHERE (A.STATUS_AF <> '8' AND C.STATUS_AF <> '8') AND (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND D.DENTAL = 'Y'" & where_age & "" & where_Procced & "" & where_provider2 & " AND PROVIDER IN(SELECT PROVIDER FROM m_provider WHERE PROVIDERTYPE IN('02','06'))  ORDER BY A.DATE_SERV,CID ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            ' The count is of result rows, meaning procedure records, not distinct visits or
            ' persons.
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ' With no rows the detail list and count are reset and the detail report button is
            ' disabled; dsRpt keeps whatever table it last held.
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Fills ListView2 with one row per record in ds and builds the 16-column string table for
    ''' rptServiceReport.rdlc. For each record it runs further queries by SEQ for procedures,
    ''' diagnoses and drugs, plus lookups for prename, provider, address, insurance and hospital
    ''' names. The number of database calls therefore grows with the number of rows.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim SubStr() As String = Nothing
        Dim i As Integer
        Dim lvItem As ListViewItem
        Dim sPRENAME As String = ""
        Dim sBIRTH As String = ""
        Dim sPROVIDER As String = ""
        Dim sPROVIDER2 As String = ""
        Dim sSERVPLACE As String = ""
        Dim sPROVIDER3 As String = ""
        Dim sDIAG As String = ""

        Dim dtRpt As New DataTable
        dtRpt.Clear()
        ' Report columns are FIELD1 to FIELD16; only FIELD1 to FIELD9 are written below.
        Dim COL_F1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim COL_F2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim COL_F3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim COL_F4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim COL_F5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim COL_F6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim COL_F7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim COL_F8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim COL_F9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim COL_F10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim COL_F11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim COL_F12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim COL_F13 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim COL_F14 As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim COL_F15 As New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim COL_F16 As New DataColumn("FIELD16", Type.GetType("System.String"))


        dtRpt.Columns.Add(COL_F1)
        dtRpt.Columns.Add(COL_F2)
        dtRpt.Columns.Add(COL_F3)
        dtRpt.Columns.Add(COL_F4)
        dtRpt.Columns.Add(COL_F5)
        dtRpt.Columns.Add(COL_F6)
        dtRpt.Columns.Add(COL_F7)
        dtRpt.Columns.Add(COL_F8)
        dtRpt.Columns.Add(COL_F9)
        dtRpt.Columns.Add(COL_F10)
        dtRpt.Columns.Add(COL_F11)
        dtRpt.Columns.Add(COL_F12)
        dtRpt.Columns.Add(COL_F13)
        dtRpt.Columns.Add(COL_F14)
        dtRpt.Columns.Add(COL_F15)
        dtRpt.Columns.Add(COL_F16)

        Try
            Dim sDIAG10 As String = ""
            Dim sDIAG11 As String = ""
            Dim sDRUG As String = ""
            Dim sPROCED As String = ""
            Dim sCOST As String = ""
            Dim sFIN As String = ""
            Dim sDIAGPROVIDER As String = ""
            Dim sHN As String = ""

            Dim dsDRUG As DataSet
            Dim dsPROCED As DataSet
            Dim SEQno As String
            ListView2.Items.Clear()
            ' BeginUpdate stops ListView2 from repainting while many items are added, and
            ' EndUpdate after the loop redraws it once.
            ListView2.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(i)
                    dsRpt.Tables.Clear()
                    Dim dr_RPT As DataRow
                    dr_RPT = dtRpt.NewRow
                    ' SEQno is the 1-based position in the result. It appears both as the first
                    ' list column and as FIELD2.
                    SEQno = (i + 1).ToString
                    lvItem = ListView2.Items.Add(SEQno)


                    If Not IsDBNull(.Item("ROWID")) Then
                        lvItem.SubItems.Add(.Item("ROWID"))
                    Else
                        lvItem.SubItems.Add("")
                    End If
                    ' CID is passed through ModEnCrypt.Decode. If that throws, the cell shows a
                    ' Thai error text and the loop carries on; a NULL CID shows a dash.
                    If Not IsDBNull(.Item("CID")) Then

                        Try
                            lvItem.SubItems.Add(ModEnCrypt.Decode(.Item("CID")))
                            sPROVIDER3 = ModEnCrypt.Decode(.Item("CID"))

                        Catch ex As Exception
                            lvItem.SubItems.Add("ข้อมูลผิดพลาด")
                            sPROVIDER3 = ""
                        End Try
                    Else
                        lvItem.SubItems.Add("-")
                    End If

                    If Not IsDBNull(.Item("PID")) Then
                        lvItem.SubItems.Add(.Item("PID"))
                    Else
                        lvItem.SubItems.Add("-")
                    End If

                    If Not IsDBNull(.Item("HN")) Then
                        lvItem.SubItems.Add(.Item("HN"))
                    Else
                        lvItem.SubItems.Add("-")
                    End If

                    ' The PRENAME code is turned into its text by SELECT_NAME_PRENAME and placed
                    ' in front of the decoded name.
                    If Not IsDBNull(.Item("PRENAME")) Then
                        sPRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(.Item("PRENAME"))
                    End If

                    ' NAME and LNAME are decoded the same way as CID. A failure in either one puts
                    ' the error text in the whole name cell.
                    Try
                        lvItem.SubItems.Add(sPRENAME & ModEnCrypt.Decode(.Item("NAME")) & " " & ModEnCrypt.Decode(.Item("LNAME")))
                        sPROVIDER = sPRENAME & "" & ModEnCrypt.Decode(.Item("NAME")) & " " & ModEnCrypt.Decode(.Item("LNAME"))

                    Catch ex As Exception
                        lvItem.SubItems.Add("ข้อมูลผิดพลาด")
                        sPROVIDER = ""
                    End Try

                    ' Age column: a NULL or empty BIRTH shows a Thai no-data text. Otherwise both
                    ' dates get 543 added to the year and are parsed as yyyyMMdd. If birth is
                    ' before the service date, the tick difference becomes a Date counted from 1
                    ' January of year 1, and its year, month and day, each minus one, give y/m/d.
                    ' For example, 400 days gives 0002-02-05, shown as 1/1/4. A birth date on or
                    ' after the service date shows a Thai invalid-birth-date text.
                    If IsDBNull(.Item("BIRTH")) Then
                        lvItem.SubItems.Add("ไม่มีข้อมูล")
                    ElseIf .Item("BIRTH") <> "" Then
                        Dim V_y_old As String
                        Dim V_y_new As String
                        Dim d_old As Date
                        Dim d_new As Date
                        Dim d_result As Date
                        Dim i_y As Integer = 0
                        Dim i_m As Integer = 0
                        Dim i_d As Integer = 0
                        Dim dateAdd As String
                        Dim ts As TimeSpan

                        V_y_old = (.Item("BIRTH").ToString.Substring(0, 4) + 543 & "" & .Item("BIRTH").ToString.Substring(4, 4))
                        ' The parsed birth date is rendered as dd/MM/yyyy for
                        ' ModEnCrypt.CheckDate. Any result other than True leaves the age cell
                        ' blank, which still keeps the columns aligned.
                        If ModEnCrypt.CheckDate(Date.ParseExact(V_y_old, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                            V_y_new = (.Item("DATE_SERV").ToString.Substring(0, 4) + 543 & "" & .Item("DATE_SERV").ToString.Substring(4, 4))
                            d_new = Date.ParseExact(V_y_new, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            d_old = Date.ParseExact(V_y_old, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            i_y = 0
                            i_m = 0
                            i_d = 0
                            dateAdd = Nothing
                            If d_old < d_new Then
                                ts = d_new - d_old
                                d_result = New Date(ts.Ticks)

                                i_y = d_result.Year - 1
                                i_m = d_result.Month - 1
                                i_d = d_result.Day - 1

                                lvItem.SubItems.Add(i_y.ToString() & "/" & i_m.ToString() & "/" & i_d.ToString())
                            Else
                                lvItem.SubItems.Add("วันเดือนปีเกิดไม่ถูกต้อง")
                            End If
                        Else
                            lvItem.SubItems.Add("")
                        End If
                    Else
                        lvItem.SubItems.Add("ไม่มีข้อมูล")
                    End If

                    ' DATE_SERV goes raw into the hidden column and, after the same +543 parse, as
                    ' d MMM yyyy into the visible one. When it is NULL both cells get empty text
                    ' so the later columns stay aligned.
                    If Not IsDBNull(.Item("DATE_SERV")) Then
                        lvItem.SubItems.Add(.Item("DATE_SERV"))
                        lvItem.SubItems.Add(Date.ParseExact(.Item("DATE_SERV").ToString.Substring(0, 4) + 543 & "" & .Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        sPROVIDER2 = Date.ParseExact(.Item("DATE_SERV").ToString.Substring(0, 4) + 543 & "" & .Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    Else
                        lvItem.SubItems.Add("")
                        lvItem.SubItems.Add("")
                    End If

                    ' SERVPLACE '1' shows the in-unit text; any other non-null value shows the
                    ' out-of-unit text.
                    If Not IsDBNull(.Item("SERVPLACE")) Then
                        If .Item("SERVPLACE") = "1" Then
                            lvItem.SubItems.Add("ในหน่วยฯ")
                        Else
                            lvItem.SubItems.Add("นอกหน่วยฯ")
                        End If
                    Else
                        lvItem.SubItems.Add("")
                    End If

                    ' The activity cell shows the description with the code in brackets. The
                    ' follow-up query collects the visit's procedures whose 10TMD flag is 'Y' into
                    ' a numbered list in sDIAG10, falling back to 1. plus this row's description
                    ' when none match. sDIAG10 is reassigned from the diagnoses further down
                    ' before any field reads it.
                    If Not IsDBNull(.Item("PROCEDCODE")) Then
                        lvItem.SubItems.Add(.Item("DESC_THA") & " (" & .Item("PROCEDCODE") & ")")
                        dsPROCED = ClsBusiness.Lc_Business.SELECT_TABLE("PROCEDCODE,DESC_THA", "m_procedure_opd A JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE) ", "WHERE 10TMD = 'Y' AND STATUS_AF <> '8' AND SEQ = '" & SqlEscape(.Item("SEQ")) & "'")
                        If dsPROCED.Tables(0).Rows.Count > 0 Then
                            For s = 0 To dsPROCED.Tables(0).Rows.Count - 1
                                If s = 0 Then
                                    sDIAG10 = (s + 1).ToString & ". " & dsPROCED.Tables(0).Rows(s).Item("DESC_THA") & " (" & dsPROCED.Tables(0).Rows(s).Item("PROCEDCODE") & ")"
                                Else
                                    sDIAG10 = sDIAG10 & vbNewLine & (s + 1).ToString & ". " & dsPROCED.Tables(0).Rows(s).Item("DESC_THA") & " (" & dsPROCED.Tables(0).Rows(s).Item("PROCEDCODE") & ")"
                                End If
                            Next
                        Else
                            sDIAG10 = "1. " & .Item("DESC_THA")
                        End If

                    Else
                        lvItem.SubItems.Add("")
                    End If

                    ' A NULL provider gives an empty cell; otherwise SELECT_NAME_PROVIDER supplies
                    ' the displayed name.
                    If Not IsDBNull(.Item("PROVIDER")) Then
                        lvItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(.Item("PROVIDER")))
                    Else
                        lvItem.SubItems.Add("")
                    End If

                    ' D_UPDATE was cut to its first eight characters in SQL and is formatted like
                    ' the service date, with 543 added to the year before parsing.
                    If Not IsDBNull(.Item("D_UPDATE")) Then
                        lvItem.SubItems.Add(Date.ParseExact(.Item("D_UPDATE").ToString.Substring(0, 4) + 543 & "" & .Item("D_UPDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    Else
                        lvItem.SubItems.Add("")
                    End If

                    ' Even-indexed rows get a light yellow background.
                    If lvItem.Index Mod 2 = 0 Then lvItem.BackColor = Color.FromArgb(255, 255, 128)

                    ' FIELD1 holds the facility name with the short form expanded, then on a new
                    ' line the processing date range. Every row carries the same header text.
                    dr_RPT("FIELD1") = ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine & "ข้อมูลการให้บริการตั้งแต่วันที่ " & DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMMM yyyy")
                    dr_RPT("FIELD2") = SEQno

                    ' DATE_SERV cannot be NULL here because the WHERE clause compares it with both
                    ' bounds, and NULL satisfies neither comparison.
                    dr_RPT("FIELD3") = Date.ParseExact(.Item("DATE_SERV").ToString.Substring(0, 4) + 543 & "" & .Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    dr_RPT("FIELD4") = .Item("HN")

                    sHN = .Item("HN")

                    ' Same age calculation as for the list column, kept in sBIRTH so that FIELD5
                    ' can include it.
                    If IsDBNull(.Item("BIRTH")) Then
                        sBIRTH = "ไม่มีข้อมูล"
                    ElseIf .Item("BIRTH") <> "" Then
                        Dim V_y_old As String
                        Dim V_y_new As String
                        Dim d_old As Date
                        Dim d_new As Date
                        Dim d_result As Date
                        Dim i_y As Integer = 0
                        Dim i_m As Integer = 0
                        Dim i_d As Integer = 0
                        Dim dateAdd As String
                        Dim ts As TimeSpan

                        V_y_old = (.Item("BIRTH").ToString.Substring(0, 4) + 543 & "" & .Item("BIRTH").ToString.Substring(4, 4))
                        If ModEnCrypt.CheckDate(Date.ParseExact(V_y_old, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                            V_y_new = (.Item("DATE_SERV").ToString.Substring(0, 4) + 543 & "" & .Item("DATE_SERV").ToString.Substring(4, 4))

                            d_new = Date.ParseExact(V_y_new, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            d_old = Date.ParseExact(V_y_old, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            i_y = 0
                            i_m = 0
                            i_d = 0
                            dateAdd = Nothing
                            If d_old < d_new Then
                                ts = d_new - d_old
                                d_result = New Date(ts.Ticks)

                                i_y = d_result.Year - 1
                                i_m = d_result.Month - 1
                                i_d = d_result.Day - 1

                                sBIRTH = i_y.ToString() & "/" & i_m.ToString() & "/" & i_d.ToString()

                            Else
                                sBIRTH = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If
                        Else
                            sBIRTH = ""
                        End If
                    Else
                        sBIRTH = "ไม่มีข้อมูล"
                    End If

                    If Not IsDBNull(.Item("PRENAME")) Then
                        sPRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(.Item("PRENAME"))
                    End If

                    ' FIELD5 stacks the name, the decoded CID, the age and the address from
                    ' SELECT_NAME_ADDRESS_PID on separate lines. Any decode or lookup failure
                    ' replaces the whole field with a Thai error text.
                    Try
                        dr_RPT("FIELD5") = sPRENAME & "" & ModEnCrypt.Decode(.Item("NAME")) & " " & ModEnCrypt.Decode(.Item("LNAME")) & vbNewLine & "เลขประชาชน : " & ModEnCrypt.Decode(.Item("CID")) & vbNewLine & "อายุ : " & sBIRTH & vbNewLine & "ที่อยู่ : " & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(.Item("PID"))
                    Catch ex As Exception
                        dr_RPT("FIELD5") = "มีข้อผิดพลาด!!!"
                    End Try

                    ' FIELD6 lists the insurance type name, INSID and the main hospital name, one
                    ' per line.
                    dr_RPT("FIELD6") = "สิทธิ : " & ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(.Item("INSTYPE")) & vbNewLine & "เลขบัตร : " & .Item("INSID") & vbNewLine & "หน่วยบริการหลัก : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(.Item("MAIN"))

                    Dim dsDi As DataSet
                    ' Diagnoses for the visit in DIAGTYPE order. The first becomes PDx and also
                    ' supplies the diagnosing provider's name; later ones become SDx, numbered
                    ' from 1. With no diagnoses, sDIAG10 becomes a single quote.
                    dsDi = ClsBusiness.Lc_Business.SELECT_TABLE("DIAGCODE,DESC_THAI,PROVIDER", "m_diagnosis_opd A JOIN l_icd10 B ON(A.DIAGCODE = B.CODE) ", "WHERE STATUS_AF <> '8' AND SEQ = '" & SqlEscape(.Item("SEQ")) & "' ORDER BY DIAGTYPE")
                    If dsDi.Tables(0).Rows.Count > 0 Then
                        For d = 0 To dsDi.Tables(0).Rows.Count - 1
                            If d = 0 Then
                                sDIAG10 = "PDx : " & dsDi.Tables(0).Rows(d).Item("DIAGCODE") & " " & dsDi.Tables(0).Rows(d).Item("DESC_THAI")
                                sDIAGPROVIDER = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dsDi.Tables(0).Rows(d).Item("PROVIDER"))

                            Else
                                sDIAG10 = sDIAG10 & vbNewLine & "SDx : " & d.ToString & ". " & dsDi.Tables(0).Rows(d).Item("DIAGCODE") & " " & dsDi.Tables(0).Rows(d).Item("DESC_THAI")
                            End If
                        Next
                    Else
                        sDIAG10 = "'"
                    End If

                    ' FIELD7 holds the chief complaint, the diagnosis lines from sDIAG10 and the
                    ' diagnosing provider, one block per line.
                    dr_RPT("FIELD7") = "อาการสำคัญ : " & .Item("CHIEFCOMP") & vbNewLine & sDIAG10 & vbNewLine & "ผู้วินิจฉัย/รักษา : " & sDIAGPROVIDER

                    ' Drugs for the visit as a numbered name (amount) list, empty when there are
                    ' none. For example, two drugs give 1. and 2. on separate lines.
                    dsDRUG = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,AMOUNT", "m_drug_opd", "WHERE STATUS_AF <> '8' AND SEQ = '" & SqlEscape(.Item("SEQ")) & "'")
                    If dsDRUG.Tables(0).Rows.Count > 0 Then
                        For s = 0 To dsDRUG.Tables(0).Rows.Count - 1
                            If s = 0 Then
                                sDRUG = (s + 1).ToString & ". " & dsDRUG.Tables(0).Rows(s).Item("DNAME") & " (" & dsDRUG.Tables(0).Rows(s).Item("AMOUNT") & ")"
                            Else
                                sDRUG = sDRUG & vbNewLine & (s + 1).ToString & ". " & dsDRUG.Tables(0).Rows(s).Item("DNAME") & " (" & dsDRUG.Tables(0).Rows(s).Item("AMOUNT") & ")"
                            End If
                        Next
                    Else
                        sDRUG = ""
                    End If

                    ' Lists all non-deleted procedures for the visit, not only the dental one on
                    ' this row, numbered as code and description. A visit with several dental
                    ' procedures therefore produces several report rows, each carrying the same
                    ' visit-level drug and procedure lists.
                    dsPROCED = ClsBusiness.Lc_Business.SELECT_TABLE("PROCEDCODE,DESC_THA", "m_procedure_opd A JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE) ", "WHERE STATUS_AF <> '8' AND SEQ = '" & SqlEscape(.Item("SEQ")) & "'")
                    If dsPROCED.Tables(0).Rows.Count > 0 Then
                        For d = 0 To dsPROCED.Tables(0).Rows.Count - 1
                            If d = 0 Then
                                sPROCED = (d + 1).ToString & ". " & dsPROCED.Tables(0).Rows(d).Item("PROCEDCODE") & " " & dsPROCED.Tables(0).Rows(d).Item("DESC_THA")
                            Else
                                sPROCED = sPROCED & vbNewLine & (d + 1).ToString & ". " & dsPROCED.Tables(0).Rows(d).Item("PROCEDCODE") & " " & dsPROCED.Tables(0).Rows(d).Item("DESC_THA")
                            End If
                        Next
                    Else
                        sPROCED = ""
                    End If

                    ' FIELD8 joins the drug list and the procedure list under their Thai labels.
                    dr_RPT("FIELD8") = "ยา : " & vbNewLine & sDRUG & vbNewLine & "หัตถการ : " & vbNewLine & sPROCED
                    ' FIELD9 shows cost, price and amount paid exactly as stored, one per line.
                    dr_RPT("FIELD9") = "ต้นทุน : " & .Item("COST") & vbNewLine & "ค่าบริการ : " & .Item("PRICE") & vbNewLine & "จ่ายจริง : " & .Item("PAYPRICE")
                    dtRpt.Rows.Add(dr_RPT)

                End With
            Next
            ListView2.EndUpdate()
            ' The table is attached after the loop and after EndUpdate, taking the place of the
            ' monthly table if dsRpt held one.
            dsRpt.Tables.Add(dtRpt)
        Catch ex As Exception
            ' Any failure stops the loop and shows its message. Items already added stay in
            ' ListView2.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Opens rptDentalAge.rdlc from the Reports folder under the application's startup path and
    ''' binds dsRpt.Tables(0) to the report data source named DataSet1. That name must match the
    ''' dataset name inside the rdlc. The viewer form is shown modally unless ClsLicense.strForTest
    ''' is "1".
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim frm As New frmReportView
        Dim rptp As New ReportParameter("RateId")

        With frm.ReportViewer1
            .LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDentalAge.rdlc"
            ' Clearing first leaves exactly one data source bound, the one added below.
            .LocalReport.DataSources.Clear()
        End With
        ' DATASET1
        CurrentReportDataSource.Name = "DataSet1" 'Name of the report datasource in the rdlc file
        ' dsRpt.Tables(0) must exist at this point. The button is enabled only after DisplayData
        ' has run, but a later detail query can replace the table.
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' The Then branch is empty: when strForTest is "1" the report is prepared but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Works the same way as cmdPrint_Click, but for rptServiceReport.rdlc with the data source
    ''' name DataSet20F. It is enabled only after the detail query returns rows, when dsRpt holds
    ''' DisplayData2's table.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim frm As New frmReportView
        Dim rptp As New ReportParameter("RateId")
        With frm.ReportViewer1
            .LocalReport.ReportPath = Application.StartupPath & "\Reports\rptServiceReport.rdlc"
            .LocalReport.DataSources.Clear()
        End With
        CurrentReportDataSource.Name = "DataSet20F" 'Name of the report datasource in the rdlc file
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then
        Else
            frm.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Prepares a value for a single-quoted SQL literal: backslashes are doubled, since MySQL reads
    ''' a backslash as an escape inside strings, and single quotes are doubled. For example, O'Neil\
    ''' becomes O''Neil\\. Convert.ToString returns an empty string for both Nothing and DBNull.
    ''' </summary>
    Private Function SqlEscape(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("\", "\\").Replace("'", "''")
    End Function

End Class
