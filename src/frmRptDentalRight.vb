' Builds a dental-service report form with two views: a monthly summary of people and visits for
' each coverage group, and a per-procedure detail list. Each view feeds a local RDLC report.
' Pressing process runs ShowData, which queries month totals, calls ShowData2 to store whole-range
' distinct counts in dsx, and then hands the months to DisplayData. Choosing a group in cboSelect
' runs a separate detail query and passes it to DisplayData2. Both display methods rebuild the
' shared dsRpt with one table, and both print handlers bind dsRpt's first table, so a report shows
' whichever list was filled last.
Imports Microsoft.Reporting.WinForms


''' <summary>
''' Form state lives in three fields declared between the methods: dsRpt, dsx and
''' CurrentReportDataSource. dsx must be filled by ShowData2 before DisplayData reads it.
''' </summary>
Public Class frmRptDentalRight

    ''' <summary>
    ''' Sets up both list views and the provider picker. No query runs here.
    ''' </summary>
    Private Sub frmRptDentalRight_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both print buttons start disabled because dsRpt holds no table until a display method
        ' fills it.
        cmdPrint.Enabled = False
        cmdPrintReport2.Enabled = False
        ' A month column is followed by eight column pairs, a distinct-person count then a visit
        ' count for each coverage group. The pair order matches the aliases P_EX/C_EX through
        ' P_EX8/C_EX8 in ShowData and cboSelect indexes 1 to 8.
        With ListView1
            .Columns.Add("เดือน", 80, HorizontalAlignment.Center)
            .Columns.Add("ข้าราชการ (คน)", 100, HorizontalAlignment.Center)
            .Columns.Add("ข้าราชการ (ครั้ง)", 100, HorizontalAlignment.Center)

            .Columns.Add("ประกันสังคม (คน)", 100, HorizontalAlignment.Center)
            .Columns.Add("ประกันสังคม (ครั้ง)", 100, HorizontalAlignment.Center)

            .Columns.Add("UC ในเครื่อข่าย (คน)", 100, HorizontalAlignment.Center)
            .Columns.Add("UC ในเครื่อข่าย (ครั้ง)", 100, HorizontalAlignment.Center)

            .Columns.Add("UC นอกเครื่อข่าย (คน)", 100, HorizontalAlignment.Center)
            .Columns.Add("UC นอกเครื่อข่าย (ครั้ง)", 100, HorizontalAlignment.Center)


            .Columns.Add("UC (89)ในเครื่อข่าย (คน)", 100, HorizontalAlignment.Center)
            .Columns.Add("UC (89)ในเครื่อข่าย (ครั้ง)", 100, HorizontalAlignment.Center)

            .Columns.Add("UC (89)นอกเครื่อข่าย (คน)", 100, HorizontalAlignment.Center)
            .Columns.Add("UC (89)นอกเครื่อข่าย (ครั้ง)", 100, HorizontalAlignment.Center)

            .Columns.Add("ต่างด้าว (คน)", 100, HorizontalAlignment.Center)
            .Columns.Add("ต่างด้าว (ครั้ง)", 100, HorizontalAlignment.Center)

            .Columns.Add("อื่นๆ (คน)", 100, HorizontalAlignment.Center)
            .Columns.Add("อื่นๆ (ครั้ง)", 100, HorizontalAlignment.Center)
        End With
        Me.ListView1.View = View.Details
        Me.ListView1.GridLines = True

        ' The column order must match the order in which DisplayData2 adds subitems. ROWID, HN and
        ' DATE_SERV have zero width, so they carry values without being visible.
        With ListView2
            .Columns.Add("ลำดับ", 80, HorizontalAlignment.Center)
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
            .Columns.Add("สิทธิ", 150, HorizontalAlignment.Left)
            .Columns.Add("หน่วยบริการหลัก", 150, HorizontalAlignment.Left)
            .Columns.Add("ผู้ให้บริการ", 100, HorizontalAlignment.Left)
            .Columns.Add("วันที่บันทึกข้อมูล", 100, HorizontalAlignment.Left)

        End With

        Me.ListView2.View = View.Details
        Me.ListView2.GridLines = True

        Dim ds As DataSet
        ' Lists active providers whose STATUS_AF is not '8' and whose PROVIDERTYPE is '02' or
        ' '06', the same provider types every report query below restricts to. The display text
        ' joins the prefix from the left-joined l_prename table with the name and surname, ordered
        ' by NAME.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(B.PRENAME,NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' AND STATUS_AF <> '8' " & _
                                          " AND PROVIDERTYPE IN('02','06') " & _
                                          " ORDER BY NAME")
        ' With no matching providers the combo is left unbound.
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
    ''' Refreshes the monthly summary. ListView2 is cleared and its print button disabled, so the
    ''' detail list from an earlier selection is not shown next to a summary built with different
    ''' picker values.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        ' The wait cursor covers ShowData, which runs its queries on the UI thread.
        Cursor.Current = Cursors.WaitCursor
        cmdPrintReport2.Enabled = False
        ListView2.Items.Clear()
        ShowData()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs the per-month query, then chooses between filling the summary and emptying it.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        Dim SQL As String = ""
        ' When CheckBox1 is ticked, the query is limited to the provider chosen in cboPROVIDER by
        ' splicing its value into the WHERE text as a quoted literal.
        If CheckBox1.Checked Then
            SQL = " AND B.PROVIDER = '" & cboPROVIDER.SelectedValue & "'"
        Else
            SQL = ""
        End If

        ' Rows are grouped by the first six characters of DATE_SERV, year and month, so each
        ' result row is one month. Each coverage group is picked by INSTYPE prefix; the four UC
        ' groups also split on SUBINSTYPE '89' and on whether MAIN equals vHmain. P_EX* counts
        ' distinct PIDs and C_EX* counts joined procedure rows, so one visit with two dental
        ' procedures adds two to C_EX* but one to P_EX*. Only procedures whose l_icd9 row has
        ' DENTAL = 'Y' are counted.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("SUBSTR(A.DATE_SERV,1,6) AS MONTH_SERV,SUBSTR(A.DATE_SERV,1,4)+543 AS YEAR_SERV,SUBSTR(A.DATE_SERV,5,2) AS MONTH_SERV2," _
                                      & "COUNT(DISTINCT(CASE WHEN (INSTYPE LIKE '1%' OR INSTYPE LIKE '2%' OR INSTYPE LIKE '3%' OR INSTYPE LIKE '7%') AND B.STATUS_AF <> '8' THEN B.PID END)) AS P_EX," _
                                      & "COUNT(CASE WHEN (INSTYPE LIKE '1%' OR INSTYPE LIKE '2%' OR INSTYPE LIKE '3%' OR INSTYPE LIKE '7%') AND B.STATUS_AF <> '8' THEN B.PID END) AS C_EX," _
                                      & "COUNT(DISTINCT(CASE WHEN INSTYPE LIKE '4%' AND B.STATUS_AF <> '8' THEN B.PID END)) AS P_EX2," _
                                      & "COUNT(CASE WHEN INSTYPE LIKE '4%'  AND B.STATUS_AF <> '8'THEN B.PID END) AS C_EX2," _
                                      & "COUNT(DISTINCT(CASE WHEN INSTYPE LIKE '0%' AND SUBINSTYPE <> '89' AND MAIN = '" & vHmain & "' AND B.STATUS_AF <> '8'  THEN B.PID END)) AS P_EX3," _
                                      & "COUNT(CASE WHEN INSTYPE LIKE '0%' AND SUBINSTYPE <> '89' AND MAIN = '" & vHmain & "' AND B.STATUS_AF <> '8' THEN B.PID END) AS C_EX3," _
                                      & "COUNT(DISTINCT(CASE WHEN INSTYPE LIKE '0%' AND SUBINSTYPE <> '89' AND MAIN <> '" & vHmain & "' AND B.STATUS_AF <> '8' THEN B.PID END)) AS P_EX4," _
                                      & "COUNT(CASE WHEN INSTYPE LIKE '0%' AND SUBINSTYPE <> '89' AND MAIN <> '" & vHmain & "' AND B.STATUS_AF <> '8' THEN B.PID END) AS C_EX4," _
                                      & "COUNT(DISTINCT(CASE WHEN INSTYPE LIKE '0%' AND SUBINSTYPE = '89' AND MAIN = '" & vHmain & "' AND B.STATUS_AF <> '8' THEN B.PID END)) AS P_EX5," _
                                      & "COUNT(CASE WHEN INSTYPE LIKE '0%' AND SUBINSTYPE = '89' AND MAIN = '" & vHmain & "' AND B.STATUS_AF <> '8' THEN B.PID END) AS C_EX5," _
                                      & "COUNT(DISTINCT(CASE WHEN INSTYPE LIKE '0%' AND SUBINSTYPE = '89' AND MAIN <> '" & vHmain & "' AND B.STATUS_AF <> '8' THEN B.PID END)) AS P_EX6," _
                                      & "COUNT(CASE WHEN INSTYPE LIKE '0%' AND SUBINSTYPE = '89' AND MAIN <> '" & vHmain & "'  AND B.STATUS_AF <> '8' THEN B.PID END) AS C_EX6," _
                                      & "COUNT(DISTINCT(CASE WHEN INSTYPE LIKE '84%' AND B.STATUS_AF <> '8' THEN B.PID END)) AS P_EX7," _
                                      & "COUNT(CASE WHEN INSTYPE LIKE '84%'  AND B.STATUS_AF <> '8' THEN B.PID END) AS C_EX7," _
                                      & "COUNT(DISTINCT(CASE WHEN (INSTYPE LIKE '5%' OR INSTYPE LIKE '6%' OR INSTYPE LIKE '81%' OR INSTYPE LIKE '82%' OR INSTYPE LIKE '83%' OR INSTYPE LIKE '91%') " _
                                      & " AND B.STATUS_AF <> '8'THEN B.PID END)) AS P_EX8," _
                                      & "COUNT(CASE WHEN (INSTYPE LIKE '5%' OR INSTYPE LIKE '6%' OR INSTYPE LIKE '81%' OR INSTYPE LIKE '82%' OR INSTYPE LIKE '83%' OR INSTYPE LIKE '91%') AND B.STATUS_AF <> '8' THEN B.PID END) AS C_EX8", _
                                      "m_service A JOIN m_procedure_opd B ON(A.SEQ = B.SEQ) JOIN l_icd9 C ON(B.PROCEDCODE = C.CODE) ", _
                                      " WHERE (A.DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                      & " AND A.DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND C.DENTAL = 'Y' " & SQL _
                                      & " AND PROVIDER IN(SELECT PROVIDER FROM m_provider WHERE PROVIDERTYPE IN('02','06')) GROUP BY SUBSTR(A.DATE_SERV,1,6) ")
        ' ShowData2 must run before DisplayData, because DisplayData reads the whole-range counts
        ' left in dsx. With no months found, the summary list is emptied and summary printing
        ' disabled, and dsRpt keeps its previous table.
        If ds.Tables(0).Rows.Count > 0 Then
            Call ShowData2()
            DisplayData(ds)
            cmdPrint.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrint.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Holds the single table handed to the report viewer. DisplayData and DisplayData2 each clear
    ''' it and add their own table, and both print handlers read Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Computes distinct-person and visit counts for the whole date range and stores them in dsx.
    ''' Adding the monthly P_EX values would count a patient seen in two months twice, so the total
    ''' row uses these figures instead.
    ''' </summary>
    Private Sub ShowData2()
        Dim SQL As String = ""
        ' Same provider clause as ShowData, so the totals cover the same rows as the monthly
        ' figures.
        If CheckBox1.Checked Then
            SQL = " AND B.PROVIDER = '" & cboPROVIDER.SelectedValue & "'"
        Else
            SQL = ""
        End If

        ' Uses the same joins and WHERE text as ShowData, but groups by HOSPCODE and the CASE
        ' tests have no STATUS_AF condition. Each date bound takes the picker's yyyyMMdd text,
        ' subtracts 543 from its first four digits and appends the month and day. For example,
        ' 25671001 gives 2567 - 543 = 2024 and then 20241001, which is compared numerically with
        ' DATE_SERV. DisplayData reads only the first result row.
        dsx = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(CASE WHEN INSTYPE LIKE '1%' OR INSTYPE LIKE '2%' OR INSTYPE LIKE '3%' OR INSTYPE LIKE '7%' THEN B.PID END)) AS P_EX," _
                                       & "COUNT(CASE WHEN INSTYPE LIKE '1%' OR INSTYPE LIKE '2%' OR INSTYPE LIKE '3%' OR INSTYPE LIKE '7%' THEN B.PID END) AS C_EX," _
                                       & "COUNT(DISTINCT(CASE WHEN INSTYPE LIKE '4%' THEN B.PID END)) AS P_EX2," _
                                       & "COUNT(CASE WHEN INSTYPE LIKE '4%' THEN B.PID END) AS C_EX2," _
                                       & "COUNT(DISTINCT(CASE WHEN INSTYPE LIKE '0%' AND SUBINSTYPE <> '89' AND MAIN = '" & vHmain & "'  THEN B.PID END)) AS P_EX3," _
                                       & "COUNT(CASE WHEN INSTYPE LIKE '0%' AND SUBINSTYPE <> '89' AND MAIN = '" & vHmain & "' THEN B.PID END) AS C_EX3," _
                                       & "COUNT(DISTINCT(CASE WHEN INSTYPE LIKE '0%' AND SUBINSTYPE <> '89' AND MAIN <> '" & vHmain & "' THEN B.PID END)) AS P_EX4," _
                                       & "COUNT(CASE WHEN INSTYPE LIKE '0%' AND SUBINSTYPE <> '89' AND MAIN <> '" & vHmain & "' THEN B.PID END) AS C_EX4," _
                                       & "COUNT(DISTINCT(CASE WHEN INSTYPE LIKE '0%' AND SUBINSTYPE = '89' AND MAIN = '" & vHmain & "' THEN B.PID END)) AS P_EX5," _
                                       & "COUNT(CASE WHEN INSTYPE LIKE '0%' AND SUBINSTYPE = '89' AND MAIN = '" & vHmain & "' THEN B.PID END) AS C_EX5," _
                                       & "COUNT(DISTINCT(CASE WHEN INSTYPE LIKE '0%' AND SUBINSTYPE = '89' AND MAIN <> '" & vHmain & "' THEN B.PID END)) AS P_EX6," _
                                       & "COUNT(CASE WHEN INSTYPE LIKE '0%' AND SUBINSTYPE = '89' AND MAIN <> '" & vHmain & "' THEN B.PID END) AS C_EX6," _
                                       & "COUNT(DISTINCT(CASE WHEN INSTYPE LIKE '84%' THEN B.PID END)) AS P_EX7," _
                                       & "COUNT(CASE WHEN INSTYPE LIKE '84%' THEN B.PID END) AS C_EX7," _
                                       & "COUNT(DISTINCT(CASE WHEN INSTYPE LIKE '5%' OR INSTYPE LIKE '6%' OR INSTYPE LIKE '81%' OR INSTYPE LIKE '82%' OR INSTYPE LIKE '83%' OR INSTYPE LIKE '91%' THEN B.PID END)) AS P_EX8," _
                                       & "COUNT(CASE WHEN INSTYPE LIKE '5%' OR INSTYPE LIKE '6%' OR INSTYPE LIKE '81%' OR INSTYPE LIKE '82%' OR INSTYPE LIKE '83%' OR INSTYPE LIKE '91%' THEN B.PID END) AS C_EX8", _
                                 "m_service A JOIN m_procedure_opd B ON(A.SEQ = B.SEQ) JOIN l_icd9 C ON(B.PROCEDCODE = C.CODE) ", _
                                  " WHERE (A.DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                  & " AND A.DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND C.DENTAL = 'Y' " & SQL _
                                 & " AND PROVIDER IN(SELECT PROVIDER FROM m_provider WHERE PROVIDERTYPE IN('02','06')) GROUP BY A.HOSPCODE ")

    End Sub


    ''' <summary>
    ''' Fills ListView1 with one row per month plus a total row, and builds a 27-column string table
    ''' for the summary report. It relies on dsx having been filled by ShowData2.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim CIDNO As String()
        CIDNO = Nothing
        Dim li As ListViewItem
        Dim MONTHSERV As String
        Dim cnt As Integer = 0
        Dim PMUSER_P As Integer = 0
        Dim P_EX, C_EX As Integer
        Dim P_EX2, C_EX2 As Integer
        Dim P_EX3, C_EX3 As Integer
        Dim P_EX4, C_EX4 As Integer
        Dim P_EX5, C_EX5 As Integer
        Dim P_EX6, C_EX6 As Integer
        Dim P_EX7, C_EX7 As Integer
        Dim P_EX8, C_EX8 As Integer

        ' Running sums across months. The C_* sums become the visit columns of the total row,
        ' where adding monthly visit counts gives the correct whole-range figure.
        P_EX = 0
        C_EX = 0
        P_EX2 = 0
        C_EX2 = 0
        P_EX3 = 0
        C_EX3 = 0
        P_EX4 = 0
        C_EX4 = 0
        P_EX5 = 0
        C_EX5 = 0
        P_EX6 = 0
        C_EX6 = 0
        P_EX7 = 0
        C_EX7 = 0
        P_EX8 = 0
        C_EX8 = 0

        ' F1 and F2 are report headings repeated on every row, and F3 is the month label. F4 to
        ' F19 hold the month's sixteen counts in alias order. F20 to F27 hold the whole-range
        ' distinct-person counts from dsx, also repeated on every row.
        Dim dt As New DataTable
        Dim dr As DataRow
        Dim col1, col2, col3, col4, col5, col6, col7, col8, col9, col10, col11, col12, col13, col14, col15, col16, col17, col18, col19, col20, col21, col22, col23, col24, col25, col26, col27 As DataColumn
        dt.Clear()
        col1 = New DataColumn("F1", Type.GetType("System.String"))
        col2 = New DataColumn("F2", Type.GetType("System.String"))
        col3 = New DataColumn("F3", Type.GetType("System.String"))
        col4 = New DataColumn("F4", Type.GetType("System.String"))
        col5 = New DataColumn("F5", Type.GetType("System.String"))
        col6 = New DataColumn("F6", Type.GetType("System.String"))
        col7 = New DataColumn("F7", Type.GetType("System.String"))
        col8 = New DataColumn("F8", Type.GetType("System.String"))
        col9 = New DataColumn("F9", Type.GetType("System.String"))
        col10 = New DataColumn("F10", Type.GetType("System.String"))
        col11 = New DataColumn("F11", Type.GetType("System.String"))
        col12 = New DataColumn("F12", Type.GetType("System.String"))
        col13 = New DataColumn("F13", Type.GetType("System.String"))
        col14 = New DataColumn("F14", Type.GetType("System.String"))
        col15 = New DataColumn("F15", Type.GetType("System.String"))
        col16 = New DataColumn("F16", Type.GetType("System.String"))
        col17 = New DataColumn("F17", Type.GetType("System.String"))
        col18 = New DataColumn("F18", Type.GetType("System.String"))
        col19 = New DataColumn("F19", Type.GetType("System.String"))
        col20 = New DataColumn("F20", Type.GetType("System.String"))
        col21 = New DataColumn("F21", Type.GetType("System.String"))
        col22 = New DataColumn("F22", Type.GetType("System.String"))
        col23 = New DataColumn("F23", Type.GetType("System.String"))
        col24 = New DataColumn("F24", Type.GetType("System.String"))
        col25 = New DataColumn("F25", Type.GetType("System.String"))
        col26 = New DataColumn("F26", Type.GetType("System.String"))
        col27 = New DataColumn("F27", Type.GetType("System.String"))

        dt.Columns.Add(col1)
        dt.Columns.Add(col2)
        dt.Columns.Add(col3)
        dt.Columns.Add(col4)
        dt.Columns.Add(col5)
        dt.Columns.Add(col6)
        dt.Columns.Add(col7)
        dt.Columns.Add(col8)
        dt.Columns.Add(col9)
        dt.Columns.Add(col10)
        dt.Columns.Add(col11)
        dt.Columns.Add(col12)
        dt.Columns.Add(col13)
        dt.Columns.Add(col14)
        dt.Columns.Add(col15)
        dt.Columns.Add(col16)
        dt.Columns.Add(col17)
        dt.Columns.Add(col18)
        dt.Columns.Add(col19)
        dt.Columns.Add(col20)
        dt.Columns.Add(col21)
        dt.Columns.Add(col22)
        dt.Columns.Add(col23)
        dt.Columns.Add(col24)
        dt.Columns.Add(col25)
        dt.Columns.Add(col26)
        dt.Columns.Add(col27)


        Try
            ' Clearing first keeps a rerun from stacking new months under old ones.
            ListView1.Items.Clear()
            ' The query has no ORDER BY, so months appear in the order the database returns the
            ' groups.
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(i)
                    ' The label defaults to a single quote, which remains when characters five and
                    ' six of MONTH_SERV are not 01 to 12.
                    MONTHSERV = "'"

                    ' Builds a Thai month abbreviation, a space, and the last two digits of the
                    ' year raised by 543. For example, MONTH_SERV 202410 gives month 10 and 2024 +
                    ' 543 = 2567, so the label is the abbreviation for month 10 followed by 67.
                    If .Item("MONTH_SERV").ToString.Substring(4, 2) = "10" Then
                        MONTHSERV = "ต.ค. " & CStr(CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "11" Then
                        MONTHSERV = "พ.ย. " & CStr(CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "12" Then
                        MONTHSERV = "ธ.ค. " & CStr(CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "01" Then
                        MONTHSERV = "ม.ค. " & CStr(CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "02" Then
                        MONTHSERV = "ก.พ. " & CStr(CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "03" Then
                        MONTHSERV = "มี.ค. " & CStr(CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "04" Then
                        MONTHSERV = "เม.ย. " & CStr(CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "05" Then
                        MONTHSERV = "พ.ค. " & CStr(CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "06" Then
                        MONTHSERV = "มิ.ย. " & CStr(CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "07" Then
                        MONTHSERV = "ก.ค. " & CStr(CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "08" Then
                        MONTHSERV = "ส.ค. " & CStr(CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    ElseIf .Item("MONTH_SERV").ToString.Substring(4, 2) = "09" Then
                        MONTHSERV = "ก.ย. " & CStr(CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).Substring(2, 2)
                    End If
                    ' The month label becomes the item's main text. The sixteen subitems below
                    ' follow ListView1's column order.
                    li = ListView1.Items.Add(MONTHSERV)

                    ' Each count is shown with thousands separators, so 1234 appears as 1,234. A
                    ' null value shows 0.
                    If Not IsDBNull(.Item("P_EX")) Then
                        li.SubItems.Add(CInt(.Item("P_EX")).ToString("#,##0"))
                    Else
                        li.SubItems.Add("0")
                    End If
                    If Not IsDBNull(.Item("C_EX")) Then
                        li.SubItems.Add(CInt(.Item("C_EX")).ToString("#,##0"))
                    Else
                        li.SubItems.Add("0")
                    End If

                    If Not IsDBNull(.Item("P_EX2")) Then
                        li.SubItems.Add(CInt(.Item("P_EX2")).ToString("#,##0"))
                    Else
                        li.SubItems.Add("0")
                    End If

                    If Not IsDBNull(.Item("C_EX2")) Then
                        li.SubItems.Add(CInt(.Item("C_EX2")).ToString("#,##0"))
                    Else
                        li.SubItems.Add("0")
                    End If
                    If Not IsDBNull(.Item("P_EX3")) Then
                        li.SubItems.Add(CInt(.Item("P_EX3")).ToString("#,##0"))
                    Else
                        li.SubItems.Add("0")
                    End If

                    If Not IsDBNull(.Item("C_EX3")) Then
                        li.SubItems.Add(CInt(.Item("C_EX3")).ToString("#,##0"))
                    Else
                        li.SubItems.Add("0")
                    End If

                    If Not IsDBNull(.Item("P_EX4")) Then
                        li.SubItems.Add(CInt(.Item("P_EX4")).ToString("#,##0"))
                    Else
                        li.SubItems.Add("0")
                    End If

                    If Not IsDBNull(.Item("C_EX4")) Then
                        li.SubItems.Add(CInt(.Item("C_EX4")).ToString("#,##0"))
                    Else
                        li.SubItems.Add("0")
                    End If

                    If Not IsDBNull(.Item("P_EX5")) Then
                        li.SubItems.Add(CInt(.Item("P_EX5")).ToString("#,##0"))
                    Else
                        li.SubItems.Add("0")
                    End If

                    If Not IsDBNull(.Item("C_EX5")) Then
                        li.SubItems.Add(CInt(.Item("C_EX5")).ToString("#,##0"))
                    Else
                        li.SubItems.Add("0")
                    End If

                    If Not IsDBNull(.Item("P_EX6")) Then
                        li.SubItems.Add(CInt(.Item("P_EX6")).ToString("#,##0"))
                    Else
                        li.SubItems.Add("0")
                    End If

                    If Not IsDBNull(.Item("C_EX6")) Then
                        li.SubItems.Add(CInt(.Item("C_EX6")).ToString("#,##0"))
                    Else
                        li.SubItems.Add("0")
                    End If

                    If Not IsDBNull(.Item("P_EX7")) Then
                        li.SubItems.Add(CInt(.Item("P_EX7")).ToString("#,##0"))
                    Else
                        li.SubItems.Add("0")
                    End If

                    If Not IsDBNull(.Item("C_EX7")) Then
                        li.SubItems.Add(CInt(.Item("C_EX7")).ToString("#,##0"))
                    Else
                        li.SubItems.Add("0")
                    End If

                    If Not IsDBNull(.Item("P_EX8")) Then
                        li.SubItems.Add(CInt(.Item("P_EX8")).ToString("#,##0"))
                    Else
                        li.SubItems.Add("0")
                    End If

                    If Not IsDBNull(.Item("C_EX8")) Then
                        li.SubItems.Add(CInt(.Item("C_EX8")).ToString("#,##0"))
                    Else
                        li.SubItems.Add("0")
                    End If

                    ' Even-indexed rows (first, third, fifth month) get a MintCream background.
                    If li.Index Mod 2 = 0 Then li.BackColor = Color.MintCream

                    ' Adds this month's values to the running sums declared above.
                    P_EX = CInt(.Item("P_EX")) + P_EX
                    C_EX = CInt(.Item("C_EX")) + C_EX
                    P_EX2 = CInt(.Item("P_EX2")) + P_EX2
                    C_EX2 = CInt(.Item("C_EX2")) + C_EX2
                    P_EX3 = CInt(.Item("P_EX3")) + P_EX3
                    C_EX3 = CInt(.Item("C_EX3")) + C_EX3
                    P_EX4 = CInt(.Item("P_EX4")) + P_EX4
                    C_EX4 = CInt(.Item("C_EX4")) + C_EX4
                    P_EX5 = CInt(.Item("P_EX5")) + P_EX5
                    C_EX5 = CInt(.Item("C_EX5")) + C_EX5
                    P_EX6 = CInt(.Item("P_EX6")) + P_EX6
                    C_EX6 = CInt(.Item("C_EX6")) + C_EX6
                    P_EX7 = CInt(.Item("P_EX7")) + P_EX7
                    C_EX7 = CInt(.Item("C_EX7")) + C_EX7
                    P_EX8 = CInt(.Item("P_EX8")) + P_EX8
                    C_EX8 = CInt(.Item("C_EX8")) + C_EX8

                    ' dsRpt is emptied on every pass. The finished table is attached only once,
                    ' after the loop.
                    dsRpt.Tables.Clear()
                    dr = dt.NewRow
                    ' F1 holds the unit name looked up for vHcode, with the short health-unit
                    ' prefix replaced by its full wording.
                    dr("F1") = "สถานบริการ " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    ' The F2 heading gives the date range, preceded by the provider's name when
                    ' the provider filter is on, so the printout shows which filter produced it.
                    If CheckBox1.Checked = False Then
                        dr("F2") = "ประมวลผลตั้งแต่วันที่ " & DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMMM yyyy")
                    Else
                        dr("F2") = "ผู้ให้บริการ " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(cboPROVIDER.SelectedValue) & "   ประมวลผลตั้งแต่วันที่ " & DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMMM yyyy")
                    End If
                    dr("F3") = MONTHSERV
                    dr("F4") = .Item("P_EX")
                    dr("F5") = .Item("C_EX")
                    dr("F6") = .Item("P_EX2")
                    dr("F7") = .Item("C_EX2")
                    dr("F8") = .Item("P_EX3")
                    dr("F9") = .Item("C_EX3")
                    dr("F10") = .Item("P_EX4")
                    dr("F11") = .Item("C_EX4")
                    dr("F12") = .Item("P_EX5")
                    dr("F13") = .Item("C_EX5")
                    dr("F14") = .Item("P_EX6")
                    dr("F15") = .Item("C_EX6")
                    dr("F16") = .Item("P_EX7")
                    dr("F17") = .Item("C_EX7")
                    dr("F18") = .Item("P_EX8")
                    dr("F19") = .Item("C_EX8")

                    ' These eight whole-range values are identical on every row, so the report can
                    ' read them from any row.
                    dr("F20") = dsx.Tables(0).Rows(0).Item("P_EX")
                    dr("F21") = dsx.Tables(0).Rows(0).Item("P_EX2")
                    dr("F22") = dsx.Tables(0).Rows(0).Item("P_EX3")
                    dr("F23") = dsx.Tables(0).Rows(0).Item("P_EX4")
                    dr("F24") = dsx.Tables(0).Rows(0).Item("P_EX5")
                    dr("F25") = dsx.Tables(0).Rows(0).Item("P_EX6")
                    dr("F26") = dsx.Tables(0).Rows(0).Item("P_EX7")
                    dr("F27") = dsx.Tables(0).Rows(0).Item("P_EX8")

                    dt.Rows.Add(dr)
                End With

            Next

            ' The table is attached after every month has been added, so a print run sees all
            ' months.
            dsRpt.Tables.Add(dt)
            ' The total row mixes sources. Person columns come from dsx because distinct counts
            ' cannot be summed across months, while visit columns use the running C_* sums. For
            ' example, a patient seen in October and November adds 1 to each month's P_EX but only
            ' 1 to dsx's P_EX.
            li = ListView1.Items.Add("รวม")
            li.SubItems.Add(CInt(dsx.Tables(0).Rows(0).Item("P_EX")).ToString("#,##0"))
            li.SubItems.Add(C_EX.ToString("#,##0"))
            li.SubItems.Add(CInt(dsx.Tables(0).Rows(0).Item("P_EX2")).ToString("#,##0"))
            li.SubItems.Add(C_EX2.ToString("#,##0"))
            li.SubItems.Add(CInt(dsx.Tables(0).Rows(0).Item("P_EX3")).ToString("#,##0"))
            li.SubItems.Add(C_EX3.ToString("#,##0"))
            li.SubItems.Add(CInt(dsx.Tables(0).Rows(0).Item("P_EX4")).ToString("#,##0"))
            li.SubItems.Add(C_EX4.ToString("#,##0"))
            li.SubItems.Add(CInt(dsx.Tables(0).Rows(0).Item("P_EX5")).ToString("#,##0"))
            li.SubItems.Add(C_EX5.ToString("#,##0"))
            li.SubItems.Add(CInt(dsx.Tables(0).Rows(0).Item("P_EX6")).ToString("#,##0"))
            li.SubItems.Add(C_EX6.ToString("#,##0"))
            li.SubItems.Add(CInt(dsx.Tables(0).Rows(0).Item("P_EX7")).ToString("#,##0"))
            li.SubItems.Add(C_EX7.ToString("#,##0"))
            li.SubItems.Add(CInt(dsx.Tables(0).Rows(0).Item("P_EX8")).ToString("#,##0"))
            li.SubItems.Add(C_EX8.ToString("#,##0"))


        Catch ex As Exception
            ' A failure while reading a row stops the loop and shows the message. Items already
            ' added stay in the list.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Whole-range counts written by ShowData2 and read by DisplayData. The field is Nothing until
    ''' the first processing run.
    ''' </summary>
    Private dsx As DataSet
    ''' <summary>
    ''' Lists individual dental procedure rows for the chosen coverage group. It runs its own query
    ''' from the pickers and provider filter, independent of the summary, and passes the result to
    ''' DisplayData2.
    ''' </summary>
    Private Sub cboSelect_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSelect.SelectionChangeCommitted
        Dim ds As DataSet
        Dim WHERE1, WHERE2, WHERE3 As String
        WHERE1 = ""
        WHERE2 = ""
        WHERE3 = ""

        ' Index 0 applies no group filter, so it also includes rows whose INSTYPE fits none of the
        ' eight groups. Indexes 1 to 8 repeat the summary's CASE conditions in column order, so
        ' index 3 matches the P_EX3/C_EX3 pair.
        If cboSelect.SelectedIndex = 0 Then
            WHERE1 = ""
        ElseIf cboSelect.SelectedIndex = 1 Then
            WHERE1 = " AND (INSTYPE LIKE '1%' OR INSTYPE LIKE '2%' OR INSTYPE LIKE '3%' OR INSTYPE LIKE '7%' ) "

        ElseIf cboSelect.SelectedIndex = 2 Then
            WHERE1 = " AND (INSTYPE LIKE '4%' ) "

        ElseIf cboSelect.SelectedIndex = 3 Then ' UC IN
            WHERE1 = " AND (INSTYPE LIKE '0%' AND SUBINSTYPE <> '89' AND MAIN = '" & vHmain & "') "

        ElseIf cboSelect.SelectedIndex = 4 Then ' UC OUT
            WHERE1 = " AND (INSTYPE LIKE '0%' AND SUBINSTYPE <> '89' AND MAIN <> '" & vHmain & "') "
        ElseIf cboSelect.SelectedIndex = 5 Then
            WHERE1 = " AND (INSTYPE LIKE '0%' AND SUBINSTYPE = '89' AND MAIN = '" & vHmain & "') "

        ElseIf cboSelect.SelectedIndex = 6 Then
            WHERE1 = " AND (INSTYPE LIKE '0%' AND SUBINSTYPE = '89' AND MAIN <> '" & vHmain & "') "

        ElseIf cboSelect.SelectedIndex = 7 Then
            WHERE1 = " AND (INSTYPE LIKE '84%') "
        ElseIf cboSelect.SelectedIndex = 8 Then
            WHERE1 = " AND (INSTYPE LIKE '5%' OR INSTYPE LIKE '6%' OR INSTYPE LIKE '81%' OR INSTYPE LIKE '82%' OR INSTYPE LIKE '83%' OR INSTYPE LIKE '91%' ) "
        End If

        ' Here the provider test is on C.PROVIDER because the procedure table is aliased C in this
        ' query, while the summary queries alias it B.
        If CheckBox1.Checked Then
            WHERE3 = " AND C.PROVIDER = '" & cboPROVIDER.SelectedValue & "'"
        Else
            WHERE3 = ""
        End If


        ' Joins the person table for names and birth date. Rows are dropped when either the
        ' service or the procedure has STATUS_AF '8'. The l_icd9 join is a LEFT JOIN, but the
        ' D.DENTAL = 'Y' test still removes rows without a match. Each result row is one
        ' procedure, sorted by service date and then CID, so a visit with several dental
        ' procedures appears several times.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,B.HN,CID,PRENAME,NAME,LNAME,BIRTH,A.DATE_SERV,A.SEQ,CHIEFCOMP,A.COST,A.PRICE,A.PAYPRICE,INSID,INSTYPE,SUBINSTYPE,MAIN,PROCEDCODE,DESC_THA,PROVIDER,SUBSTR(A.D_UPDATE,1,8) AS D_UPDATE,SERVPLACE", _
                                      "m_service A JOIN m_person B ON(A.PID = B.PID) JOIN m_procedure_opd C ON(A.SEQ = C.SEQ) LEFT JOIN l_icd9 D ON(PROCEDCODE = CODE)  ", _
                                      "WHERE (A.STATUS_AF <> '8' AND C.STATUS_AF <> '8') AND (A.DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                      & " AND A.DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") " _
                                      & " AND D.DENTAL = 'Y'" & WHERE1 & WHERE2 & WHERE3 & " AND PROVIDER IN(SELECT PROVIDER FROM m_provider WHERE PROVIDERTYPE IN('02','06'))  ORDER BY A.DATE_SERV,CID ")

        ' The count label reports returned procedure rows, not distinct people or visits.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน " & "0" & " รายการ"
            cmdPrintReport2.Enabled = False
        End If

    End Sub


    ''' <summary>
    ''' Fills ListView2 with one line per procedure row and builds the FIELD1 to FIELD16 table for
    ''' the service report; FIELD1 to FIELD9 are filled. CID, first name and surname are passed
    ''' through ModEnCrypt.Decode. Further lookups for each row fetch diagnoses, drugs and
    ''' procedures by SEQ.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim CIDNO As String()
        CIDNO = Nothing
        Dim li As ListViewItem
        Dim MYPID, CID, PID, PRENAME, HN, ADDRID, HID, INSID, BDATE, NHOSPITAL, DDATE, TYPEGROUP, MAIN, COSTGROUP, STORE, O1, NMAIN, PHCODE, DIAGCODE, LABCODE, EDATE As String
        Dim dt As New DataTable
        Dim dr As DataRow
        Dim col1, col2, col3, col4, col5, col6, col7, col8, col9, col10, col11, col12, col13, col14, col15, col16 As DataColumn
        dt.Clear()
        col1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        col2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        col3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        col4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        col5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        col6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        col7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        col8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        col9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        col10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        col11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        col12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        col13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        col14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        col15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        col16 = New DataColumn("FIELD16", Type.GetType("System.String"))

        dt.Columns.Add(col1)
        dt.Columns.Add(col2)
        dt.Columns.Add(col3)
        dt.Columns.Add(col4)
        dt.Columns.Add(col5)
        dt.Columns.Add(col6)
        dt.Columns.Add(col7)
        dt.Columns.Add(col8)
        dt.Columns.Add(col9)
        dt.Columns.Add(col10)
        dt.Columns.Add(col11)
        dt.Columns.Add(col12)
        dt.Columns.Add(col13)
        dt.Columns.Add(col14)
        dt.Columns.Add(col15)
        dt.Columns.Add(col16)

        Dim DD As String = ""
        PID = ""
        PRENAME = ""
        DDATE = ""
        STORE = ""
        COSTGROUP = ""
        O1 = ""
        NMAIN = ""
        PHCODE = ""

        CID = ""
        HN = ""
        NHOSPITAL = ""
        TYPEGROUP = ""
        INSID = ""
        EDATE = ""
        Dim dsdiag, dspx, dsdrug, dsprocedcode As DataSet

        Dim CHIEFCOMP, DIAG, PX, DRUG, PROCEDCODE As String
        Dim PROVDIAG, PROVPX As String
        Dim DOCT, DOCX, BDAY As String
        DOCT = ""
        CHIEFCOMP = ""
        DIAG = ""
        PX = ""
        DRUG = ""
        PROCEDCODE = ""
        PROVDIAG = ""
        PROVPX = ""
        DOCX = ""
        BDAY = ""
        Try
            ListView2.Items.Clear()
            ' BeginUpdate suspends repainting until EndUpdate after the loop, so rows are added
            ' without a redraw for each one.
            ListView2.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(i)
                    ' Cleared on every row. The table is added once, after the loop.
                    dsRpt.Tables.Clear()

                    dr = dt.NewRow
                    ' EDATE holds the 1-based sequence number, used for the first column and for
                    ' FIELD2.
                    EDATE = (i + 1).ToString
                    li = ListView2.Items.Add(EDATE)
                    If Not IsDBNull(.Item("ROWID")) Then
                        li.SubItems.Add(.Item("ROWID"))
                    Else
                        li.SubItems.Add("")
                    End If
                    ' A decode failure is caught per field, so one bad value shows an error text
                    ' in its cell instead of stopping the whole list.
                    If Not IsDBNull(.Item("CID")) Then
                        Try
                            li.SubItems.Add(ModEnCrypt.Decode(CStr(.Item("CID"))))
                            CID = ModEnCrypt.Decode(CStr(.Item("CID")))
                        Catch ex As Exception
                            li.SubItems.Add("ข้อมูลผิดพลาด")
                            CID = ""
                        End Try

                    Else
                        li.SubItems.Add("-")
                    End If

                    If Not IsDBNull(.Item("PID")) Then
                        li.SubItems.Add(.Item("PID"))
                    Else
                        li.SubItems.Add("-")
                    End If


                    If Not IsDBNull(.Item("HN")) Then
                        li.SubItems.Add(.Item("HN"))
                    Else
                        li.SubItems.Add("-")
                    End If

                    If Not IsDBNull(.Item("PRENAME")) Then
                        ' The prefix code is looked up to its text and placed directly before the
                        ' decoded first name.
                        PRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(CStr(.Item("PRENAME")))
                    End If

                    Try
                        li.SubItems.Add(PRENAME & ModEnCrypt.Decode(CStr(.Item("NAME"))) & " " & ModEnCrypt.Decode(CStr(.Item("LNAME"))))
                        DOCT = PRENAME & ModEnCrypt.Decode(CStr(.Item("NAME"))) & " " & ModEnCrypt.Decode(CStr(.Item("LNAME")))
                    Catch ex As Exception
                        li.SubItems.Add("ข้อมูลผิดพลาด")
                        DOCT = ""
                    End Try

                    ' Shows the age from BIRTH to DATE_SERV as years/months/days. Both dates are
                    ' yyyyMMdd text, and 543 is added to the year before ParseExact with
                    ' CurrentCulture, so parsing depends on that culture's calendar. A null or
                    ' empty BIRTH gives the no-data text.
                    If IsDBNull(.Item("BIRTH")) = True Then
                        li.SubItems.Add("ไม่มีข้อมูล")
                    Else
                        If .Item("BIRTH") <> "" Then
                            Dim BIRTH, dd5 As String
                            Dim dt4 As Date
                            BIRTH = CDbl(.Item("BIRTH").ToString.Substring(0, 4)) + 543 & .Item("BIRTH").ToString.Substring(4, 4)
                            dt4 = Date.ParseExact(BIRTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                            ' When CheckDate rejects the birth date, the age cell is left empty.
                            If CheckDate(dt4.ToString("dd/MM/yyyy")) = True Then
                                Dim dt5, dt6 As Date
                                Dim dtS As String
                                dtS = CDbl(.Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & .Item("DATE_SERV").ToString.Substring(4, 4)
                                dt6 = Date.ParseExact(dtS, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                                dt5 = Date.ParseExact(BIRTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                                Dim ys, ms, dys As Integer

                                ys = 0
                                ms = 0
                                dys = 0
                                Dim Result As String = Nothing
                                If dt5 < dt6 Then

                                    ' The span's ticks become a Date counted from 1 January of
                                    ' year 1, so subtracting one from its year, month and day
                                    ' gives the elapsed parts. For example, a 40-day span gives
                                    ' 0001-02-10, shown as 0/1/9, and a 366-day span gives
                                    ' 0002-01-02, shown as 1/0/1.
                                    Dim tdt As TimeSpan = dt6 - dt5
                                    Dim mondt As Date = New Date(tdt.Ticks)
                                    ys = mondt.Year - 1
                                    ms = mondt.Month - 1
                                    dys = mondt.Day - 1

                                    li.SubItems.Add(ys.ToString & "/" & ms.ToString & "/" & dys.ToString)
                                Else
                                    ' A birth date on or after the service date gives an
                                    ' invalid-birth-date text instead of a span.
                                    li.SubItems.Add("วันเดือนปีเกิดไม่ถูกต้อง")
                                End If
                            Else
                                li.SubItems.Add("")
                            End If
                        Else
                            li.SubItems.Add("ไม่มีข้อมูล")
                        End If
                    End If

                    ' DATE_SERV fills two columns: the hidden raw value and a d MMM yyyy display
                    ' form. DDATE keeps a form with a two-digit year.
                    If Not IsDBNull(.Item("DATE_SERV")) Then
                        li.SubItems.Add(.Item("DATE_SERV"))
                        li.SubItems.Add(Date.ParseExact(CDbl(.Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & .Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        DDATE = Date.ParseExact(CDbl(.Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & .Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    Else
                        li.SubItems.Add("")
                        li.SubItems.Add("")

                    End If
                    If Not IsDBNull(.Item("SERVPLACE")) Then
                        ' SERVPLACE '1' shows the in-unit text. Any other non-null value shows the
                        ' out-of-unit text.
                        If .Item("SERVPLACE") = "1" Then
                            li.SubItems.Add("ในหน่วยฯ")
                        Else
                            li.SubItems.Add("นอกหน่วยฯ")
                        End If
                    Else
                        li.SubItems.Add("")
                    End If


                    ' The activity column shows this row's procedure description with its code in
                    ' parentheses. A further query collects the visit's procedures whose l_icd9
                    ' row has 10TMD = 'Y' into a numbered, multi-line PROCEDCODE text. When none
                    ' match, it falls back to this row's description.
                    If Not IsDBNull(.Item("PROCEDCODE")) Then
                        li.SubItems.Add(.Item("DESC_THA") & " (" & .Item("PROCEDCODE") & ")")
                        dsprocedcode = ClsBusiness.Lc_Business.SELECT_TABLE("PROCEDCODE,DESC_THA", "m_procedure_opd A JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE) ", "WHERE 10TMD = 'Y' AND STATUS_AF <> '8' AND SEQ = '" & .Item("SEQ") & "'")
                        If dsprocedcode.Tables(0).Rows.Count > 0 Then
                            For m As Integer = 0 To dsprocedcode.Tables(0).Rows.Count - 1
                                If m = 0 Then
                                    PROCEDCODE = (m + 1).ToString & ". " & dsprocedcode.Tables(0).Rows(m).Item("DESC_THA") & " (" & dsprocedcode.Tables(0).Rows(m).Item("PROCEDCODE") & ")"
                                Else
                                    PROCEDCODE = PROCEDCODE & vbNewLine & (m + 1).ToString & ". " & dsprocedcode.Tables(0).Rows(m).Item("DESC_THA") & " (" & dsprocedcode.Tables(0).Rows(m).Item("PROCEDCODE") & ")"
                                End If
                            Next
                        Else
                            PROCEDCODE = "1. " & .Item("DESC_THA")
                        End If
                    Else
                        li.SubItems.Add("")
                    End If

                    If Not IsDBNull(.Item("INSTYPE")) Then
                        li.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(.Item("INSTYPE")))
                    Else
                        li.SubItems.Add("")
                    End If

                    If Not IsDBNull(.Item("MAIN")) Then
                        li.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(.Item("MAIN")))
                    Else
                        li.SubItems.Add("")
                    End If

                    If Not IsDBNull(.Item("PROVIDER")) Then
                        li.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(.Item("PROVIDER")))
                    Else
                        li.SubItems.Add("")
                    End If
                    If Not IsDBNull(.Item("D_UPDATE")) Then
                        li.SubItems.Add(Date.ParseExact(CDbl(.Item("D_UPDATE").ToString.Substring(0, 4)) + 543 & .Item("D_UPDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    Else
                        li.SubItems.Add("")
                    End If

                    ' Even-indexed rows get a light yellow background.
                    If li.Index Mod 2 = 0 Then li.BackColor = Color.FromArgb(255, 255, 128)

                    ' Report heading repeated on every row: the unit name with the expanded
                    ' prefix, a line break, then the date range. Unlike the summary heading, it
                    ' does not name a filtered provider.
                    dr("FIELD1") = ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & "" & vbNewLine & "ข้อมูลการให้บริการตั้งแต่วันที่ " & DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMMM yyyy")
                    dr("FIELD2") = EDATE
                    dr("FIELD3") = Date.ParseExact(CDbl(.Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & .Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    dr("FIELD4") = .Item("HN")
                    HN = .Item("HN")

                    ' Repeats the age calculation above to produce BDAY for the report, with the
                    ' same text in each case.
                    If IsDBNull(.Item("BIRTH")) = True Then
                        BDAY = "ไม่มีข้อมูล"
                    Else
                        If .Item("BIRTH") <> "" Then
                            Dim BIRTH, dd5 As String
                            Dim dt4 As Date
                            BIRTH = CDbl(.Item("BIRTH").ToString.Substring(0, 4)) + 543 & .Item("BIRTH").ToString.Substring(4, 4)
                            dt4 = Date.ParseExact(BIRTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                            If CheckDate(dt4.ToString("dd/MM/yyyy")) = True Then
                                Dim dt5, dt6 As Date
                                Dim dtS As String
                                dtS = CDbl(.Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & .Item("DATE_SERV").ToString.Substring(4, 4)
                                dt6 = Date.ParseExact(dtS, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                                dt5 = Date.ParseExact(BIRTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                                Dim ys, ms, dys As Integer

                                ys = 0
                                ms = 0
                                dys = 0
                                Dim Result As String = Nothing
                                If dt5 < dt6 Then

                                    Dim tdt As TimeSpan = dt6 - dt5
                                    Dim mondt As Date = New Date(tdt.Ticks)
                                    ys = mondt.Year - 1
                                    ms = mondt.Month - 1
                                    dys = mondt.Day - 1

                                    BDAY = ys.ToString & "/" & ms.ToString & "/" & dys.ToString
                                Else
                                    BDAY = "วันเดือนปีเกิดไม่ถูกต้อง"
                                End If

                            Else
                                BDAY = ""
                            End If
                        Else
                            BDAY = "ไม่มีข้อมูล"
                        End If
                    End If

                    If Not IsDBNull(.Item("PRENAME")) Then
                        PRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(CStr(.Item("PRENAME")))
                    End If
                    Try
                        ' FIELD5 stacks the name, decoded CID, age and the address looked up by
                        ' PID on separate lines. Any decode or lookup failure replaces the whole
                        ' cell with an error text.
                        dr("FIELD5") = PRENAME & "" & ModEnCrypt.Decode(CStr(.Item("NAME"))) & " " & ModEnCrypt.Decode(CStr(.Item("LNAME"))) & vbNewLine & "เลขประชาชน : " & ModEnCrypt.Decode(CStr(.Item("CID"))) & vbNewLine & "อายุ : " & BDAY & vbNewLine & "ที่อยู่ : " & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(CStr(.Item("PID")))
                    Catch ex As Exception
                        dr("FIELD5") = "มีข้อผิดพลาด!!!"
                    End Try

                    ' FIELD6 combines the coverage name, card number and main hospital name, each
                    ' looked up or read for this row.
                    dr("FIELD6") = "สิทธิ : " & ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(.Item("INSTYPE")) & vbNewLine & "เลขบัตร : " & .Item("INSID") & vbNewLine & "หน่วยบริการหลัก : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(.Item("MAIN"))
                    ' The visit's diagnoses come ordered by DIAGTYPE. The first is labelled PDx
                    ' and supplies the diagnosing provider; later ones are labelled SDx and
                    ' numbered from 1, so three rows give PDx, SDx 1., SDx 2.
                    dsdiag = ClsBusiness.Lc_Business.SELECT_TABLE("DIAGCODE,DESC_THAI,PROVIDER", "m_diagnosis_opd A JOIN l_icd10 B ON(A.DIAGCODE = B.CODE) ", "WHERE STATUS_AF <> '8' AND SEQ = '" & .Item("SEQ") & "' ORDER BY DIAGTYPE")
                    If dsdiag.Tables(0).Rows.Count > 0 Then
                        For m As Integer = 0 To dsdiag.Tables(0).Rows.Count - 1
                            If m = 0 Then
                                DIAG = "PDx : " & dsdiag.Tables(0).Rows(m).Item("DIAGCODE") & " " & dsdiag.Tables(0).Rows(m).Item("DESC_THAI")
                                PROVDIAG = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dsdiag.Tables(0).Rows(m).Item("PROVIDER"))
                            Else
                                DIAG = DIAG & vbNewLine & "SDx : " & m.ToString & ". " & dsdiag.Tables(0).Rows(m).Item("DIAGCODE") & " " & dsdiag.Tables(0).Rows(m).Item("DESC_THAI")
                            End If
                        Next
                    Else
                        DIAG = "'"
                    End If
                    dr("FIELD7") = "อาการสำคัญ : " & .Item("CHIEFCOMP") & vbNewLine & DIAG & vbNewLine & "ผู้วินิจฉัย/รักษา : " & PROVDIAG

                    ' Drugs become numbered lines (1., 2., 3.) with each amount in parentheses. An
                    ' empty result leaves the drug section blank.
                    dsdrug = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,AMOUNT", "m_drug_opd", "WHERE STATUS_AF <> '8' AND SEQ = '" & .Item("SEQ") & "'")
                    If dsdrug.Tables(0).Rows.Count > 0 Then
                        For m As Integer = 0 To dsdrug.Tables(0).Rows.Count - 1
                            If m = 0 Then
                                DRUG = (m + 1).ToString & ". " & dsdrug.Tables(0).Rows(m).Item("DNAME") & " (" & dsdrug.Tables(0).Rows(m).Item("AMOUNT") & ")"
                            Else
                                DRUG = DRUG & vbNewLine & (m + 1).ToString & ". " & dsdrug.Tables(0).Rows(m).Item("DNAME") & " (" & dsdrug.Tables(0).Rows(m).Item("AMOUNT") & ")"
                            End If
                        Next
                    Else
                        DRUG = ""
                    End If

                    ' This list has no DENTAL condition, so it covers every procedure of the visit
                    ' whose STATUS_AF is not '8', including ones the row query excluded.
                    dspx = ClsBusiness.Lc_Business.SELECT_TABLE("PROCEDCODE,DESC_THA", "m_procedure_opd A JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE) ", "WHERE STATUS_AF <> '8' AND SEQ = '" & .Item("SEQ") & "'")
                    If dspx.Tables(0).Rows.Count > 0 Then
                        For m As Integer = 0 To dspx.Tables(0).Rows.Count - 1
                            If m = 0 Then
                                PX = (m + 1).ToString & ". " & dspx.Tables(0).Rows(m).Item("PROCEDCODE") & " " & dspx.Tables(0).Rows(m).Item("DESC_THA")
                            Else
                                PX = PX & vbNewLine & (m + 1).ToString & ". " & dspx.Tables(0).Rows(m).Item("PROCEDCODE") & " " & dspx.Tables(0).Rows(m).Item("DESC_THA")
                            End If
                        Next
                    Else
                        PX = ""
                    End If
                    dr("FIELD8") = "ยา : " & vbNewLine & DRUG & vbNewLine & "หัตถการ : " & vbNewLine & PX


                    ' FIELD9 shows the visit's cost, price and amount paid as stored.
                    dr("FIELD9") = "ต้นทุน : " & .Item("COST") & vbNewLine & "ค่าบริการ : " & .Item("PRICE") & vbNewLine & "จ่ายจริง : " & .Item("PAYPRICE")

                    dt.Rows.Add(dr)
                End With


            Next
            ListView2.EndUpdate()
            ' The table is attached only after every row is in place.
            dsRpt.Tables.Add(dt)

        Catch ex As Exception
            ' A failure stops the loop and shows the message; lines already added stay in
            ' ListView2.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the monthly summary report from a Reports folder under the startup path. The data
    ''' source name DataSet1 must match the dataset name declared inside rptDentalRight.rdlc, or the
    ''' viewer cannot bind the rows.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim frm As New frmReportView
        Dim rparaRateName As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDentalRight.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet1"
        ' Passes dsRpt's first table as last filled by either display method.
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the report is wired up but the viewer dialog is not
        ' shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' One report data source reused by both print handlers, which overwrite its Name and Value on
    ''' each click. It is declared without As, so its type is Object and its members are reached by
    ''' late binding.
    ''' </summary>
    Private CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
    ''' <summary>
    ''' Opens the per-procedure service report, binding dsRpt's first table under the name
    ''' DataSet20F, which must match the dataset declared in rptServiceReport.rdlc.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim frm As New frmReportView
        Dim rparaRateName As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptServiceReport.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' Same test switch as the summary print: when it is "1", the dialog is skipped.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If
        frm.ShowDialog()
    End Sub
End Class
