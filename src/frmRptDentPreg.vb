''' <summary>
''' Builds a dental-service report for people who have a prenatal record, and shows it in two views.
''' The process button fills ListView1 with one row per service month and a totals row. It also
''' copies those figures into a new table in dsRpt for the printable monthly report. The procedure
''' combo fills ListView2 with one row per visit and replaces dsRpt's table with visit details for a
''' second printable report. Every query filters on the two date pickers (moved back 543 years into
''' the yyyyMMdd form compared with DATE_SERV), dental procedures and provider types 02 and 06, and
''' on the cboPROVIDER choice when CheckBox1 is ticked. Both print buttons send dsRpt's first table,
''' which is whichever table was built last.
''' </summary>
Public Class frmRptDentPreg
    ''' <summary>
    ''' Range-wide totals from ShowData2, grouped by A.HOSPCODE rather than by month. DisplayData
    ''' reads only the first row, for the distinct-person figures in the totals row and in F19 to
    ''' F21.
    ''' </summary>
    Dim dsx As DataSet
    ''' <summary>
    ''' Holds the table handed to the report viewer. DisplayData and DisplayData2 each clear it and
    ''' then add their own table, so both print buttons read whatever the latest of those two runs
    ''' left here.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is an Object and its Name and value members are late-bound.
    ''' Both print handlers reuse this single instance and rename it to the dataset name their
    ''' report uses.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource

    ''' <summary>
    ''' Sets up the columns of both list views and loads the provider combo. The summary print
    ''' button stays disabled until ShowData finds at least one month.
    ''' </summary>
    Private Sub frmRptDentPreg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdPrint.Enabled = False
        Label4.Text = ""
        ' A month column followed by three groups of three count columns. DisplayData adds
        ' sub-items in exactly this order, so any header change here needs the same change there.
        With ListView1
            .Columns.Add("เดือน", 80, HorizontalAlignment.Center)
            .Columns.Add("ตรวจสุขภาพช่องปาก (คน)", 100, HorizontalAlignment.Center)
            .Columns.Add("ตรวจสุขภาพช่องปาก (ครั้ง)", 100, HorizontalAlignment.Center)
            .Columns.Add("ตรวจสุขภาพช่องปาก (งาน)", 100, HorizontalAlignment.Center)
            .Columns.Add("บริการทันตกรรม (คน)", 100, HorizontalAlignment.Center)
            .Columns.Add("บริการทันตกรรม (ครั้ง)", 100, HorizontalAlignment.Center)
            .Columns.Add("บริการทันตกรรม (งาน)", 100, HorizontalAlignment.Center)
            .Columns.Add("ขูดหินปูน (คน)", 100, HorizontalAlignment.Center)
            .Columns.Add("ขูดหินปูน (ครั้ง)", 100, HorizontalAlignment.Center)
            .Columns.Add("ขูดหินปูน (งาน)", 100, HorizontalAlignment.Center)

        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        ' The column order matches DisplayData2's sub-item order. ROWID, HN and DATE_SERV have
        ' width 0, so each item carries them without showing them.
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
            .Columns.Add("ผู้ให้บริการ", 100, HorizontalAlignment.Left)
            .Columns.Add("วันที่บันทึกข้อมูล", 100, HorizontalAlignment.Left)
        End With
            ListView2.View = View.Details
            ListView2.GridLines = True

        ' Active providers (STATUS '1' and STATUS_AF not '8'), ordered by NAME, with the prename
        ' joined in front of the name for display. The left join keeps a provider whose prename
        ' code has no lookup row.
        Dim dstmp As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(B.PRENAME,NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' AND STATUS_AF <> '8' ORDER BY NAME")
        ' With no provider rows the combo stays unbound and its SelectedValue stays empty. A
        ' provider filter built from it then compares PROVIDER with an empty string.
        If dstmp.Tables.Item(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = dstmp.Tables.Item(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                ' Preselects by the value 0, not by list position.
                .SelectedValue = 0
            End With
        End If

    End Sub

    ''' <summary>
    ''' Runs the monthly summary. ListView2 is cleared and its print button disabled because
    ''' DisplayData replaces dsRpt's table, so the visit list would no longer match what
    ''' cmdPrintReport2 prints.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        Label4.Text = ""
        cmdPrintReport2.Enabled = False
        ListView2.Items.Clear()
        ' ShowData runs before ShowDataPerg, so Label4 still holds the empty text set above when
        ' DisplayData copies it into F13. Label4 receives its count only afterwards.
        ShowData()
        ShowDataPerg()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Counts people with a prenatal record who had a dental procedure in the date range and shows
    ''' the number in Label4. Grouping by A.PID returns one row per person, so the row count is the
    ''' figure, not the P_COUNT2 value. When nothing matches, the label shows 0.
    ''' </summary>
    Private Sub ShowDataPerg()
        ' Each picker value is formatted yyyyMMdd and 543 is subtracted from its first four
        ' characters; VB turns that text into a number for the subtraction. With a Buddhist-era
        ' culture, 25661001 gives 2566 - 543 = 2023, joined to 1001 as 20231001, and the result
        ' goes into the SQL unquoted. This query narrows by ModVariable.tmpSQL instead of the
        ' CheckBox1 provider clause.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE( _
       "COUNT(DISTINCT(A.PID)) AS P_COUNT2", _
        "m_service A JOIN m_procedure_opd B ON(A.SEQ = B.SEQ) JOIN l_icd9 C ON(B.PROCEDCODE = C.CODE) JOIN m_prenatal D ON(A.PID = D.PID) ", _
       " WHERE (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND C.DENTAL = 'Y' " & ModVariable.tmpSQL & " AND B.PROVIDER IN(SELECT PROVIDER FROM m_provider WHERE PROVIDERTYPE IN('02','06')) AND D.STATUS_AF <> '8' GROUP BY A.PID ")

        If ds.Tables.Item(0).Rows.Count > 0 Then
            Label4.Text = ds.Tables.Item(0).Rows.Count.ToString
        Else
            Label4.Text = "0"
        End If

    End Sub
    ''' <summary>
    ''' Monthly summary with one row per yyyyMM prefix of DATE_SERV. Group 1 counts only procedure
    ''' 2330011, group 2 counts every dental procedure, and group 3 counts 2287310 or 2277310. In
    ''' each group, P_ is distinct persons, C_ is distinct visits (A.SEQ) and m_ is procedure rows
    ''' (B.ROWID).
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        Dim StrW As String = ""
        ' When CheckBox1 is ticked, only procedures recorded by the provider chosen in cboPROVIDER
        ' count. The selected value goes into the SQL as a quoted literal.
        If CheckBox1.Checked = True Then
            StrW = " AND B.PROVIDER = '" & cboPROVIDER.SelectedValue & "'"
        Else
            StrW = ""
        End If

        ' Each CASE gives null for rows outside its group, and COUNT skips nulls. This way all
        ' three groups are counted in one pass over the same joined rows.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE( _
       "SUBSTR(A.DATE_SERV,1,6) AS MONTH_SERV,SUBSTR(A.DATE_SERV,1,4)+543 AS YEAR_SERV,SUBSTR(A.DATE_SERV,5,2) AS MONTH_SERV2,COUNT(DISTINCT(A.PID)) AS P_COUNT,COUNT(DISTINCT(CASE WHEN  PROCEDCODE = '2330011'  THEN A.PID END)) AS P_COUNT1,COUNT(DISTINCT(CASE WHEN  PROCEDCODE = '2330011'  THEN A.SEQ END)) AS C_COUNT1,COUNT(CASE WHEN PROCEDCODE = '2330011' THEN B.ROWID END) AS m_COUNT1,COUNT(DISTINCT(A.PID)) AS P_COUNT2,COUNT(DISTINCT(A.SEQ)) AS C_COUNT2,COUNT(DISTINCT(B.ROWID)) AS m_COUNT2,COUNT(DISTINCT(CASE WHEN  PROCEDCODE = '2287310' OR PROCEDCODE = '2277310'  THEN A.PID END)) AS P_COUNT3,COUNT(DISTINCT(CASE WHEN  PROCEDCODE = '2287310' OR PROCEDCODE = '2277310'  THEN A.SEQ END)) AS C_COUNT3,COUNT(CASE WHEN PROCEDCODE = '2287310' OR PROCEDCODE = '2277310' THEN B.ROWID END) AS m_COUNT3", _
        "m_service A JOIN m_procedure_opd B ON(A.SEQ = B.SEQ) JOIN l_icd9 C ON(B.PROCEDCODE = C.CODE) JOIN m_prenatal D ON(A.PID = D.PID) ", _
       " WHERE (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND C.DENTAL = 'Y' " & StrW & " AND B.PROVIDER IN(SELECT PROVIDER FROM m_provider WHERE PROVIDERTYPE IN('02','06')) AND D.STATUS_AF <> '8' GROUP BY SUBSTR(A.DATE_SERV,1,6) ")

        ' ShowData2 must run before DisplayData, because DisplayData reads dsx for its totals row
        ' and for F19 to F21. When there are no monthly rows, ShowData2 is skipped, the list is
        ' cleared and dsRpt keeps its previous table.
        If ds.Tables.Item(0).Rows.Count > 0 Then
            Call ShowData2()
            Call DisplayData(ds)
            cmdPrint.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrint.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Uses the same counts and filters as ShowData but groups by hospital code instead of month,
    ''' so each person counts once over the whole range. A person treated in both October and
    ''' November adds 1 to P_COUNT2 in each month row, 2 if summed, but only 1 here.
    ''' </summary>
    Private Sub ShowData2()
        Dim StrW As String = ""
        If CheckBox1.Checked = True Then
            StrW = " AND B.PROVIDER = '" & cboPROVIDER.SelectedValue & "'"
        Else
            StrW = ""
        End If
        dsx = ClsBusiness.Lc_Business.SELECT_TABLE( _
        "COUNT(DISTINCT(A.PID)) AS P_COUNT,COUNT(DISTINCT(CASE WHEN  PROCEDCODE = '2330011'  THEN A.PID END)) AS P_COUNT1,COUNT(DISTINCT(CASE WHEN  PROCEDCODE = '2330011'  THEN A.SEQ END)) AS C_COUNT1,COUNT(CASE WHEN PROCEDCODE = '2330011' THEN B.ROWID END) AS m_COUNT1,COUNT(DISTINCT(A.PID)) AS P_COUNT2,COUNT(DISTINCT(A.SEQ)) AS C_COUNT2,COUNT(DISTINCT(B.ROWID)) AS m_COUNT2,COUNT(DISTINCT(CASE WHEN  PROCEDCODE = '2287310' OR PROCEDCODE = '2277310'  THEN A.PID END)) AS P_COUNT3,COUNT(DISTINCT(CASE WHEN  PROCEDCODE = '2287310' OR PROCEDCODE = '2277310'  THEN A.SEQ END)) AS C_COUNT3,COUNT(CASE WHEN PROCEDCODE = '2287310' OR PROCEDCODE = '2277310' THEN B.ROWID END) AS m_COUNT3", _
        "m_service A JOIN m_procedure_opd B ON(A.SEQ = B.SEQ) JOIN l_icd9 C ON(B.PROCEDCODE = C.CODE) JOIN m_prenatal D ON(A.PID = D.PID) ", _
       " WHERE (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND C.DENTAL = 'Y' " & StrW & " AND B.PROVIDER IN(SELECT PROVIDER FROM m_provider WHERE PROVIDERTYPE IN('02','06')) AND D.STATUS_AF <> '8' GROUP BY A.HOSPCODE ")
    End Sub
    ''' <summary>
    ''' Fills ListView1 with one item per month plus a totals item. It also builds a 26-column
    ''' string table (F1 to F26), one row per month, which becomes dsRpt's only table. Only F1 to
    ''' F13 and F19 to F21 are assigned; the rest stay null. Any exception is shown in a message box
    ''' and leaves the list and dsRpt as far as they got.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim a() As String = Nothing
        Dim dt As New DataTable
        Dim i As Integer
        ' Running sums of each month's counts. The totals item uses the visit and procedure-row
        ' sums, while its person figures come from dsx.
        Dim TotalRec1 As Integer = 0
        Dim TotalRec1_1 As Integer = 0
        Dim TotalRec1_2 As Integer = 0
        Dim TotalRec1_3 As Integer = 0
        Dim TotalRec1_4 As Integer = 0
        Dim TotalRec1_5 As Integer = 0
        Dim TotalRec1_6 As Integer = 0
        Dim TotalRec1_7 As Integer = 0
        Dim TotalRec1_8 As Integer = 0
        Dim TotalRec1_9 As Integer = 0
        Dim TotalRec2 As Integer = 0

        Dim TotalRec3 As Integer = 0
        Dim TotalRec4 As Integer = 0
        Dim TotalRec5 As Integer = 0
        Dim TotalRec6 As Integer = 0
        Dim TotalRec7 As Integer = 0
        Dim TotalRec8 As Integer = 0

        Dim TotalRec21 As Integer = 0
        Dim TotalRec22 As Integer = 0
        Dim TotalRec23 As Integer = 0
        Dim TotalRec24 As Integer = 0
        Dim TotalRec25 As Integer = 0
        Dim TotalRec26 As Integer = 0
        dt.Clear()
        Dim column As DataColumn
        ' Every column is typed String, so the numeric counts assigned later are stored in the
        ' table as text.
        column = New DataColumn("F1", System.Type.GetType("System.String"))
        Dim column1 As DataColumn
        column1 = New DataColumn("F2", System.Type.GetType("System.String"))
        Dim column2 As DataColumn
        column2 = New DataColumn("F3", System.Type.GetType("System.String"))
        Dim column3 As DataColumn
        column3 = New DataColumn("F4", System.Type.GetType("System.String"))
        Dim column4 As DataColumn
        column4 = New DataColumn("F5", System.Type.GetType("System.String"))
        Dim column5 As DataColumn
        column5 = New DataColumn("F6", System.Type.GetType("System.String"))
        Dim column6 As DataColumn
        column6 = New DataColumn("F7", System.Type.GetType("System.String"))
        Dim column7 As DataColumn
        column7 = New DataColumn("F8", System.Type.GetType("System.String"))
        Dim column8 As DataColumn
        column8 = New DataColumn("F9", System.Type.GetType("System.String"))
        Dim column9 As DataColumn
        column9 = New DataColumn("F10", System.Type.GetType("System.String"))
        Dim column10 As DataColumn
        column10 = New DataColumn("F11", System.Type.GetType("System.String"))
        Dim column11 As DataColumn
        column11 = New DataColumn("F12", System.Type.GetType("System.String"))
        Dim column12 As DataColumn
        column12 = New DataColumn("F13", System.Type.GetType("System.String"))
        Dim column13 As DataColumn
        column13 = New DataColumn("F14", System.Type.GetType("System.String"))
        Dim column14 As DataColumn
        column14 = New DataColumn("F15", System.Type.GetType("System.String"))
        Dim column15 As DataColumn
        column15 = New DataColumn("F16", System.Type.GetType("System.String"))
        Dim column16 As DataColumn
        column16 = New DataColumn("F17", System.Type.GetType("System.String"))
        Dim column17 As DataColumn
        column17 = New DataColumn("F18", System.Type.GetType("System.String"))
        Dim column18 As DataColumn
        column18 = New DataColumn("F19", System.Type.GetType("System.String"))

        Dim column24 As DataColumn
        column24 = New DataColumn("F20", System.Type.GetType("System.String"))
        Dim column25 As DataColumn
        column25 = New DataColumn("F21", System.Type.GetType("System.String"))
        Dim column26 As DataColumn
        column26 = New DataColumn("F22", System.Type.GetType("System.String"))
        Dim column27 As DataColumn
        column27 = New DataColumn("F23", System.Type.GetType("System.String"))
        Dim column28 As DataColumn
        column28 = New DataColumn("F24", System.Type.GetType("System.String"))
        Dim column29 As DataColumn
        column29 = New DataColumn("F25", System.Type.GetType("System.String"))
        Dim column31 As DataColumn
        column31 = New DataColumn("F26", System.Type.GetType("System.String"))



        dt.Columns.Add(column)
        dt.Columns.Add(column1)
        dt.Columns.Add(column2)
        dt.Columns.Add(column3)
        dt.Columns.Add(column4)
        dt.Columns.Add(column5)
        dt.Columns.Add(column6)
        dt.Columns.Add(column7)
        dt.Columns.Add(column8)
        dt.Columns.Add(column9)
        dt.Columns.Add(column10)
        dt.Columns.Add(column11)
        dt.Columns.Add(column12)
        dt.Columns.Add(column13)
        dt.Columns.Add(column14)
        dt.Columns.Add(column15)

        dt.Columns.Add(column16)
        dt.Columns.Add(column17)
        dt.Columns.Add(column18)
        dt.Columns.Add(column24)
        dt.Columns.Add(column25)
        dt.Columns.Add(column26)
        dt.Columns.Add(column27)
        dt.Columns.Add(column28)
        dt.Columns.Add(column29)
        dt.Columns.Add(column31)

        Try
            ListView1.Items.Clear()

            ' Months are handled in the order the query returns them, since the monthly query has
            ' no ORDER BY.
            For i = 0 To ds.Tables.Item(0).Rows.Count - 1
                With ds.Tables.Item(0).Rows(i)

                    ' stra starts as a single quote and keeps it only when the month part matches
                    ' none of the twelve cases.
                    Dim stra As String = "'"
                    ' Characters 4 and 5 of MONTH_SERV pick the month abbreviation. The year plus
                    ' 543 gives the label's two-digit year: for 202310, 2023 + 543 = 2566, so the
                    ' label ends in 66.
                    Select Case .Item("MONTH_SERV").ToString.Substring(4, 2)
                        Case "10"
                            stra = "ต.ค. " & (CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).ToString.Substring(2, 2)
                        Case "11"
                            stra = "พ.ย. " & (CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).ToString.Substring(2, 2)
                        Case "12"
                            stra = "ธ.ค. " & (CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).ToString.Substring(2, 2)
                        Case "01"
                            stra = "ม.ค. " & (CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).ToString.Substring(2, 2)
                        Case "02"
                            stra = "ก.พ. " & (CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).ToString.Substring(2, 2)
                        Case "03"
                            stra = "มี.ค. " & (CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).ToString.Substring(2, 2)
                        Case "04"
                            stra = "เม.ย. " & (CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).ToString.Substring(2, 2)
                        Case "05"
                            stra = "พ.ค. " & (CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).ToString.Substring(2, 2)
                        Case "06"
                            stra = "มิ.ย. " & (CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).ToString.Substring(2, 2)
                        Case "07"
                            stra = "ก.ค. " & (CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).ToString.Substring(2, 2)
                        Case "08"
                            stra = "ส.ค. " & (CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).ToString.Substring(2, 2)
                        Case "09"
                            stra = "ก.ย. " & (CInt(.Item("MONTH_SERV").ToString.Substring(0, 4)) + 543).ToString.Substring(2, 2)
                    End Select

                    With ListView1.Items.Add(stra)
                        ' Counts are shown with a thousands separator, so 1234 appears as 1,234. A
                        ' null count is shown as 0.
                        If Not IsDBNull(ds.Tables.Item(0).Rows(i).Item("P_COUNT1")) Then
                            .SubItems.Add((CInt(ds.Tables.Item(0).Rows(i).Item("P_COUNT1"))).ToString("#,##0"))
                        Else
                            .SubItems.Add("0")
                        End If


                        If Not IsDBNull(ds.Tables.Item(0).Rows(i).Item("C_COUNT1")) Then
                            .SubItems.Add((CInt(ds.Tables.Item(0).Rows(i).Item("C_COUNT1"))).ToString("#,##0"))
                        Else
                            .SubItems.Add("0")
                        End If

                        ' M_COUNT1 finds the query's m_COUNT1 because DataRow column lookup falls
                        ' back to a case-insensitive match when no name matches exactly.
                        If Not IsDBNull(ds.Tables.Item(0).Rows(i).Item("M_COUNT1")) Then
                            .SubItems.Add((CInt(ds.Tables.Item(0).Rows(i).Item("M_COUNT1"))).ToString("#,##0"))
                        Else
                            .SubItems.Add("0")
                        End If

                        If Not IsDBNull(ds.Tables.Item(0).Rows(i).Item("P_COUNT2")) Then
                            .SubItems.Add((CInt(ds.Tables.Item(0).Rows(i).Item("P_COUNT2"))).ToString("#,##0"))
                        Else
                            .SubItems.Add("0")
                        End If


                        If Not IsDBNull(ds.Tables.Item(0).Rows(i).Item("C_COUNT2")) Then
                            .SubItems.Add((CInt(ds.Tables.Item(0).Rows(i).Item("C_COUNT2"))).ToString("#,##0"))
                        Else
                            .SubItems.Add("0")
                        End If

                        If Not IsDBNull(ds.Tables.Item(0).Rows(i).Item("M_COUNT2")) Then
                            .SubItems.Add((CInt(ds.Tables.Item(0).Rows(i).Item("M_COUNT2"))).ToString("#,##0"))
                        Else
                            .SubItems.Add("0")
                        End If

                        If Not IsDBNull(ds.Tables.Item(0).Rows(i).Item("P_COUNT3")) Then
                            .SubItems.Add((CInt(ds.Tables.Item(0).Rows(i).Item("P_COUNT3"))).ToString("#,##0"))
                        Else
                            .SubItems.Add("0")
                        End If


                        If Not IsDBNull(ds.Tables.Item(0).Rows(i).Item("C_COUNT3")) Then
                            .SubItems.Add((CInt(ds.Tables.Item(0).Rows(i).Item("C_COUNT3"))).ToString("#,##0"))
                        Else
                            .SubItems.Add("0")
                        End If

                        If Not IsDBNull(ds.Tables.Item(0).Rows(i).Item("M_COUNT3")) Then
                            .SubItems.Add((CInt(ds.Tables.Item(0).Rows(i).Item("M_COUNT3"))).ToString("#,##0"))
                        Else
                            .SubItems.Add("0")
                        End If

                        ' Items at even index (the first, third and so on) get a tinted
                        ' background, which stripes the list.
                        If .Index Mod 2 = 0 Then
                            .BackColor = Color.MintCream
                        End If

                    End With

                    ' These sums convert without the null check used for the list cells, so a null
                    ' count here raises an exception that the Catch reports.
                    TotalRec1 = CInt(.Item("P_COUNT1")) + TotalRec1
                    TotalRec1_1 = CInt(.Item("C_COUNT1")) + TotalRec1_1
                    TotalRec1_2 = CInt(.Item("M_COUNT1")) + TotalRec1_2

                    TotalRec1_3 = CInt(.Item("P_COUNT2")) + TotalRec1_3
                    TotalRec1_4 = CInt(.Item("C_COUNT2")) + TotalRec1_4
                    TotalRec1_5 = CInt(.Item("M_COUNT2")) + TotalRec1_5

                    TotalRec1_6 = CInt(.Item("P_COUNT3")) + TotalRec1_6
                    TotalRec1_7 = CInt(.Item("C_COUNT3")) + TotalRec1_7
                    TotalRec1_8 = CInt(.Item("M_COUNT3")) + TotalRec1_8
                    ' Clearing dsRpt detaches the table from any earlier run, so dt can be added
                    ' once after the loop. dt itself keeps gaining one row per month.
                    dsRpt.Tables.Clear()
                    Dim dRow As DataRow = dt.NewRow()
                    ' F1 is the facility name for ModVariable.vHcode with the short prefix
                    ' replaced by its long form. It is repeated on every row, as is F2.
                    dRow.Item("F1") = "สถานบริการ " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(ModVariable.vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")

                    ' F2 gives the date range, and when CheckBox1 is ticked it first names the
                    ' selected provider, matching the filter ShowData applied.
                    If CheckBox1.Checked = False Then
                        dRow.Item("F2") = "ประมวลผลตั้งแต่วันที่ " & DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMMM yyyy")
                    Else
                        dRow.Item("F2") = "ผู้ให้บริการ " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(cboPROVIDER.SelectedValue) & "   " & "ประมวลผลตั้งแต่วันที่ " & DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMMM yyyy")
                    End If
                    ' F3 to F12 mirror the list item: the month label, then each group's person,
                    ' visit and procedure-row counts.
                    dRow.Item("F3") = stra
                    dRow.Item("F4") = .Item("P_COUNT1")
                    dRow.Item("F5") = .Item("C_COUNT1")
                    dRow.Item("F6") = .Item("M_COUNT1")
                    dRow.Item("F7") = .Item("P_COUNT2")
                    dRow.Item("F8") = .Item("C_COUNT2")
                    dRow.Item("F9") = .Item("M_COUNT2")

                    dRow.Item("F10") = .Item("P_COUNT3")
                    dRow.Item("F11") = .Item("C_COUNT3")
                    dRow.Item("F12") = .Item("M_COUNT3")

                    ' F13 embeds whatever Label4 shows at the moment this row is built.
                    dRow.Item("F13") = "จำนวนหญิงตั้งครรภ์ทั้งหมด " & Me.Label4.Text & " ราย"

                    ' F19 to F21 repeat the range-wide distinct-person counts from dsx on every
                    ' row.
                    dRow.Item("F19") = dsx.Tables(0).Rows(0).Item("P_COUNT1")
                    dRow.Item("F20") = dsx.Tables(0).Rows(0).Item("P_COUNT2")
                    dRow.Item("F21") = dsx.Tables(0).Rows(0).Item("P_COUNT3")
                    dt.Rows.Add(dRow)
                End With
            Next
            ' dt becomes dsRpt's only table, which cmdPrint binds as DataSet1.
            dsRpt.Tables.Add(dt)


            'แบบกลุ่ม
            With ListView1.Items.Add("รวม")
                ' Person totals come from dsx rather than summed monthly counts, because summing
                ' counts a person once for every month they were served. Visit and procedure-row
                ' totals are plain sums of the months.
                .SubItems.Add((CInt(dsx.Tables(0).Rows(0).Item("P_COUNT1"))).ToString("#,##0"))
                .SubItems.Add(TotalRec1_1.ToString("#,##0"))
                .SubItems.Add(TotalRec1_2.ToString("#,##0"))
                .SubItems.Add(CInt(dsx.Tables(0).Rows(0).Item("P_COUNT2")).ToString("#,##0"))
                .SubItems.Add(TotalRec1_4.ToString("#,##0"))
                .SubItems.Add(TotalRec1_5.ToString("#,##0"))

                .SubItems.Add((CInt(dsx.Tables(0).Rows(0).Item("P_COUNT3"))).ToString("#,##0"))
                .SubItems.Add(TotalRec1_7.ToString("#,##0"))
                .SubItems.Add(TotalRec1_8.ToString("#,##0"))
            End With

        Catch ex As Exception
            ' Any failure in building the list or the table ends here.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Lists individual dental visits for the date range in ListView2. Index 1 keeps procedure
    ''' 2330011 and index 2 keeps 2287310 or 2277310, matching the summary's groups. Index 0, or any
    ''' other index, adds no procedure filter.
    ''' </summary>
    Private Sub cboProced_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProced.SelectionChangeCommitted
        Dim StrP As String = ""
        Dim StrD As String = ""
        Dim StrW As String = ""
        If cboProced.SelectedIndex = 0 Then
            StrP = ""
        ElseIf cboProced.SelectedIndex = 1 Then
            StrP = " AND (PROCEDCODE = '2330011') "
        ElseIf cboProced.SelectedIndex = 2 Then
            StrP = " AND (PROCEDCODE = '2287310' OR PROCEDCODE = '2277310') "
        End If

        ' The provider clause is appended when CheckBox1 is ticked, taking its value from
        ' cboPROVIDER as in the summary.
        If CheckBox1.Checked = True Then
            StrW = " AND C.PROVIDER = '" & cboPROVIDER.SelectedValue & "'"
        Else
            StrW = ""
        End If

        ' Unlike the summary, this query also requires STATUS_AF other than '8' on the service and
        ' procedure rows, and joins m_person for name, birth date and insurance fields. GROUP BY
        ' A.SEQ gives one row per visit even when the visit has several matching procedures, so
        ' PROCEDCODE and DESC_THA come from one of them. Rows are ordered by service date, then
        ' CID.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE( _
        "A.PID,A.ROWID,F.HN,CID,PRENAME,NAME,LNAME,BIRTH,A.DATE_SERV,A.SEQ,INSID,PROCEDCODE,DESC_THA,B.PROVIDER,SUBSTR(A.D_UPDATE,1,8) AS D_UPDATE,SERVPLACE,CHIEFCOMP,INSTYPE,INSID,MAIN,A.COST,A.PRICE,A.PAYPRICE", _
       "m_service A JOIN m_procedure_opd B ON(A.SEQ = B.SEQ) JOIN l_icd9 C ON(B.PROCEDCODE = C.CODE) JOIN m_prenatal D ON(A.PID = D.PID) JOIN m_person F ON(A.PID = F.PID) ", _
       "WHERE (A.STATUS_AF <> '8' AND B.STATUS_AF <> '8' AND D.STATUS_AF <> '8') AND (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND C.DENTAL = 'Y'" & StrP & StrD & StrW & " AND B.PROVIDER IN(SELECT PROVIDER FROM m_provider WHERE PROVIDERTYPE IN('02','06')) GROUP BY A.SEQ  ORDER BY A.DATE_SERV,CID ")

        ' Label17 shows the number of visits with thousands separators. With no visits the list is
        ' cleared, the detail print button is disabled and dsRpt keeps its previous table.
        If ds.Tables.Item(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            Label17.Text = "จำนวน " & ds.Tables.Item(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Fills ListView2 with one item per visit and builds a 16-column table (FIELD1 to FIELD16, of
    ''' which FIELD1 to FIELD9 are filled) for the visit report. For each visit it runs further
    ''' queries for flagged procedures, diagnoses, drugs and all procedures, plus several name
    ''' lookups, so the work grows with the number of visits. An exception stops the loop, shows a
    ''' message and leaves dsRpt without the new table.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim a() As String = Nothing
        Dim strPrename As String = ""
        Dim str1 As String = ""
        Dim strx As String = ""
        Dim strxx As String = ""
        Dim STRINSID As String = ""
        Dim strHOSPMAIN As String = ""
        Dim strTd As String = ""
        Dim dt As New DataTable
        Dim i As Integer
        dt.Clear()
        Dim column As DataColumn
        column = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim column1 As DataColumn
        column1 = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        Dim column2 As DataColumn
        column2 = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        Dim column3 As DataColumn
        column3 = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        Dim column4 As DataColumn
        column4 = New DataColumn("FIELD5", System.Type.GetType("System.String"))
        Dim column5 As DataColumn
        column5 = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        Dim column6 As DataColumn
        column6 = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        Dim column7 As DataColumn
        column7 = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        Dim column8 As DataColumn
        column8 = New DataColumn("FIELD9", System.Type.GetType("System.String"))
        Dim column9 As DataColumn
        column9 = New DataColumn("FIELD10", System.Type.GetType("System.String"))
        Dim column10 As DataColumn
        column10 = New DataColumn("FIELD11", System.Type.GetType("System.String"))
        Dim column11 As DataColumn
        column11 = New DataColumn("FIELD12", System.Type.GetType("System.String"))
        Dim column12 As DataColumn
        column12 = New DataColumn("FIELD13", System.Type.GetType("System.String"))
        Dim column13 As DataColumn
        column13 = New DataColumn("FIELD14", System.Type.GetType("System.String"))
        Dim column14 As DataColumn
        column14 = New DataColumn("FIELD15", System.Type.GetType("System.String"))
        Dim column15 As DataColumn
        column15 = New DataColumn("FIELD16", System.Type.GetType("System.String"))

        dt.Columns.Add(column)
        dt.Columns.Add(column1)
        dt.Columns.Add(column2)
        dt.Columns.Add(column3)
        dt.Columns.Add(column4)
        dt.Columns.Add(column5)
        dt.Columns.Add(column6)
        dt.Columns.Add(column7)
        dt.Columns.Add(column8)
        dt.Columns.Add(column9)
        dt.Columns.Add(column10)
        dt.Columns.Add(column11)
        dt.Columns.Add(column12)
        dt.Columns.Add(column13)
        dt.Columns.Add(column14)
        dt.Columns.Add(column15)

        Dim NQ As String = ""
        Dim D_UPDATE As String = ""
        Dim strD_DATE As String = ""
        Dim stridcard As String = ""
        Dim SDate As String = ""
        Dim strD_TIME As String = ""
        Dim strServDate As String = ""
        Dim provider As String = ""

        Dim strDrug As String = ""
        Dim strppp2 As String = ""
        Dim stid As String = ""
        Dim strID As String = ""
        Dim stppp As String = ""

        Try

            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i = 0 To ds.Tables.Item(0).Rows.Count - 1
                With ds.Tables.Item(0).Rows(i)
                    ' Clearing on each pass detaches the previous report table. dt is added to
                    ' dsRpt only after the loop.
                    dsRpt.Tables.Clear()
                    Dim dRow As DataRow = dt.NewRow()

                    ' stppp is the 1-based sequence number, used both as the list item text and as
                    ' FIELD2.
                    stppp = (i + 1).ToString
                    With ListView2.Items.Add(stppp)

                        If Not IsDBNull(ds.Tables.Item(0).Rows(i).Item("ROWID")) Then
                            .SubItems.Add(ds.Tables.Item(0).Rows(i).Item("ROWID"))
                        Else
                            .SubItems.Add("")
                        End If

                        ' CID is stored encoded and shown after ModEnCrypt.Decode. A decoding
                        ' exception puts an error label in the cell and an empty stridcard instead
                        ' of ending the row.
                        If Not IsDBNull(ds.Tables.Item(0).Rows(i).Item("CID")) Then
                            Try

                                .SubItems.Add(ModEnCrypt.Decode(ds.Tables.Item(0).Rows(i).Item("CID")))
                                stridcard = ModEnCrypt.Decode(ds.Tables.Item(0).Rows(i).Item("CID"))
                            Catch ex As Exception
                                .SubItems.Add("ข้อมูลผิดพลาด")
                                stridcard = ""
                            End Try
                        Else
                            .SubItems.Add("-")
                        End If

                        If Not IsDBNull(ds.Tables.Item(0).Rows(i).Item("PID")) Then
                            .SubItems.Add(ds.Tables.Item(0).Rows(i).Item("PID"))
                        Else
                            .SubItems.Add("-")
                        End If

                        If Not IsDBNull(ds.Tables.Item(0).Rows(i).Item("HN")) Then
                            .SubItems.Add(ds.Tables.Item(0).Rows(i).Item("HN"))
                        Else
                            .SubItems.Add("-")
                        End If

                        ' The prename code is turned into its text by SELECT_NAME_PRENAME and
                        ' placed before the decoded first and last names. A decoding failure puts
                        ' an error label in the cell.
                        If Not IsDBNull(ds.Tables.Item(0).Rows(i).Item("PRENAME")) Then
                            strPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(ds.Tables.Item(0).Rows(i).Item("PRENAME"))
                        End If
                        Try
                            .SubItems.Add(strPrename & ModEnCrypt.Decode(ds.Tables.Item(0).Rows(i).Item("NAME")) & " " & ModEnCrypt.Decode(ds.Tables.Item(0).Rows(i).Item("LNAME")))
                            NQ = strPrename & ModEnCrypt.Decode(ds.Tables.Item(0).Rows(i).Item("NAME")) & " " & ModEnCrypt.Decode(ds.Tables.Item(0).Rows(i).Item("LNAME"))
                        Catch ex As Exception
                            .SubItems.Add("ข้อมูลผิดพลาด")
                            NQ = ""
                        End Try

                        ' A null or empty BIRTH gets a no-data label. Otherwise the birth date
                        ' must pass ModEnCrypt.CheckDate in dd/MM/yyyy form, or the age cell is
                        ' left blank.
                        If IsDBNull(ds.Tables.Item(0).Rows(i).Item("BIRTH")) Then
                            .SubItems.Add("ไม่มีข้อมูล")
                        Else
                            If ds.Tables.Item(0).Rows(i).Item("BIRTH") <> "" Then
                                ' The year text plus 543 is numeric addition after VB converts the
                                ' string. For 19900512 that is 1990 + 543 = 2533, then 0512,
                                ' giving 25330512, which is parsed with the current culture's
                                ' calendar.
                                Dim sBIrth As String = (ds.Tables.Item(0).Rows(i).Item("BIRTH").ToString.Substring(0, 4) + 543) & ds.Tables.Item(0).Rows(i).Item("BIRTH").ToString.Substring(4, 4)
                                Dim sc As Date = Date.ParseExact(sBIrth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                                If ModEnCrypt.CheckDate(sc.ToString("dd/MM/yyyy")) = False Then '-- ตรวจสอบวันเดือนปีเกิด
                                    .SubItems.Add("")
                                Else
                                    Dim dd As String = (ds.Tables.Item(0).Rows(i).Item("DATE_SERV").ToString.Substring(0, 4) + 543) & ds.Tables.Item(0).Rows(i).Item("DATE_SERV").ToString.Substring(4, 4)
                                    Dim d1 As Date = Date.ParseExact(dd, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                                    Dim d2 As Date = Date.ParseExact(sBIrth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                                    Dim nYears As Integer = 0
                                    Dim nMonths As Integer = 0
                                    Dim nDays As Integer = 0

                                    Dim strResult As String = Nothing
                                    ' An age is computed only when the birth date is before the
                                    ' service date. Equal or later birth dates get the
                                    ' invalid-birthdate label.
                                    If d2 < d1 Then
                                        Dim diff As TimeSpan = d1 - d2
                                        ' The tick difference becomes a date counted from 1
                                        ' January of year 1, and one is taken off its year, month
                                        ' and day to give elapsed years/months/days. For 400 days
                                        ' that date is 5 February of year 2, shown as 1/1/4. Month
                                        ' lengths follow the calendar from year 1 onward.
                                        Dim dt1 As New Date(diff.Ticks)
                                        nYears = dt1.Year - 1
                                        nMonths = dt1.Month - 1
                                        nDays = dt1.Day - 1
                                        .SubItems.Add(nYears.ToString & "/" & nMonths.ToString & "/" & nDays.ToString)
                                    Else
                                        .SubItems.Add("วันเดือนปีเกิดไม่ถูกต้อง")
                                    End If
                                End If

                            Else
                                .SubItems.Add("ไม่มีข้อมูล")
                            End If
                        End If


                        ' The raw DATE_SERV goes into the hidden column, then a d MMM yyyy form
                        ' built with the same +543 step. SDate keeps a two-digit-year version.
                        If Not IsDBNull(ds.Tables.Item(0).Rows(i).Item("DATE_SERV")) Then
                            .SubItems.Add(ds.Tables.Item(0).Rows(i).Item("DATE_SERV"))
                            .SubItems.Add(Date.ParseExact((ds.Tables.Item(0).Rows(i).Item("DATE_SERV").ToString.Substring(0, 4) + 543) & ds.Tables.Item(0).Rows(i).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            SDate = Date.ParseExact((ds.Tables.Item(0).Rows(i).Item("DATE_SERV").ToString.Substring(0, 4) + 543) & ds.Tables.Item(0).Rows(i).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                        Else
                            .SubItems.Add("")
                            .SubItems.Add("")
                        End If

                        If Not IsDBNull(ds.Tables.Item(0).Rows(i).Item("SERVPLACE")) Then
                            ' A SERVPLACE of '1' gets the first label; any other non-null value
                            ' gets the second.
                            If ds.Tables.Item(0).Rows(i).Item("SERVPLACE") = "1" Then
                                .SubItems.Add("ในหน่วยฯ")
                            Else
                                .SubItems.Add("นอกหน่วยฯ")
                            End If
                        Else
                            .SubItems.Add("")
                        End If

                        ' The cell shows the description followed by the code in parentheses.
                        If Not IsDBNull(ds.Tables.Item(0).Rows(i).Item("PROCEDCODE")) Then
                            .SubItems.Add(ds.Tables.Item(0).Rows(i).Item("DESC_THA") & " (" & ds.Tables.Item(0).Rows(i).Item("PROCEDCODE") & ")")

                            ' Looks up this visit's procedures flagged 10TMD = 'Y' and numbers
                            ' them 1., 2. and so on, one per line. When none are flagged, strTd
                            ' falls back to the visit row's DESC_THA as item 1.
                            Dim ds4 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROCEDCODE,DESC_THA", "m_procedure_opd A JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE) ", "WHERE 10TMD = 'Y' AND STATUS_AF <> '8' AND SEQ = '" & ds.Tables.Item(0).Rows(i).Item("SEQ") & "'")
                            If ds4.Tables.Item(0).Rows.Count > 0 Then

                                For p As Integer = 0 To ds4.Tables.Item(0).Rows.Count - 1
                                    If p = 0 Then
                                        strTd = (p + 1).ToString & ". " & ds4.Tables.Item(0).Rows(p).Item("DESC_THA") & " (" & ds4.Tables.Item(0).Rows(p).Item("PROCEDCODE") & ")"
                                    Else
                                        strTd = strTd & vbCrLf & (p + 1).ToString & ". " & ds4.Tables.Item(0).Rows(p).Item("DESC_THA") & " (" & ds4.Tables.Item(0).Rows(p).Item("PROCEDCODE") & ")"
                                    End If
                                Next
                            Else
                                strTd = "1. " & ds.Tables.Item(0).Rows(i).Item("DESC_THA")
                            End If

                        Else
                            .SubItems.Add("")
                        End If

                        ' The provider code is shown as a name through SELECT_NAME_PROVIDER.
                        If Not IsDBNull(ds.Tables.Item(0).Rows(i).Item("PROVIDER")) Then
                            .SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(ds.Tables.Item(0).Rows(i).Item("PROVIDER")))
                        Else
                            .SubItems.Add("")
                        End If

                        ' D_UPDATE is the first eight characters of the update stamp, shown as a
                        ' date with the same +543 conversion.
                        If Not IsDBNull(ds.Tables.Item(0).Rows(i).Item("D_UPDATE")) Then
                            .SubItems.Add(Date.ParseExact((ds.Tables.Item(0).Rows(i).Item("D_UPDATE").ToString.Substring(0, 4) + 543) & ds.Tables.Item(0).Rows(i).Item("D_UPDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        Else
                            .SubItems.Add("")
                        End If

                        ' Same striping as the summary list, with a different colour.
                        If .Index Mod 2 = 0 Then
                            .BackColor = Color.FromArgb(255, 255, 128)
                        End If

                    End With


                    ' FIELD1 repeats on every row: the facility name with the short prefix
                    ' expanded, a line break, then the date range.
                    dRow.Item("FIELD1") = ClsBusiness.Lc_Business.SELECT_NAME_HCODE(ModVariable.vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "ข้อมูลการให้บริการตั้งแต่วันที่ " & DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMMM yyyy")
                    dRow.Item("FIELD2") = stppp
                    ' FIELD3 parses DATE_SERV again without a null check, so a null here raises
                    ' into the Catch.
                    dRow.Item("FIELD3") = Date.ParseExact((.Item("DATE_SERV").ToString.Substring(0, 4) + 543) & .Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    dRow.Item("FIELD4") = .Item("HN")
                    strID = .Item("HN")

                    '---------------- ตรวจสอบวันเดือนปีเกิด --------------------------'
                    If IsDBNull(.Item("BIRTH")) Then
                        ' Repeats the list cell's age calculation. The result is kept in provider
                        ' for use in FIELD5.
                        provider = "ไม่มีข้อมูล"
                    Else
                        If .Item("BIRTH") <> "" Then
                            Dim sBIrth As String = (.Item("BIRTH").ToString.Substring(0, 4) + 543) & .Item("BIRTH").ToString.Substring(4, 4)
                            Dim sc As Date = Date.ParseExact(sBIrth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            If ModEnCrypt.CheckDate(sc.ToString("dd/MM/yyyy")) = False Then '-- ตรวจสอบวันเดือนปีเกิด
                                provider = ""
                            Else
                                Dim dd As String = (.Item("DATE_SERV").ToString.Substring(0, 4) + 543) & .Item("DATE_SERV").ToString.Substring(4, 4)
                                Dim d1 As Date = Date.ParseExact(dd, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                                Dim d2 As Date = Date.ParseExact(sBIrth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                                Dim nYears As Integer = 0
                                Dim nMonths As Integer = 0
                                Dim nDays As Integer = 0
                                Dim strResult As String = Nothing
                                If d2 < d1 Then
                                    Dim diff As TimeSpan = d1 - d2
                                    Dim dt1 As New Date(diff.Ticks)
                                    nYears = dt1.Year - 1
                                    nMonths = dt1.Month - 1
                                    nDays = dt1.Day - 1
                                    provider = nYears.ToString & "/" & nMonths.ToString & "/" & nDays.ToString
                                Else
                                    provider = "วันเดือนปีเกิดไม่ถูกต้อง"
                                End If
                            End If
                        Else
                            provider = "ไม่มีข้อมูล"
                        End If
                    End If
                    '--------------------------------------------------------'

                    If Not IsDBNull(.Item("PRENAME")) Then
                        strPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(.Item("PRENAME"))
                    End If
                    Try
                        ' FIELD5 stacks the name, the decoded CID, the age and the address from
                        ' SELECT_NAME_ADDRESS_PID on separate lines. Any decoding or lookup
                        ' failure replaces the whole field with an error text.
                        dRow.Item("FIELD5") = strPrename & ModEnCrypt.Decode(.Item("NAME")) & " " & ModEnCrypt.Decode(.Item("LNAME")) & vbCrLf & "เลขประชาชน : " & ModEnCrypt.Decode(.Item("CID")) & vbCrLf & "อายุ : " & provider & vbCrLf & "ที่อยู่ : " & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(.Item("PID"))
                    Catch ex As Exception
                        dRow.Item("FIELD5") = "มีข้อผิดพลาด!!!"
                    End Try
                    ' FIELD6 combines the INSTYPE name, INSID and the name of the MAIN hospital,
                    ' one per line.
                    dRow.Item("FIELD6") = "สิทธิ : " & ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(.Item("INSTYPE")) & vbCrLf & _
                    "เลขบัตร : " & .Item("INSID") & vbCrLf & _
                    "หน่วยบริการหลัก : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(.Item("MAIN"))

                    ' Diagnoses for the visit, ordered by DIAGTYPE. The first is labelled PDx and
                    ' supplies the provider name in stid; the rest are labelled SDx and numbered
                    ' from 1. With no diagnoses, strTd becomes a single quote.
                    Dim ds3 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DIAGCODE,DESC_THAI,PROVIDER", "m_diagnosis_opd A JOIN l_icd10 B ON(A.DIAGCODE = B.CODE) ", "WHERE STATUS_AF <> '8' AND SEQ = '" & .Item("SEQ") & "' ORDER BY DIAGTYPE")
                    If ds3.Tables.Item(0).Rows.Count > 0 Then


                        For g As Integer = 0 To ds3.Tables.Item(0).Rows.Count - 1
                            If g = 0 Then
                                strTd = "PDx : " & ds3.Tables.Item(0).Rows(g).Item("DIAGCODE") & " " & ds3.Tables.Item(0).Rows(g).Item("DESC_THAI")
                                stid = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(ds3.Tables.Item(0).Rows(g).Item("PROVIDER"))
                            Else
                                strTd = strTd & vbCrLf & "SDx : " & g.ToString & ". " & ds3.Tables.Item(0).Rows(g).Item("DIAGCODE") & " " & ds3.Tables.Item(0).Rows(g).Item("DESC_THAI")
                            End If
                        Next
                    Else
                        strTd = "'"
                    End If
                    ' FIELD7 joins CHIEFCOMP, the diagnosis lines and the name of the diagnosing
                    ' provider.
                    dRow.Item("FIELD7") = "อาการสำคัญ : " & .Item("CHIEFCOMP") & vbCrLf & strTd & vbCrLf & "ผู้วินิจฉัย/รักษา : " & stid

                    ' The visit's drugs are numbered one per line, with AMOUNT in parentheses.
                    ' strDrug is empty when there are none.
                    Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,AMOUNT", "m_drug_opd", "WHERE STATUS_AF <> '8' AND SEQ = '" & .Item("SEQ") & "'")
                    If ds1.Tables.Item(0).Rows.Count > 0 Then

                        For p As Integer = 0 To ds1.Tables.Item(0).Rows.Count - 1
                            If p = 0 Then
                                strDrug = (p + 1).ToString & ". " & ds1.Tables.Item(0).Rows(p).Item("DNAME") & " (" & ds1.Tables.Item(0).Rows(p).Item("AMOUNT") & ")"
                            Else
                                strDrug = strDrug & vbCrLf & (p + 1).ToString & ". " & ds1.Tables.Item(0).Rows(p).Item("DNAME") & " (" & ds1.Tables.Item(0).Rows(p).Item("AMOUNT") & ")"
                            End If
                        Next
                    Else
                        strDrug = ""
                    End If

                    ' Every procedure of the visit with no dental filter, numbered as code then
                    ' description.
                    Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROCEDCODE,DESC_THA", "m_procedure_opd A JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE) ", "WHERE STATUS_AF <> '8' AND SEQ = '" & .Item("SEQ") & "'")
                    If ds2.Tables.Item(0).Rows.Count > 0 Then


                        For p As Integer = 0 To ds2.Tables.Item(0).Rows.Count - 1
                            If p = 0 Then
                                strppp2 = (p + 1).ToString & ". " & ds2.Tables.Item(0).Rows(p).Item("PROCEDCODE") & " " & ds2.Tables.Item(0).Rows(p).Item("DESC_THA")
                            Else
                                strppp2 = strppp2 & vbCrLf & (p + 1).ToString & ". " & ds2.Tables.Item(0).Rows(p).Item("PROCEDCODE") & " " & ds2.Tables.Item(0).Rows(p).Item("DESC_THA")
                            End If
                        Next
                    Else
                        strppp2 = ""
                    End If
                    ' FIELD8 puts the drug list and the procedure list under their own headings.
                    dRow.Item("FIELD8") = "ยา : " & vbCrLf & strDrug & vbCrLf & "หัตถการ : " & vbCrLf & strppp2
                    ' FIELD9 lists COST, PRICE and PAYPRICE as the query returned them, with no
                    ' number formatting.
                    dRow.Item("FIELD9") = "ต้นทุน : " & .Item("COST") & vbCrLf & "ค่าบริการ : " & .Item("PRICE") & vbCrLf & "จ่ายจริง : " & .Item("PAYPRICE")

                    dt.Rows.Add(dRow)

                End With
            Next
            ' Ends the batch update started before the loop so the list redraws once.
            ListView2.EndUpdate()
            ' dt becomes dsRpt's only table, which cmdPrintReport2 binds as DataSet20F.
            dsRpt.Tables.Add(dt)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmReportView on rptDentlPreg.rdlc with dsRpt's first table bound as DataSet1. The
    ''' table is read at click time, so it is whatever DisplayData or DisplayData2 last produced.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim frm As New frmReportView
        Dim ReportParameter1 As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDentlPreg.rdlc"
        ' Clearing first leaves the viewer with only this one data source.
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet1"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the viewer is set up but not shown.
        If ClsLicense.strForTest = "1" Then

        Else
            frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Works like cmdPrint but uses rptServiceReport.rdlc bound as DataSet20F. cboProced enables
    ''' this button only after DisplayData2 has put the visit table into dsRpt.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim frm As New frmReportView
        Dim ReportParameter1 As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptServiceReport.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then

        Else
            frm.ShowDialog()
        End If
    End Sub


End Class
