' Builds a ledger for one bank account over a chosen date range. On load, the form fills the
' account list. cmdProcess_Click queries acc_bank_data and fills ListView1 with: an
' opening-balance row when earlier entries exist, one row per transaction with a running balance,
' a period-total row, and, when data exists, a year-to-date row. PrintData reads that list back
' rather than the database: it copies every row except the last two into the shared dsRpt table
' and takes the totals from those last two rows. cmdPrintReport2_Click calls PrintData, binds the
' resulting table to an RDLC report and shows it, so processing has to run before printing.
Imports Microsoft.Reporting.WinForms
Public Class frmRptBank
    Dim tmpROWID As String = ""
    ''' <summary>
    ''' Holds the single table built by PrintData; it is cleared and refilled on every print and
    ''' read as Tables(0) by cmdPrintReport2_Click.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is late-bound; the same instance is reused for each print,
    ''' with its Name and value overwritten before it is attached to the viewer.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource

    ''' <summary>
    ''' Sets up the 13 list columns, whose order must match the 13 entries (Text plus 12 SubItems)
    ''' that every row built in cmdProcess_Click adds, and loads the bank accounts into cboItem.
    ''' </summary>
    Private Sub frmRptBank_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Printing depends on ListView1 already holding processed rows, so the button stays off
        ' until cmdProcess_Click has run.
        cmdPrintReport2.Enabled = False

        ' Column 0 is the date, 1 and 2 are text, and 3 to 12 are right-aligned money columns:
        ' income, expense, balance, then seven expense categories filled from ITEM1 to ITEM7.
        With ListView1
            .Columns.Add("วันเดือนปี", 120, HorizontalAlignment.Center)
            .Columns.Add("เอกสาร", 150, HorizontalAlignment.Left)
            .Columns.Add("รายการ", 200, HorizontalAlignment.Left)
            .Columns.Add("รับ", 100, HorizontalAlignment.Right)
            .Columns.Add("จ่าย", 100, HorizontalAlignment.Right)
            .Columns.Add("คงเหลือ", 100, HorizontalAlignment.Right)
            .Columns.Add("ลูกจ้าง", 100, HorizontalAlignment.Right)
            .Columns.Add("ค่าตอบแทน", 100, HorizontalAlignment.Right)
            .Columns.Add("ค่าใช้สอย", 100, HorizontalAlignment.Right)
            .Columns.Add("ค่าสาธารณูปโภค", 100, HorizontalAlignment.Right)
            .Columns.Add("ค่าวัสดุ", 100, HorizontalAlignment.Right)
            .Columns.Add("ค่าครุภัณฑ์", 100, HorizontalAlignment.Right)
            .Columns.Add("รายจ่ายอื่น", 100, HorizontalAlignment.Right)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        Dim objDsD1 As DataSet

        ' Accounts with STATUS_AF '8' are left out; each entry shows the bank name with its number
        ' in parentheses, and its value is the ROWID that later queries compare against BANK_ID.
        objDsD1 = Lc_Business.SELECT_TABLE("CONCAT(BANK,' (',BANK_NO,')') AS BANK,ROWID", "acc_bank ", " WHERE STATUS_AF <> '8' ")
        ' With no accounts, the combo is left unbound; the binding is skipped because
        ' SelectedIndex = 0 would fail on an empty source.
        If objDsD1.Tables(0).Rows.Count > 0 Then
            With cboItem
                .DataSource = objDsD1.Tables(0)
                .DisplayMember = "BANK"
                .ValueMember = "ROWID"
                .SelectedIndex = 0
            End With
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the whole list for the selected account between the two picker dates. Rows are
    ''' added in a fixed order (opening balance, transactions, period total, year-to-date), and
    ''' PrintData depends on the last two rows being the totals. SumTotal carries the balance from
    ''' the opening row through every transaction row into both total rows.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        ''ยอดยกมา
        ListView1.Items.Clear()
        Dim objDsD1, objDsD2, objDsD4, objDsD5 As DataSet
        Dim sDate1, sDate2 As String
        Dim SumTotal As Double = 0
        Dim i As Integer

        ' Turns the picker date into the yyyyMMdd form used in DATE_SERV by lowering the formatted
        ' year by 543, for example "25670115" becomes 2567 - 543 = 2024 joined to "0115", giving
        ' "20240115". Because the strings are fixed-width yyyyMMdd, the plain string comparisons
        ' in the queries order dates correctly.
        sDate1 = CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        sDate2 = CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        ' Opening balance, meaning everything before the start date: MTYPE '0' and '1' amounts add
        ' and MTYPE '2' amounts subtract. Grouping by BANK_ID gives at most one row, for example
        ' 5,000 + 2,000 - 1,500 = 5,500.
        objDsD1 = Lc_Business.SELECT_TABLE("SUM(CASE WHEN MTYPE = '0' OR MTYPE = '1' THEN AMOUNT ELSE 0 END) - SUM(CASE WHEN MTYPE = '2' THEN AMOUNT ELSE 0 END) AS AMOUNT", "acc_bank_data", " WHERE DATE_SERV < '" & sDate1 & "' AND STATUS_AF <> '8' AND BANK_ID = '" & cboItem.SelectedValue & "' GROUP BY BANK_ID")
        ' No earlier entries means no row comes back; SumTotal then stays 0 and no opening row is
        ' shown.
        If objDsD1.Tables(0).Rows.Count > 0 Then
            ' Seeds the running balance that each transaction row below adjusts.
            SumTotal = objDsD1.Tables(0).Rows(0).Item("AMOUNT")
            Dim itm As ListViewItem
            itm = New ListViewItem
            With itm
                ' Turned off so that the per-subitem BackColor settings below take effect instead
                ' of the item's own style.
                .UseItemStyleForSubItems = False
                .Text = DateTimePicker1.Value.ToString("d MMM yy")
                .SubItems.Add("")
                .SubItems.Add("ยอดยกมา")
                .SubItems.Add("0.00")
                .SubItems.Add("0.00")
                .SubItems.Add(CDbl(objDsD1.Tables(0).Rows(0).Item("AMOUNT")).ToString("#,##0.00"))
                .SubItems.Add("0.00")
                .SubItems.Add("0.00")
                .SubItems.Add("0.00")
                .SubItems.Add("0.00")
                .SubItems.Add("0.00")
                .SubItems.Add("0.00")
                .SubItems.Add("0.00")
                Call ListView1.Items.Add(itm)
            End With
            ' Shades the new row Honeydew when its index in the list is even, giving alternating
            ' bands; every subitem is set because the rows use their own subitem styles.
            For i = 0 To ListView1.Items.Count - 1  'Loop for colour
                If (itm.Index Mod 2 = 0) Then
                    itm.BackColor = Color.Honeydew
                    itm.SubItems(0).BackColor = Color.Honeydew
                    itm.SubItems(1).BackColor = Color.Honeydew
                    itm.SubItems(2).BackColor = Color.Honeydew
                    itm.SubItems(3).BackColor = Color.Honeydew
                    itm.SubItems(4).BackColor = Color.Honeydew
                    itm.SubItems(5).BackColor = Color.Honeydew
                    itm.SubItems(6).BackColor = Color.Honeydew
                    itm.SubItems(7).BackColor = Color.Honeydew
                    itm.SubItems(8).BackColor = Color.Honeydew
                    itm.SubItems(9).BackColor = Color.Honeydew
                    itm.SubItems(10).BackColor = Color.Honeydew
                    itm.SubItems(11).BackColor = Color.Honeydew
                    itm.SubItems(12).BackColor = Color.Honeydew
                End If
            Next
            ListView1.Refresh()
        End If

        ''รายการในเดือนนี้

        objDsD2 = Lc_Business.SELECT_TABLE("DATE_SERV,PAPER,REMARK,SUM(CASE WHEN MTYPE = '1' THEN AMOUNT ELSE 0 END) AS INCOME,SUM(CASE WHEN MTYPE = '2' THEN AMOUNT ELSE 0 END) AS OUTCOME,SUM(CASE WHEN MTYPE = '2' AND SUB_TYPE IN('1','0') THEN AMOUNT ELSE 0 END) AS ITEM1,SUM(CASE WHEN MTYPE = '2' AND SUB_TYPE IN('2') THEN AMOUNT ELSE 0 END) AS ITEM2,SUM(CASE WHEN MTYPE = '2' AND SUB_TYPE IN('5','4') THEN AMOUNT ELSE 0 END) AS ITEM3,SUM(CASE WHEN MTYPE = '2' AND SUB_TYPE IN('6','7','8') THEN AMOUNT ELSE 0 END) AS ITEM4,SUM(CASE WHEN MTYPE = '2' AND SUB_TYPE = '3' THEN AMOUNT ELSE 0 END) AS ITEM5,SUM(CASE WHEN MTYPE = '2' AND SUB_TYPE = '9' THEN AMOUNT ELSE 0 END) AS ITEM6,SUM(CASE WHEN MTYPE = '2' AND SUB_TYPE = '10' THEN AMOUNT ELSE 0 END) AS ITEM7", "acc_bank_data ", " WHERE (DATE_SERV >= '" & sDate1 & "' AND DATE_SERV <= '" & sDate2 & "' ) AND MTYPE IN('1','2')  AND STATUS_AF <> '8' AND BANK_ID = '" & cboItem.SelectedValue & "' GROUP BY ROWID ORDER BY DATE_SERV,MTYPE")
        ' The transaction query groups by ROWID, so each entry is one row; ORDER BY DATE_SERV,
        ' MTYPE puts income ('1') before expense ('2') on the same day. MTYPE '0' is left out
        ' here, although the opening balance counts it.
        If objDsD2.Tables(0).Rows.Count > 0 Then
            cmdPrintReport2.Enabled = True
            ' Each row's seven category columns split the OUTCOME amount by SUB_TYPE: '0' and '1'
            ' go to ITEM1, '2' to ITEM2, '4' and '5' to ITEM3, '6' to '8' to ITEM4, '3' to ITEM5,
            ' '9' to ITEM6 and '10' to ITEM7.
            For i = 0 To objDsD2.Tables(0).Rows.Count - 1
                Dim itm As ListViewItem
                itm = New ListViewItem
                With itm
                    .UseItemStyleForSubItems = False
                    ' Reverses the conversion in cmdProcess_Click: adds 543 to the stored year
                    ' before parsing with the current culture, so "20240115" becomes "25670115"
                    ' and is then shown in the short "d MMM yy" form.
                    .Text = DateTime.ParseExact(CDbl(objDsD2.Tables(0).Rows(i).Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & objDsD2.Tables(0).Rows(i).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    .SubItems.Add(objDsD2.Tables(0).Rows(i).Item("PAPER"))
                    .SubItems.Add(objDsD2.Tables(0).Rows(i).Item("REMARK"))
                    .SubItems.Add(CDbl(objDsD2.Tables(0).Rows(i).Item("INCOME")).ToString("#,##0.00"))
                    .SubItems.Add(CDbl(objDsD2.Tables(0).Rows(i).Item("OUTCOME")).ToString("#,##0.00"))
                    ' Running balance: the previous balance plus this row's income minus its
                    ' expense, for example 5,500 + 0 - 1,200 = 4,300, which is shown in the
                    ' balance column.
                    SumTotal = SumTotal + CDbl(objDsD2.Tables(0).Rows(i).Item("INCOME")) - CDbl(objDsD2.Tables(0).Rows(i).Item("OUTCOME"))
                    .SubItems.Add(CDbl(SumTotal).ToString("#,##0.00"))
                    .SubItems.Add(CDbl(objDsD2.Tables(0).Rows(i).Item("ITEM1")).ToString("#,##0.00"))
                    .SubItems.Add(CDbl(objDsD2.Tables(0).Rows(i).Item("ITEM2")).ToString("#,##0.00"))
                    .SubItems.Add(CDbl(objDsD2.Tables(0).Rows(i).Item("ITEM3")).ToString("#,##0.00"))
                    .SubItems.Add(CDbl(objDsD2.Tables(0).Rows(i).Item("ITEM4")).ToString("#,##0.00"))
                    .SubItems.Add(CDbl(objDsD2.Tables(0).Rows(i).Item("ITEM5")).ToString("#,##0.00"))
                    .SubItems.Add(CDbl(objDsD2.Tables(0).Rows(i).Item("ITEM6")).ToString("#,##0.00"))
                    .SubItems.Add(CDbl(objDsD2.Tables(0).Rows(i).Item("ITEM7")).ToString("#,##0.00"))
                    Call ListView1.Items.Add(itm)
                End With
                Dim j As Integer
                For j = 0 To ListView1.Items.Count - 1  'Loop for colour
                    If (itm.Index Mod 2 = 0) Then
                        itm.BackColor = Color.Honeydew
                        itm.SubItems(0).BackColor = Color.Honeydew
                        itm.SubItems(1).BackColor = Color.Honeydew
                        itm.SubItems(2).BackColor = Color.Honeydew
                        itm.SubItems(3).BackColor = Color.Honeydew
                        itm.SubItems(4).BackColor = Color.Honeydew
                        itm.SubItems(5).BackColor = Color.Honeydew
                        itm.SubItems(6).BackColor = Color.Honeydew
                        itm.SubItems(7).BackColor = Color.Honeydew
                        itm.SubItems(8).BackColor = Color.Honeydew
                        itm.SubItems(9).BackColor = Color.Honeydew
                        itm.SubItems(10).BackColor = Color.Honeydew
                        itm.SubItems(11).BackColor = Color.Honeydew
                        itm.SubItems(12).BackColor = Color.Honeydew
                    End If
                Next
                ListView1.Refresh()
            Next
        Else
            ' The print button is enabled even when the range has no transactions, because the
            ' list still gets its total rows.
            cmdPrintReport2.Enabled = True
        End If

        ' Same sums as the transaction query but grouped by BANK_ID, so it yields at most one row
        ' holding the period totals for the account.
        objDsD4 = Lc_Business.SELECT_TABLE("DATE_SERV,PAPER,REMARK,SUM(CASE WHEN MTYPE = '1' THEN AMOUNT ELSE 0 END) AS INCOME,SUM(CASE WHEN MTYPE = '2' THEN AMOUNT ELSE 0 END) AS OUTCOME,SUM(CASE WHEN MTYPE = '2' AND SUB_TYPE IN('1','0') THEN AMOUNT ELSE 0 END) AS ITEM1,SUM(CASE WHEN MTYPE = '2' AND SUB_TYPE IN('2') THEN AMOUNT ELSE 0 END) AS ITEM2,SUM(CASE WHEN MTYPE = '2' AND SUB_TYPE IN('5','4') THEN AMOUNT ELSE 0 END) AS ITEM3,SUM(CASE WHEN MTYPE = '2' AND SUB_TYPE IN('6','7','8') THEN AMOUNT ELSE 0 END) AS ITEM4,SUM(CASE WHEN MTYPE = '2' AND SUB_TYPE = '3' THEN AMOUNT ELSE 0 END) AS ITEM5,SUM(CASE WHEN MTYPE = '2' AND SUB_TYPE = '9' THEN AMOUNT ELSE 0 END) AS ITEM6,SUM(CASE WHEN MTYPE = '2' AND SUB_TYPE IN('10') THEN AMOUNT ELSE 0 END) AS ITEM7", "acc_bank_data ", " WHERE (DATE_SERV >= '" & sDate1 & "' AND DATE_SERV <= '" & sDate2 & "' ) AND MTYPE IN('1','2')  AND STATUS_AF <> '8' AND BANK_ID = '" & cboItem.SelectedValue & "' GROUP BY BANK_ID")
        ' When the period has entries, this builds the period-total row from the query.
        If objDsD4.Tables(0).Rows.Count > 0 Then
            For i = 0 To objDsD4.Tables(0).Rows.Count - 1
                Dim itm As ListViewItem
                itm = New ListViewItem
                With itm
                    .UseItemStyleForSubItems = False
                    .Text = ""
                    .SubItems.Add("")
                    .SubItems.Add("รวมเดือนนี้")
                    .SubItems.Add(CDbl(objDsD4.Tables(0).Rows(i).Item("INCOME")).ToString("#,##0.00"))
                    .SubItems.Add(CDbl(objDsD4.Tables(0).Rows(i).Item("OUTCOME")).ToString("#,##0.00"))
                    ' The balance column of the total row shows the closing balance reached after
                    ' the last transaction, not a sum taken from the query.
                    .SubItems.Add(CDbl(SumTotal).ToString("#,##0.00"))
                    .SubItems.Add(CDbl(objDsD4.Tables(0).Rows(i).Item("ITEM1")).ToString("#,##0.00"))
                    .SubItems.Add(CDbl(objDsD4.Tables(0).Rows(i).Item("ITEM2")).ToString("#,##0.00"))
                    .SubItems.Add(CDbl(objDsD4.Tables(0).Rows(i).Item("ITEM3")).ToString("#,##0.00"))
                    .SubItems.Add(CDbl(objDsD4.Tables(0).Rows(i).Item("ITEM4")).ToString("#,##0.00"))
                    .SubItems.Add(CDbl(objDsD4.Tables(0).Rows(i).Item("ITEM5")).ToString("#,##0.00"))
                    .SubItems.Add(CDbl(objDsD4.Tables(0).Rows(i).Item("ITEM6")).ToString("#,##0.00"))
                    .SubItems.Add(CDbl(objDsD4.Tables(0).Rows(i).Item("ITEM7")).ToString("#,##0.00"))
                    Call ListView1.Items.Add(itm)
                End With
                Dim j As Integer
                For j = 0 To ListView1.Items.Count - 1  'Loop for colour
                    If (itm.Index Mod 2 = 0) Then
                        itm.BackColor = Color.Honeydew
                        itm.SubItems(0).BackColor = Color.Honeydew
                        itm.SubItems(1).BackColor = Color.Honeydew
                        itm.SubItems(2).BackColor = Color.Honeydew
                        itm.SubItems(3).BackColor = Color.Honeydew
                        itm.SubItems(4).BackColor = Color.Honeydew
                        itm.SubItems(5).BackColor = Color.Honeydew
                        itm.SubItems(6).BackColor = Color.Honeydew
                        itm.SubItems(7).BackColor = Color.Honeydew
                        itm.SubItems(8).BackColor = Color.Honeydew
                        itm.SubItems(9).BackColor = Color.Honeydew
                        itm.SubItems(10).BackColor = Color.Honeydew
                        itm.SubItems(11).BackColor = Color.Honeydew
                        itm.SubItems(12).BackColor = Color.Honeydew
                    End If
                Next
                ListView1.Refresh()
            Next
        Else
            ' With no entries in the range, a zero total row is still added so the list always
            ' ends with a period-total row carrying the current balance.
            Dim itm As ListViewItem
            itm = New ListViewItem
            With itm
                .UseItemStyleForSubItems = False
                .Text = ""
                .SubItems.Add("")
                .SubItems.Add("รวมเดือนนี้")
                .SubItems.Add("0.00")
                .SubItems.Add("0.00")
                .SubItems.Add(CDbl(SumTotal).ToString("#,##0.00"))
                .SubItems.Add("0.00")
                .SubItems.Add("0.00")
                .SubItems.Add("0.00")
                .SubItems.Add("0.00")
                .SubItems.Add("0.00")
                .SubItems.Add("0.00")
                .SubItems.Add("0.00")
                Call ListView1.Items.Add(itm)
            End With
            For i = 0 To ListView1.Items.Count - 1  'Loop for colour
                If (itm.Index Mod 2 = 0) Then
                    itm.BackColor = Color.Honeydew
                    itm.SubItems(0).BackColor = Color.Honeydew
                    itm.SubItems(1).BackColor = Color.Honeydew
                    itm.SubItems(2).BackColor = Color.Honeydew
                    itm.SubItems(3).BackColor = Color.Honeydew
                    itm.SubItems(4).BackColor = Color.Honeydew
                    itm.SubItems(5).BackColor = Color.Honeydew
                    itm.SubItems(6).BackColor = Color.Honeydew
                    itm.SubItems(7).BackColor = Color.Honeydew
                    itm.SubItems(8).BackColor = Color.Honeydew
                    itm.SubItems(9).BackColor = Color.Honeydew
                    itm.SubItems(10).BackColor = Color.Honeydew
                    itm.SubItems(11).BackColor = Color.Honeydew
                    itm.SubItems(12).BackColor = Color.Honeydew
                End If
            Next
            ListView1.Refresh()
        End If

        ''รวมตั้งแต่ต้นปี
        Dim cDate1 As String = ""
        ' The year-to-date window starts on 1 October. A start month before October uses the
        ' previous year's 1 October, for example a formatted March 2567 gives 2567 - 544 = 2023
        ' and "20231001". October or later uses the same year, for example November 2567 gives
        ' "20241001".
        If CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2)) < 10 Then
            cDate1 = DateTimePicker1.Value.AddYears(-544).ToString("yyyyMMdd").Substring(0, 4) & "1001"
        Else
            cDate1 = DateTimePicker1.Value.AddYears(-543).ToString("yyyyMMdd").Substring(0, 4) & "1001"
        End If

        ' Sums everything from that 1 October up to the end date with the same category split,
        ' grouped by BANK_ID into at most one row; if nothing matches, no year-to-date row is
        ' added.
        objDsD5 = Lc_Business.SELECT_TABLE("DATE_SERV,PAPER,REMARK,SUM(CASE WHEN MTYPE = '1' THEN AMOUNT ELSE 0 END) AS INCOME,SUM(CASE WHEN MTYPE = '2' THEN AMOUNT ELSE 0 END) AS OUTCOME,SUM(CASE WHEN MTYPE = '2' AND SUB_TYPE IN('1','0') THEN AMOUNT ELSE 0 END) AS ITEM1,SUM(CASE WHEN MTYPE = '2' AND SUB_TYPE IN('2') THEN AMOUNT ELSE 0 END) AS ITEM2,SUM(CASE WHEN MTYPE = '2' AND SUB_TYPE IN('5','4') THEN AMOUNT ELSE 0 END) AS ITEM3,SUM(CASE WHEN MTYPE = '2' AND SUB_TYPE IN('6','7','8') THEN AMOUNT ELSE 0 END) AS ITEM4,SUM(CASE WHEN MTYPE = '2' AND SUB_TYPE = '3' THEN AMOUNT ELSE 0 END) AS ITEM5,SUM(CASE WHEN MTYPE = '2' AND SUB_TYPE = '9' THEN AMOUNT ELSE 0 END) AS ITEM6,SUM(CASE WHEN MTYPE = '2' AND SUB_TYPE IN('10') THEN AMOUNT ELSE 0 END) AS ITEM7", "acc_bank_data ", " WHERE (DATE_SERV >= '" & cDate1 & "' AND DATE_SERV <= '" & sDate2 & "' ) AND MTYPE IN('1','2')  AND STATUS_AF <> '8' AND BANK_ID = '" & cboItem.SelectedValue & "' GROUP BY BANK_ID")
        If objDsD5.Tables(0).Rows.Count > 0 Then
            For i = 0 To objDsD5.Tables(0).Rows.Count - 1
                Dim itm As ListViewItem
                itm = New ListViewItem
                With itm
                    .UseItemStyleForSubItems = False
                    .Text = ""
                    .SubItems.Add("")
                    .SubItems.Add("รวมตั้งแต่ต้นปี")
                    .SubItems.Add(CDbl(objDsD5.Tables(0).Rows(i).Item("INCOME")).ToString("#,##0.00"))
                    .SubItems.Add(CDbl(objDsD5.Tables(0).Rows(i).Item("OUTCOME")).ToString("#,##0.00"))
                    ' Shows the same closing balance as the period-total row.
                    .SubItems.Add(CDbl(SumTotal).ToString("#,##0.00"))
                    .SubItems.Add(CDbl(objDsD5.Tables(0).Rows(i).Item("ITEM1")).ToString("#,##0.00"))
                    .SubItems.Add(CDbl(objDsD5.Tables(0).Rows(i).Item("ITEM2")).ToString("#,##0.00"))
                    .SubItems.Add(CDbl(objDsD5.Tables(0).Rows(i).Item("ITEM3")).ToString("#,##0.00"))
                    .SubItems.Add(CDbl(objDsD5.Tables(0).Rows(i).Item("ITEM4")).ToString("#,##0.00"))
                    .SubItems.Add(CDbl(objDsD5.Tables(0).Rows(i).Item("ITEM5")).ToString("#,##0.00"))
                    .SubItems.Add(CDbl(objDsD5.Tables(0).Rows(i).Item("ITEM6")).ToString("#,##0.00"))
                    .SubItems.Add(CDbl(objDsD5.Tables(0).Rows(i).Item("ITEM7")).ToString("#,##0.00"))
                    Call ListView1.Items.Add(itm)
                End With
                Dim j As Integer
                For j = 0 To ListView1.Items.Count - 1  'Loop for colour
                    If (itm.Index Mod 2 = 0) Then
                        itm.BackColor = Color.Honeydew
                        itm.SubItems(0).BackColor = Color.Honeydew
                        itm.SubItems(1).BackColor = Color.Honeydew
                        itm.SubItems(2).BackColor = Color.Honeydew
                        itm.SubItems(3).BackColor = Color.Honeydew
                        itm.SubItems(4).BackColor = Color.Honeydew
                        itm.SubItems(5).BackColor = Color.Honeydew
                        itm.SubItems(6).BackColor = Color.Honeydew
                        itm.SubItems(7).BackColor = Color.Honeydew
                        itm.SubItems(8).BackColor = Color.Honeydew
                        itm.SubItems(9).BackColor = Color.Honeydew
                        itm.SubItems(10).BackColor = Color.Honeydew
                        itm.SubItems(11).BackColor = Color.Honeydew
                        itm.SubItems(12).BackColor = Color.Honeydew
                    End If
                Next
                ListView1.Refresh()
            Next
        End If

    End Sub
    ''' <summary>
    ''' Copies ListView1 into a one-table report source. Every data row repeats the report heading,
    ''' the ten money totals from the last list row and the balance from the second-to-last row. It
    ''' expects the list to end with the period-total and year-to-date rows produced by
    ''' cmdProcess_Click.
    ''' </summary>
    Private Sub PrintData()
        ' All 27 columns are strings, including the money values, which are copied as the
        ' formatted text shown in the list.
        Dim dt As New DataTable
        Dim dc1, dc2, dc4, dc5, dc6, dc7, dc8, dc9, dc10, dc11, dc12 As DataColumn
        Dim dc13, dc14, dc15, dc16, dc18, dc19, dc20, dc22, dc23 As DataColumn
        Dim dc24, dc25, dc26, dc27, dc28, dc29, dc30 As DataColumn
        dt.Clear()

        ' Column names do not follow the variable numbers; for example dc4 is FIELD3 and dc22 is
        ' FIELD21. FIELD16, FIELD17 and FIELD28 are never created, so only the names used below
        ' exist.
        dc1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        dc2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dc4 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dc5 = New DataColumn("FIELD4", Type.GetType("System.String"))
        dc6 = New DataColumn("FIELD5", Type.GetType("System.String"))
        dc7 = New DataColumn("FIELD6", Type.GetType("System.String"))
        dc8 = New DataColumn("FIELD7", Type.GetType("System.String"))
        dc9 = New DataColumn("FIELD8", Type.GetType("System.String"))
        dc10 = New DataColumn("FIELD9", Type.GetType("System.String"))
        dc11 = New DataColumn("FIELD10", Type.GetType("System.String"))
        dc12 = New DataColumn("FIELD11", Type.GetType("System.String"))
        dc13 = New DataColumn("FIELD12", Type.GetType("System.String"))
        dc14 = New DataColumn("FIELD13", Type.GetType("System.String"))
        dc15 = New DataColumn("FIELD14", Type.GetType("System.String"))
        dc16 = New DataColumn("FIELD15", Type.GetType("System.String"))
        dc18 = New DataColumn("FIELD18", Type.GetType("System.String"))
        dc19 = New DataColumn("FIELD19", Type.GetType("System.String"))
        dc20 = New DataColumn("FIELD20", Type.GetType("System.String"))
        dc22 = New DataColumn("FIELD21", Type.GetType("System.String"))
        dc23 = New DataColumn("FIELD22", Type.GetType("System.String"))
        dc24 = New DataColumn("FIELD23", Type.GetType("System.String"))
        dc25 = New DataColumn("FIELD24", Type.GetType("System.String"))
        dc26 = New DataColumn("FIELD25", Type.GetType("System.String"))
        dc27 = New DataColumn("FIELD26", Type.GetType("System.String"))
        dc28 = New DataColumn("FIELD27", Type.GetType("System.String"))
        dc29 = New DataColumn("FIELD29", Type.GetType("System.String"))
        dc30 = New DataColumn("FIELD30", Type.GetType("System.String"))

        dt.Columns.Add(dc1)
        dt.Columns.Add(dc2)
        dt.Columns.Add(dc4)
        dt.Columns.Add(dc5)
        dt.Columns.Add(dc6)
        dt.Columns.Add(dc7)
        dt.Columns.Add(dc8)
        dt.Columns.Add(dc9)
        dt.Columns.Add(dc10)
        dt.Columns.Add(dc11)
        dt.Columns.Add(dc12)
        dt.Columns.Add(dc13)
        dt.Columns.Add(dc14)
        dt.Columns.Add(dc15)
        dt.Columns.Add(dc16)
        dt.Columns.Add(dc18)
        dt.Columns.Add(dc19)
        dt.Columns.Add(dc20)
        dt.Columns.Add(dc22)
        dt.Columns.Add(dc23)
        dt.Columns.Add(dc24)
        dt.Columns.Add(dc25)
        dt.Columns.Add(dc26)
        dt.Columns.Add(dc27)
        dt.Columns.Add(dc28)
        dt.Columns.Add(dc29)
        dt.Columns.Add(dc30)

        ' Empties dsRpt so that Tables(0) is always this newly built table.
        dsRpt.Tables.Clear()
        Dim objDr As DataRow
        objDr = dt.NewRow()
        Dim TT4 As Double = 0
        Dim TT5 As Double = 0
        Dim TT6 As Double = 0
        Dim TT7 As Double = 0
        Dim TT8 As Double = 0
        Dim TT9 As Double = 0
        Dim TT10 As Double = 0
        Dim TT11 As Double = 0
        Dim TT12 As Double = 0
        Dim TT13 As Double = 0
        Dim TT30 As Double = 0
        Dim TT3 As Double = 0

        ' Runs once, on the last list row; the formatted texts such as "1,234.00" are converted
        ' implicitly to Double and become the report's bottom-line totals.
        For i = ListView1.Items.Count - 1 To ListView1.Items.Count - 1
            TT4 = ListView1.Items.Item(i).SubItems(3).Text
            TT5 = ListView1.Items.Item(i).SubItems(4).Text
            TT6 = ListView1.Items.Item(i).SubItems(5).Text
            TT7 = ListView1.Items.Item(i).SubItems(6).Text
            TT8 = ListView1.Items.Item(i).SubItems(7).Text
            TT9 = ListView1.Items.Item(i).SubItems(8).Text
            TT10 = ListView1.Items.Item(i).SubItems(9).Text
            TT11 = ListView1.Items.Item(i).SubItems(10).Text
            TT12 = ListView1.Items.Item(i).SubItems(11).Text
            TT13 = ListView1.Items.Item(i).SubItems(12).Text
        Next
        ' Runs once, on the second-to-last row, and takes only its balance column.
        For i = ListView1.Items.Count - 2 To ListView1.Items.Count - 2
            TT30 = ListView1.Items.Item(i).SubItems(5).Text
        Next
        ' Copies every row except the last two, so the report body holds the opening and
        ' transaction rows, and the two total rows appear only through the FIELD18 to FIELD29
        ' values.
        For i = 0 To ListView1.Items.Count - 3
            objDr = dt.NewRow()
            ' Heading text made of three lines: a fixed title, the unit name returned for vHcode
            ' with its abbreviated prefix replaced by the full wording, and the selected account's
            ' display text.
            objDr("FIELD1") = "ทะเบียนคุมเงินนอกงบประมาณ แบบ 404" & vbCrLf & Lc_Business.SELECT_NAME_HCODE(vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & cboItem.Text
            objDr("FIELD2") = ListView1.Items.Item(i).SubItems(0).Text
            objDr("FIELD3") = ListView1.Items.Item(i).SubItems(1).Text
            objDr("FIELD30") = ListView1.Items.Item(i).SubItems(2).Text
            objDr("FIELD4") = ListView1.Items.Item(i).SubItems(3).Text
            objDr("FIELD5") = ListView1.Items.Item(i).SubItems(4).Text
            objDr("FIELD6") = ListView1.Items.Item(i).SubItems(5).Text
            objDr("FIELD7") = ListView1.Items.Item(i).SubItems(6).Text
            objDr("FIELD8") = ListView1.Items.Item(i).SubItems(7).Text
            objDr("FIELD9") = ListView1.Items.Item(i).SubItems(8).Text
            objDr("FIELD10") = ListView1.Items.Item(i).SubItems(9).Text
            objDr("FIELD11") = ListView1.Items.Item(i).SubItems(10).Text
            objDr("FIELD12") = ListView1.Items.Item(i).SubItems(11).Text
            objDr("FIELD13") = ListView1.Items.Item(i).SubItems(12).Text

            ' The same totals are written into every row, because this table is the report's only
            ' data source.
            objDr("FIELD18") = TT4
            objDr("FIELD19") = TT5
            objDr("FIELD20") = TT6
            objDr("FIELD21") = TT7
            objDr("FIELD22") = TT8
            objDr("FIELD23") = TT9
            objDr("FIELD24") = TT10
            objDr("FIELD25") = TT11
            objDr("FIELD26") = TT12
            objDr("FIELD27") = TT13
            objDr("FIELD29") = TT30
            dt.Rows.Add(objDr)
        Next
        ' The table is added only after all rows are filled, so the caller reads a complete
        ' Tables(0).
        dsRpt.Tables.Add(dt)
    End Sub

    ''' <summary>
    ''' Prints the list as it stands after processing, not fresh database data, so the order of
    ''' calls has to be process first, then print.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        Call PrintData()
        Dim frm As New frmReportView
        Dim reportPath As String
        Dim param = New ReportParameter("RateId")

        ' The report definition is loaded from a Reports folder next to the executable.
        reportPath = Application.StartupPath & "\Reports\rptBankReport.rdlc"

        frm.ReportViewer1.LocalReport.ReportPath = reportPath
        frm.ReportViewer1.LocalReport.DataSources.Clear()


        ' The data source name must match the dataset name declared in the RDLC file, or the
        ' report cannot bind the table.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)

        ' Clearing DataSources first ensures that only this one source is attached to the viewer.
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the viewer is fully prepared but the dialog is not
        ' shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If
        frm.ShowDialog()

    End Sub
End Class
