' Builds an outcome register from acc_outcome for a date range chosen with two pickers, shows it
' in a ListView and hands the same rows to an RDLC report. cmdProcess_Click runs ShowData.
' ShowData runs the range query into a local DataSet and a fiscal-year summary query into the ds2
' field, then calls DisplayData. DisplayData fills the ListView, adds range and year total rows,
' and builds a 30-column string table that it stores in dsRpt. cmdPrintReport2 is enabled only
' after a query returns rows, and it binds dsRpt.Tables(0) to the report, so printing depends on
' ShowData having run first.
Imports Microsoft.Reporting.WinForms

Public Class frmRptOutcome
    ''' <summary>
    ''' Holds the report table built by the latest DisplayData run; cmdPrintReport2_Click reads its
    ''' first table.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Single-row fiscal-year summary set by ShowData just before it calls DisplayData, which reads
    ''' Rows(0) for every report row and for the year total line.
    ''' </summary>
    Dim ds2 As DataSet
    ''' <summary>
    ''' Typed as Object, so the Name and value assignments in cmdPrintReport2_Click are late-bound;
    ''' the one instance is reused across prints.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource
    ''' <summary>
    ''' Creates the ListView columns once. Their order must match the order in which DisplayData
    ''' adds subitems: hidden ROWID, date, document, remark, the ten item amounts, then the running
    ''' total.
    ''' </summary>
    Private Sub frmRptOutcome_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Printing stays off until ShowData finds at least one row.
        cmdPrintReport2.Enabled = False
        With ListView1
            ' Zero width hides the row key while it still serves as each item's main text.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่", 100, HorizontalAlignment.Center)
            .Columns.Add("เอกสาร", 150, HorizontalAlignment.Left)
            .Columns.Add("รายการ", 100, HorizontalAlignment.Left)
            .Columns.Add("ลูกจ้าง", 100, HorizontalAlignment.Right)
            .Columns.Add("ประกันสังคม", 100, HorizontalAlignment.Right)
            .Columns.Add("ค่าตอบแทน", 100, HorizontalAlignment.Right)
            .Columns.Add("วัสดุสำนักงาน", 100, HorizontalAlignment.Right)
            .Columns.Add("เชื้อเพลิง", 100, HorizontalAlignment.Right)
            .Columns.Add("อื่นๆ", 100, HorizontalAlignment.Right)
            .Columns.Add("โทรศัพท์", 100, HorizontalAlignment.Right)
            .Columns.Add("ประปา", 100, HorizontalAlignment.Right)
            .Columns.Add("ไฟฟ้า", 100, HorizontalAlignment.Right)
            .Columns.Add("ครุภัณฑ์", 100, HorizontalAlignment.Right)
            .Columns.Add("รวมเงิน", 150, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

    End Sub

    ''' <summary>
    ''' Shows the wait cursor only while the synchronous query and fill run on the UI thread.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        ShowData()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Queries the chosen range, loads the fiscal-year totals into ds2, then fills the view, or
    ''' clears the view and disables printing when no row matches.
    ''' </summary>
    Private Sub ShowData()
        ' Pivots acc_outcome into one row per ROWID with a summed column per ITEM code, and folds
        ' codes '5' and '10' together into ITEM5. Rows with STATUS_AF '8' are left out. Each bound
        ' is the picker date formatted yyyyMMdd with 543 taken off the year, which assumes the
        ' current culture writes a year 543 higher than the stored value. The string minus number
        ' works through late-bound conversion. For example, a picker that formats as 25670315
        ' gives the unquoted bound 20240315.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,PAPER,SUB_ITEM,DATE_SERV,SUM(CASE WHEN ITEM = '0' THEN AMOUNT ELSE 0 END) AS ITEM0,REMARK,SUM(CASE WHEN ITEM = '1' THEN AMOUNT ELSE 0 END) AS ITEM1, SUM(CASE WHEN ITEM = '2' THEN AMOUNT ELSE 0 END) AS ITEM2, SUM(CASE WHEN ITEM = '3' THEN AMOUNT ELSE 0 END) AS ITEM3, SUM(CASE WHEN ITEM = '4' THEN AMOUNT ELSE 0 END) AS ITEM4, SUM(CASE WHEN ITEM = '5' OR ITEM = '10' THEN AMOUNT ELSE 0 END) AS ITEM5, SUM(CASE WHEN ITEM = '6' THEN AMOUNT ELSE 0 END) AS ITEM6, SUM(CASE WHEN ITEM = '7' THEN AMOUNT ELSE 0 END) AS ITEM7, SUM(CASE WHEN ITEM = '8' THEN AMOUNT ELSE 0 END) AS ITEM8, SUM(CASE WHEN ITEM = '9' THEN AMOUNT ELSE 0 END) AS ITEM9 ", "acc_outcome", "WHERE STATUS_AF <> '8' AND (DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") GROUP BY ROWID  ORDER BY DATE_SERV,ROWID ")
        ' ds2 is loaded only on this branch, so DisplayData never runs without a current ds2.
        If ds.Tables(0).Rows.Count > 0 Then
            ' Picks the start of the fiscal year as the 1 October on or before the start date.
            ' Months before October use the previous year's October, and the others use the same
            ' year's.
            If CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2)) < 10 Then
                ' AddYears(-544) is the 543 offset plus one year back. For example, a start of
                ' 2567-03-15 as formatted gives 2023 and so 20231001.
                Dim ddd As String = DateTimePicker1.Value.AddYears(-544).ToString("yyyyMMdd").Substring(0, 4) & "1001"
                ' Same pivot without grouping, giving one aggregate row plus TOTAL, the sum of
                ' AMOUNT over all items. The range runs from the fiscal start to the end picker
                ' date. Because the fiscal start is never after the start date, this range covers
                ' every row ds found, so the sums are not null here.
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(CASE WHEN ITEM = '0' THEN AMOUNT ELSE 0 END) AS ITEM0,SUM(CASE WHEN ITEM = '1' THEN AMOUNT ELSE 0 END) AS ITEM1, SUM(CASE WHEN ITEM = '2' THEN AMOUNT ELSE 0 END) AS ITEM2, SUM(CASE WHEN ITEM = '3' THEN AMOUNT ELSE 0 END) AS ITEM3, SUM(CASE WHEN ITEM = '4' THEN AMOUNT ELSE 0 END) AS ITEM4, SUM(CASE WHEN ITEM = '5' OR ITEM = '10'  THEN AMOUNT ELSE 0 END) AS ITEM5, SUM(CASE WHEN ITEM = '6' THEN AMOUNT ELSE 0 END) AS ITEM6, SUM(CASE WHEN ITEM = '7' THEN AMOUNT ELSE 0 END) AS ITEM7, SUM(CASE WHEN ITEM = '8' THEN AMOUNT ELSE 0 END) AS ITEM8, SUM(CASE WHEN ITEM = '9' THEN AMOUNT ELSE 0 END) AS ITEM9,SUM(AMOUNT) AS TOTAL ", "acc_outcome", "WHERE STATUS_AF <> '8' AND (DATE_SERV >= " & ddd & " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  ")
            Else
                ' From October onward the fiscal year starts this year. For example, 2567-11-02 as
                ' formatted gives 2024 and so 20241001.
                Dim ddd As String = (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & "1001"
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(CASE WHEN ITEM = '0' THEN AMOUNT ELSE 0 END) AS ITEM0,SUM(CASE WHEN ITEM = '1' THEN AMOUNT ELSE 0 END) AS ITEM1, SUM(CASE WHEN ITEM = '2' THEN AMOUNT ELSE 0 END) AS ITEM2, SUM(CASE WHEN ITEM = '3' THEN AMOUNT ELSE 0 END) AS ITEM3, SUM(CASE WHEN ITEM = '4' THEN AMOUNT ELSE 0 END) AS ITEM4, SUM(CASE WHEN ITEM = '5' OR ITEM = '10' THEN AMOUNT ELSE 0 END) AS ITEM5, SUM(CASE WHEN ITEM = '6' THEN AMOUNT ELSE 0 END) AS ITEM6, SUM(CASE WHEN ITEM = '7' THEN AMOUNT ELSE 0 END) AS ITEM7, SUM(CASE WHEN ITEM = '8' THEN AMOUNT ELSE 0 END) AS ITEM8, SUM(CASE WHEN ITEM = '9' THEN AMOUNT ELSE 0 END) AS ITEM9,SUM(AMOUNT) AS TOTAL ", "acc_outcome", "WHERE STATUS_AF <> '8' AND (DATE_SERV >= " & ddd & " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  ")
            End If

            ' DisplayData reads the ds2 field that was just set, so this call must stay after the
            ' summary query.
            Call DisplayData(ds)

            ' The count is taken from the query rows. It leaves out the two total lines that
            ' DisplayData appends.
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString() & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Walks the grouped rows in order, adding one ListView item and one report row for each, while
    ''' keeping per-item column sums and a running grand total. It then appends a range total line
    ''' and a fiscal-year total line from ds2, and stores the report table in dsRpt. Any exception
    ''' is shown in a message box, leaving the view partly filled.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        ' Sum1 to Sum8 hold the current row's ITEM0 to ITEM7 amounts, one index higher than the
        ' item code; vItem8 and vItem9 hold ITEM8 and ITEM9 as formatted strings.
        Dim Sum1, Sum2, Sum3, Sum4, Sum5, Sum6, Sum7, Sum8 As Double
        ' Cumulative across rows, so each row's last column is a running balance and not that
        ' row's own total.
        Dim vSumTotal As Double = 0 'ยอดรวม
        Dim vSum0 As Double = 0
        Dim vSum1 As Double = 0
        Dim vSum2 As Double = 0
        Dim vSum3 As Double = 0
        Dim vSum4 As Double = 0
        Dim vSum5 As Double = 0
        Dim vSum6 As Double = 0
        Dim vSum7 As Double = 0
        Dim vItem8 As String = 0
        Dim vItem9 As String = 0
        Dim vSubItem As String
        Dim vPaper As String

        Dim SUMsubitem8 As Double
        Dim SUMsubitem9 As Double
        vSubItem = ""
        vPaper = ""
        Dim dt As New DataTable
        dt.Clear()

        ' Every report field is a string column; the numbers assigned later are converted to text
        ' on assignment.
        Dim myColumn1 As New DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim myColumn2 As New DataColumn("FIELD2", System.Type.GetType("System.String"))
        Dim myColumn3 As New DataColumn("FIELD3", System.Type.GetType("System.String"))
        Dim myColumn4 As New DataColumn("FIELD4", System.Type.GetType("System.String"))
        Dim myColumn5 As New DataColumn("FIELD5", System.Type.GetType("System.String"))
        Dim myColumn6 As New DataColumn("FIELD6", System.Type.GetType("System.String"))
        Dim myColumn7 As New DataColumn("FIELD7", System.Type.GetType("System.String"))
        Dim myColumn8 As New DataColumn("FIELD8", System.Type.GetType("System.String"))
        Dim myColumn9 As New DataColumn("FIELD9", System.Type.GetType("System.String"))
        Dim myColumn10 As New DataColumn("FIELD10", System.Type.GetType("System.String"))
        Dim myColumn11 As New DataColumn("FIELD11", System.Type.GetType("System.String"))
        Dim myColumn12 As New DataColumn("FIELD12", System.Type.GetType("System.String"))
        Dim myColumn13 As New DataColumn("FIELD13", System.Type.GetType("System.String"))
        Dim myColumn14 As New DataColumn("FIELD14", System.Type.GetType("System.String"))
        Dim myColumn15 As New DataColumn("FIELD15", System.Type.GetType("System.String"))
        Dim myColumn16 As New DataColumn("FIELD16", System.Type.GetType("System.String"))
        Dim myColumn17 As New DataColumn("FIELD17", System.Type.GetType("System.String"))
        Dim myColumn18 As New DataColumn("FIELD18", System.Type.GetType("System.String"))
        Dim myColumn19 As New DataColumn("FIELD19", System.Type.GetType("System.String"))
        Dim myColumn20 As New DataColumn("FIELD20", System.Type.GetType("System.String"))
        Dim myColumn21 As New DataColumn("FIELD21", System.Type.GetType("System.String"))
        Dim myColumn22 As New DataColumn("FIELD22", System.Type.GetType("System.String"))
        Dim myColumn23 As New DataColumn("FIELD23", System.Type.GetType("System.String"))
        Dim myColumn24 As New DataColumn("FIELD24", System.Type.GetType("System.String"))
        Dim myColumn25 As New DataColumn("FIELD25", System.Type.GetType("System.String"))
        Dim myColumn26 As New DataColumn("FIELD26", System.Type.GetType("System.String"))
        Dim myColumn27 As New DataColumn("FIELD27", System.Type.GetType("System.String"))
        Dim myColumn28 As New DataColumn("FIELD28", System.Type.GetType("System.String"))
        Dim myColumn29 As New DataColumn("FIELD29", System.Type.GetType("System.String"))
        Dim myColumn30 As New DataColumn("FIELD30", System.Type.GetType("System.String"))

        dt.Columns.Add(myColumn1)
        dt.Columns.Add(myColumn2)
        dt.Columns.Add(myColumn3)
        dt.Columns.Add(myColumn4)
        dt.Columns.Add(myColumn5)
        dt.Columns.Add(myColumn6)
        dt.Columns.Add(myColumn7)
        dt.Columns.Add(myColumn8)
        dt.Columns.Add(myColumn9)
        dt.Columns.Add(myColumn10)
        dt.Columns.Add(myColumn11)
        dt.Columns.Add(myColumn12)
        dt.Columns.Add(myColumn13)
        dt.Columns.Add(myColumn14)
        dt.Columns.Add(myColumn15)
        dt.Columns.Add(myColumn16)
        dt.Columns.Add(myColumn17)
        dt.Columns.Add(myColumn18)
        dt.Columns.Add(myColumn19)
        dt.Columns.Add(myColumn20)
        dt.Columns.Add(myColumn21)
        dt.Columns.Add(myColumn22)
        dt.Columns.Add(myColumn23)
        dt.Columns.Add(myColumn24)
        dt.Columns.Add(myColumn25)
        dt.Columns.Add(myColumn26)
        dt.Columns.Add(myColumn27)
        dt.Columns.Add(myColumn28)
        dt.Columns.Add(myColumn29)
        dt.Columns.Add(myColumn30)
        Dim rwHead As DataRow
        Dim RowListView As ListViewItem
        ' Declared outside the loop and set only when DATE_SERV is not empty, so the report takes
        ' its date from this variable.
        Dim Date_serv As String = ""
        Sum1 = 0
        Sum2 = 0
        Sum3 = 0
        Sum4 = 0
        Sum5 = 0
        Sum6 = 0
        Sum7 = 0
        Sum8 = 0
        SUMsubitem8 = 0
        SUMsubitem9 = 0

        Try

            ListView1.Items.Clear()
            ' Suspends repainting while rows are added; the matching EndUpdate comes after the
            ' loop.
            ListView1.BeginUpdate()
            For ai As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim r As DataRow
                r = ds.Tables(0).Rows(ai)

                ' ROWID becomes the item text, which sits in the hidden zero-width first column.
                RowListView = ListView1.Items.Add(r("ROWID"))

                If r("DATE_SERV") <> "" Then
                    ' Adds 543 back to the stored year and parses with the current culture, so the
                    ' shown date uses the same calendar as the pickers. For example, 20240315
                    ' becomes 25670315 and then a date shown in the d MMM yyyy pattern.
                    RowListView.SubItems.Add(Date.ParseExact((CDbl(r("DATE_SERV").ToString.Substring(0, 4)) + 543) & r("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    ' The report uses the shorter two-digit-year form of the same date.
                    Date_serv = Date.ParseExact((CDbl(r("DATE_SERV").ToString.Substring(0, 4)) + 543) & r("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    RowListView.SubItems.Add("")
                End If
                If Not IsDBNull(r("PAPER")) Then
                    RowListView.SubItems.Add(r("PAPER"))
                    vPaper = r("PAPER")
                Else
                    RowListView.SubItems.Add("")
                    vPaper = ""
                End If
                If Not IsDBNull(r("REMARK")) Then
                    RowListView.SubItems.Add(r("REMARK"))
                    vSubItem = r("REMARK")
                Else
                    RowListView.SubItems.Add("")
                    vSubItem = ""
                End If

                If Not IsDBNull(r("ITEM0")) Then
                    ' A zero amount is compared with the text 0.00 and left blank in the view, and
                    ' it counts as 0 in the sums.
                    If r("ITEM0") <> "0.00" Then
                        RowListView.SubItems.Add(CDbl(r("ITEM0")).ToString("#,##0.00"))
                        ' Formatting to #,##0.00 and parsing back rounds to two decimals before
                        ' summing. For example, 1234.567 becomes "1,234.57" and then 1234.57.
                        Sum1 = CType(CDbl(r("ITEM0")).ToString("#,##0.00"), Double)
                    Else
                        RowListView.SubItems.Add("")
                        Sum1 = 0
                    End If
                Else
                    RowListView.SubItems.Add("")
                    Sum1 = 0
                End If
                If Not IsDBNull(r("ITEM1")) Then
                    If r("ITEM1") <> "0.00" Then
                        RowListView.SubItems.Add(CDbl(r("ITEM1")).ToString("#,##0.00"))
                        Sum2 = CType(CDbl(r("ITEM1")).ToString("#,##0.00"), Double)
                    Else
                        RowListView.SubItems.Add("")
                        Sum2 = 0
                    End If
                Else
                    RowListView.SubItems.Add("")
                    Sum2 = 0
                End If
                If Not IsDBNull(r("ITEM2")) Then
                    If r("ITEM2") <> "0.00" Then
                        RowListView.SubItems.Add(CDbl(r("ITEM2")).ToString("#,##0.00"))
                        Sum3 = CType(CDbl(r("ITEM2")).ToString("#,##0.00"), Double)
                    Else
                        RowListView.SubItems.Add("")
                        Sum3 = 0
                    End If
                Else
                    RowListView.SubItems.Add("")
                    Sum3 = 0
                End If
                If Not IsDBNull(r("ITEM3")) Then
                    If r("ITEM3") <> "0.00" Then
                        RowListView.SubItems.Add(CDbl(r("ITEM3")).ToString("#,##0.00"))
                        Sum4 = CType(CDbl(r("ITEM3")).ToString("#,##0.00"), Double)
                    Else
                        RowListView.SubItems.Add("")
                        Sum4 = 0
                    End If
                Else
                    RowListView.SubItems.Add("")
                    Sum4 = 0
                End If
                If Not IsDBNull(r("ITEM4")) Then
                    If r("ITEM4") <> "0.00" Then
                        RowListView.SubItems.Add(CDbl(r("ITEM4")).ToString("#,##0.00"))
                        Sum5 = CType(CDbl(r("ITEM4")).ToString("#,##0.00"), Double)
                    Else
                        RowListView.SubItems.Add("")
                        Sum5 = 0
                    End If
                Else
                    RowListView.SubItems.Add("")
                    Sum5 = 0
                End If
                If Not IsDBNull(r("ITEM5")) Then
                    If r("ITEM5") <> "0.00" Then
                        RowListView.SubItems.Add(CDbl(r("ITEM5")).ToString("#,##0.00"))
                        Sum6 = CType(CDbl(r("ITEM5")).ToString("#,##0.00"), Double)
                    Else
                        RowListView.SubItems.Add("")
                        Sum6 = 0
                    End If
                Else
                    RowListView.SubItems.Add("")
                    Sum6 = 0
                End If
                If Not IsDBNull(r("ITEM6")) Then
                    If r("ITEM6") <> "0.00" Then
                        RowListView.SubItems.Add(CDbl(r("ITEM6")).ToString("#,##0.00"))
                        Sum7 = CType(CDbl(r("ITEM6")).ToString("#,##0.00"), Double)
                    Else
                        RowListView.SubItems.Add("")
                        Sum7 = 0
                    End If
                Else
                    RowListView.SubItems.Add("")
                    Sum7 = 0
                End If
                If Not IsDBNull(r("ITEM7")) Then
                    If r("ITEM7") <> "0.00" Then
                        RowListView.SubItems.Add(CDbl(r("ITEM7")).ToString("#,##0.00"))
                        Sum8 = CType(CDbl(r("ITEM7")).ToString("#,##0.00"), Double)
                    Else
                        RowListView.SubItems.Add("")
                        Sum8 = 0
                    End If
                Else
                    RowListView.SubItems.Add("")
                    Sum8 = 0
                End If
                If Not IsDBNull(r("ITEM8")) Then
                    If r("ITEM8") <> "0.00" Then
                        RowListView.SubItems.Add(CDbl(r("ITEM8")).ToString("#,##0.00"))
                        ' Kept as formatted text with thousands separators. It is turned back into
                        ' a number by CDbl in the total and by implicit conversion in SUMsubitem8.
                        vItem8 = CDbl(r("ITEM8")).ToString("#,##0.00")
                    Else
                        RowListView.SubItems.Add("")
                        vItem8 = 0
                    End If
                Else
                    RowListView.SubItems.Add("")
                    vItem8 = 0
                End If
                If Not IsDBNull(r("ITEM9")) Then
                    If r("ITEM9") <> "0.00" Then
                        RowListView.SubItems.Add(CDbl(r("ITEM9")).ToString("#,##0.00"))
                        vItem9 = CDbl(r("ITEM9")).ToString("#,##0.00")
                    Else
                        RowListView.SubItems.Add("")
                        vItem9 = 0
                    End If
                Else
                    RowListView.SubItems.Add("")
                    vItem9 = 0
                End If

                'รวม
                vSumTotal = vSumTotal + Sum1 + Sum2 + Sum3 + Sum4 + Sum5 + Sum6 + Sum7 + Sum8 + CDbl(vItem8) + CDbl(vItem9)
                ' Rounds the running total to two decimals after each row, so rounding error does
                ' not build up across rows.
                vSumTotal = CDbl(vSumTotal.ToString("#,##0.00"))
                RowListView.SubItems.Add(vSumTotal.ToString("#,##0.00"))
                ' Shades every other row, starting with the first, which has index 0.
                If ((RowListView.Index Mod 2) = 0) Then
                    RowListView.BackColor = Color.MintCream
                End If

                ' Column totals for the range, shown in the total line after the loop.
                vSum0 = vSum0 + Sum1
                vSum1 = vSum1 + Sum2
                vSum2 = vSum2 + Sum3
                vSum3 = vSum3 + Sum4
                vSum4 = vSum4 + Sum5
                vSum5 = vSum5 + Sum6
                vSum6 = vSum6 + Sum7
                vSum7 = vSum7 + Sum8
                SUMsubitem8 = SUMsubitem8 + vItem8
                SUMsubitem9 = SUMsubitem9 + vItem9

                ' Clears the previous run's table on every pass, so after the loop only this run's
                ' dt sits at Tables(0).
                dsRpt.Tables.Clear()

                rwHead = dt.NewRow
                ' The title is the same on every row. It holds the name returned for
                ' ModVariable.vHcode and the start month with its era and year.
                rwHead("FIELD1") = "ทะเบียนคุมรายจ่ายเงินบำรุง " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(ModVariable.vHcode) & vbCrLf & "ประจำเดือน    " & DateTimePicker1.Value.ToString("MMMM gg yyyy")
                rwHead("FIELD2") = Date_serv
                rwHead("FIELD3") = vPaper
                rwHead("FIELD4") = Sum1
                rwHead("FIELD5") = Sum2
                rwHead("FIELD6") = Sum3
                rwHead("FIELD7") = Sum4
                rwHead("FIELD8") = Sum5
                rwHead("FIELD9") = Sum6
                rwHead("FIELD10") = Sum7
                rwHead("FIELD11") = Sum8
                rwHead("FIELD12") = vItem8
                rwHead("FIELD13") = vItem9
                ' Splits the running total at the point into whole and fractional text for two
                ' report fields. For example, 150.5 gives "150" and "5". A whole number such as
                ' 150 gives one part, so FIELD15 stays empty.
                Dim strSumdo As String() = vSumTotal.ToString.Split(".")
                For i As Integer = 0 To strSumdo.Length - 1
                    If i = 0 Then
                        rwHead("FIELD14") = strSumdo(0)
                    Else
                        rwHead("FIELD15") = strSumdo(1)
                    End If
                Next

                ' Only the last report row gets the final grand total in FIELD16 and FIELD17.
                If ai = ds.Tables(0).Rows.Count - 1 Then
                    Dim strSumdo2 As String() = vSumTotal.ToString.Split(".")
                    For i As Integer = 0 To strSumdo2.Length - 1
                        If i = 0 Then
                            rwHead("FIELD16") = strSumdo2(0)
                        Else
                            rwHead("FIELD17") = strSumdo2(1)
                        End If
                    Next


                End If
                ' The fiscal-year item sums are copied onto every report row, so the report can
                ' read them from any row.
                rwHead("FIELD18") = ds2.Tables(0).Rows(0).Item("ITEM0")
                rwHead("FIELD19") = ds2.Tables(0).Rows(0).Item("ITEM1")
                rwHead("FIELD20") = ds2.Tables(0).Rows(0).Item("ITEM2")
                rwHead("FIELD21") = ds2.Tables(0).Rows(0).Item("ITEM3")
                rwHead("FIELD22") = ds2.Tables(0).Rows(0).Item("ITEM4")
                rwHead("FIELD23") = ds2.Tables(0).Rows(0).Item("ITEM5")
                rwHead("FIELD24") = ds2.Tables(0).Rows(0).Item("ITEM6")
                rwHead("FIELD25") = ds2.Tables(0).Rows(0).Item("ITEM7")
                rwHead("FIELD26") = ds2.Tables(0).Rows(0).Item("ITEM8")
                rwHead("FIELD27") = ds2.Tables(0).Rows(0).Item("ITEM9")
                ' Splits the year TOTAL at the point, the same way as the running total.
                Dim strSumdo3 As String() = ds2.Tables(0).Rows(0).Item("TOTAL").ToString.Split(".")
                For i As Integer = 0 To strSumdo3.Length - 1
                    If i = 0 Then
                        rwHead("FIELD28") = strSumdo3(0)
                    Else
                        rwHead("FIELD29") = strSumdo3(1)
                    End If
                Next
                ' The remark goes last, in FIELD30, while the view shows it third.
                rwHead("FIELD30") = vSubItem

                ' Exactly one report row is added per query row.
                dt.Rows.Add(rwHead)



            Next
            ListView1.EndUpdate()
            ' Range total line; its final column repeats the last running total.
            RowListView = ListView1.Items.Add("")
            RowListView.SubItems.Add("")
            RowListView.SubItems.Add("")
            RowListView.SubItems.Add("รวม")
            RowListView.SubItems.Add(vSum0.ToString("#,##0.00"))
            RowListView.SubItems.Add(vSum1.ToString("#,##0.00"))
            RowListView.SubItems.Add(vSum2.ToString("#,##0.00"))
            RowListView.SubItems.Add(vSum3.ToString("#,##0.00"))
            RowListView.SubItems.Add(vSum4.ToString("#,##0.00"))
            RowListView.SubItems.Add(vSum5.ToString("#,##0.00"))
            RowListView.SubItems.Add(vSum6.ToString("#,##0.00"))
            RowListView.SubItems.Add(vSum7.ToString("#,##0.00"))
            RowListView.SubItems.Add(SUMsubitem8.ToString("#,##0.00"))
            RowListView.SubItems.Add(SUMsubitem9.ToString("#,##0.00"))
            RowListView.SubItems.Add(vSumTotal.ToString("#,##0.00"))

            ' Fiscal-year total line built from the single ds2 row.
            RowListView = ListView1.Items.Add("")
            RowListView.SubItems.Add("")
            RowListView.SubItems.Add("")
            RowListView.SubItems.Add("รวมทั้งปี")
            If ds2.Tables(0).Rows.Count > 0 Then
                RowListView.SubItems.Add(CDbl(ds2.Tables(0).Rows(0).Item("ITEM0")).ToString("#,##0.00"))
                RowListView.SubItems.Add(CDbl(ds2.Tables(0).Rows(0).Item("ITEM1")).ToString("#,##0.00"))
                RowListView.SubItems.Add(CDbl(ds2.Tables(0).Rows(0).Item("ITEM2")).ToString("#,##0.00"))
                RowListView.SubItems.Add(CDbl(ds2.Tables(0).Rows(0).Item("ITEM3")).ToString("#,##0.00"))
                RowListView.SubItems.Add(CDbl(ds2.Tables(0).Rows(0).Item("ITEM4")).ToString("#,##0.00"))
                RowListView.SubItems.Add(CDbl(ds2.Tables(0).Rows(0).Item("ITEM5")).ToString("#,##0.00"))
                RowListView.SubItems.Add(CDbl(ds2.Tables(0).Rows(0).Item("ITEM6")).ToString("#,##0.00"))
                RowListView.SubItems.Add(CDbl(ds2.Tables(0).Rows(0).Item("ITEM7")).ToString("#,##0.00"))
                RowListView.SubItems.Add(CDbl(ds2.Tables(0).Rows(0).Item("ITEM8")).ToString("#,##0.00"))
                RowListView.SubItems.Add(CDbl(ds2.Tables(0).Rows(0).Item("ITEM9")).ToString("#,##0.00"))
                RowListView.SubItems.Add(CDbl(ds2.Tables(0).Rows(0).Item("TOTAL")).ToString("#,##0.00"))
            End If
            ' Attached once after the loop, so a failure inside the loop leaves dsRpt without a
            ' table.
            dsRpt.Tables.Add(dt)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the report viewer form with the table from the latest DisplayData run bound to the
    ''' RDLC file in the Reports folder under the application directory.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click

        Dim frm As New frmReportView
        Dim rptParameter As New ReportParameter("RateId")
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptOutcome.rdlc"
        ' Removes sources from the fresh viewer before adding the one this report uses.
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        ' The name must match the dataset name defined in rptOutcome.rdlc, or the report cannot
        ' find its rows.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1" the viewer is set up but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frm.ShowDialog()
        End If

    End Sub

End Class
