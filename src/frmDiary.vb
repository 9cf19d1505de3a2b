' Shows a day's cash, document and bank position for the date in DateTimePicker1, and prints it as
' a local report. Every date change runs ShowData. ShowData queries the cash, borrow and bank
' tables and the day's income and expense rows, then hands the results to DisplayData,
' DisplayData2 and DisplayData3 to fill the three ListViews. The datasets ds4, ds5 and ds6 and the
' bank sum sumType1 stay in fields for later use. The editable count and amount boxes reformat
' themselves and recompute the grand total in TextBox11. Printing first saves the boxes through
' AddData, then builds a one-row table from the stored datasets and boxes, so ShowData must
' already have run for the shown date.
Imports Microsoft.Reporting.WinForms
Public Class frmDiary

    ''' <summary>
    ''' ds holds the day's cash row and ds2 the fallback row before it. ds4, ds5 and ds6 keep the
    ''' bank balances, income and expense from the last ShowData, and cmdPrintReport2_Click reads
    ''' them again without requerying.
    ''' </summary>
    Dim ds As DataSet, ds2 As DataSet, ds3 As DataSet, ds4 As DataSet, ds5 As DataSet, ds6 As DataSet
    ''' <summary>
    ''' Receives the single report table built on each print; its tables are cleared before the new
    ''' table is added, so index 0 is always the current print's table.
    ''' </summary>
    Private dsRpt As New System.Data.DataSet
    Private dsRpt2 As New System.Data.DataSet
    ''' <summary>
    ''' One data source object is reused for every print; its Name and Value are overwritten before
    ''' each binding.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource
    ''' <summary>
    ''' Recomputed by the amount handlers as cash plus the five document amounts, without the bank
    ''' sum that TextBox11 includes.
    ''' </summary>
    Dim tmpAmountTotal As Double = 0.0
    ''' <summary>
    ''' Sum of the raw TOTAL of every bank row, added up by DisplayData. ShowData resets it to zero
    ''' first, and every recomputation of TextBox11 adds it to the box amounts.
    ''' </summary>
    Dim sumType1 As Double = 0.0

    ''' <summary>
    ''' Sets up the columns of the three ListViews, moves the date picker to the database's current
    ''' date and loads that day.
    ''' </summary>
    Private Sub frmDiary_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        With ListView1
            .Columns.Add("ธนาคาร", 220, HorizontalAlignment.Center)
            .Columns.Add("จำนวนเงิน", 100, HorizontalAlignment.Right)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            .Columns.Add("ประเภท", 150, HorizontalAlignment.Center)
            .Columns.Add("รายการ", 150, HorizontalAlignment.Left)
            .Columns.Add("จำนวนเงิน", 100, HorizontalAlignment.Right)
        End With

        ListView2.View = View.Details
        ListView2.GridLines = True

        With ListView3
            .Columns.Add("ประเภท", 150, HorizontalAlignment.Center)
            .Columns.Add("รายการ", 150, HorizontalAlignment.Left)
            .Columns.Add("จำนวนเงิน", 100, HorizontalAlignment.Right)
        End With

        ListView3.View = View.Details
        ListView3.GridLines = True

        ' MySQL_Sysdate is read as a 14-digit timestamp: the two substrings rejoin characters 0 to
        ' 13, and ParseExact reads them as yyyyMMddHHmmss, so a shorter value throws here. The
        ' date is turned into dd/MM/yyyy text and converted back to a Date on assignment, which
        ' drops the time of day. If the new value differs from the picker's, ValueChanged fires
        ' and runs ShowData as well.
        DateTimePicker1.Value = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")

        ShowData()
    End Sub

    ''' <summary>
    ''' Steps back one day. Setting Value raises ValueChanged, which itself calls ShowData before
    ''' the explicit call below.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        DateTimePicker1.Value = DateTimePicker1.Value.AddDays(-1)
        ShowData()
    End Sub

    ''' <summary>
    ''' Steps forward one day, with the same ValueChanged behaviour as the previous-day button.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        DateTimePicker1.Value = DateTimePicker1.Value.AddDays(1)
        ShowData()
    End Sub

    ''' <summary>
    ''' Reloads every figure for the picker's date. The cash and borrow boxes are filled before the
    ''' bank list because DisplayData adds them into TextBox11. sumType1 is zeroed first so bank
    ''' totals from an earlier date are not carried over.
    ''' </summary>
    Private Sub ShowData()
        Dim dsBorrow As DataSet
        tmpAmountTotal = 0.0
        sumType1 = 0.0

        ' Every query builds the date as a number in yyyyMMdd form: the four year digits of the
        ' picker's formatted value are taken as Buddhist Era and reduced by 543, then the month
        ' and day digits are appended. For example, 20 March shown in year 2567 gives 2024
        ' followed by 0320, which is 20240320. Here the newest row by ROWID for that day supplies
        ' the cash balance, and rows with status '8' are left out, as in every query below.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("TOTAL", "acc_cash", "WHERE STATUS_AF <> '8' AND (DATE_SERV = " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ORDER BY ROWID DESC LIMIT 1 ")
        If ds.Tables(0).Rows.Count > 0 Then
            txtAmount.Text = CDbl(ds.Tables(0).Rows(0)("TOTAL")).ToString("#,##0.00")
        Else
            ' With no cash row on the day, the balance carries forward from the newest row dated
            ' earlier; with no row at all it becomes 0.00.
            ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("TOTAL", "acc_cash", "WHERE STATUS_AF <> '8' AND (DATE_SERV < " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ORDER BY ROWID DESC LIMIT 1 ")
            If ds2.Tables(0).Rows.Count > 0 Then
                txtAmount.Text = CDbl(ds2.Tables(0).Rows(0)("TOTAL")).ToString("#,##0.00")
            Else
                txtAmount.Text = "0.00"
            End If
        End If
        ' Borrow records up to and including the day, one row per TYPE with its record count and
        ' amount sum. Because the filter is cumulative, these are running figures rather than the
        ' day's movements.
        dsBorrow = ClsBusiness.Lc_Business.SELECT_TABLE("TYPE,SUM(AMOUNT) AS AMOUNT,BANK,COUNT(*) AS C_COUNT", "acc_borrow", "WHERE STATUS_AF <> '8' AND (DATE_SERV <= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " )  GROUP BY TYPE ")
        If dsBorrow.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dsBorrow.Tables(0).Rows.Count - 1
                ' TYPE codes 0 to 4 each fill one count box and one amount box; rows with any
                ' other code are passed over.
                Select Case dsBorrow.Tables(0).Rows(i)("TYPE")
                    Case "0"
                        txtCHEQ.Text = dsBorrow.Tables(0).Rows(i)("C_COUNT")
                        txtCHEQ2.Text = CDbl(dsBorrow.Tables(0).Rows(i)("AMOUNT")).ToString("#,##0.00")
                    Case "1"
                        txtMoney1.Text = dsBorrow.Tables(0).Rows(i)("C_COUNT")
                        txtMoney2.Text = CDbl(dsBorrow.Tables(0).Rows(i)("AMOUNT")).ToString("#,##0.00")
                    Case "2"
                        txtPaper1.Text = dsBorrow.Tables(0).Rows(i)("C_COUNT")
                        txtPaper1_2.Text = CDbl(dsBorrow.Tables(0).Rows(i)("AMOUNT")).ToString("#,##0.00")
                    Case "3"
                        txtPaper2.Text = dsBorrow.Tables(0).Rows(i)("C_COUNT")
                        txtPaper2_2.Text = CDbl(dsBorrow.Tables(0).Rows(i)("AMOUNT")).ToString("#,##0.00")
                    Case "4"
                        txtPaper3.Text = dsBorrow.Tables(0).Rows(i)("C_COUNT")
                        txtPaper3_2.Text = CDbl(dsBorrow.Tables(0).Rows(i)("AMOUNT")).ToString("#,##0.00")
                End Select
            Next
        Else
            ' With no borrow rows the counts are blank and the amounts 0.00, so the amount boxes
            ' still convert to numbers in the total sums.
            txtCHEQ.Text = ""
            txtCHEQ2.Text = "0.00"
            txtMoney1.Text = ""
            txtMoney2.Text = "0.00"
            txtPaper1.Text = ""
            txtPaper1_2.Text = "0.00"
            txtPaper2.Text = ""
            txtPaper2_2.Text = "0.00"
            txtPaper3.Text = ""
            txtPaper3_2.Text = "0.00"
        End If

        'คำนวณข้อมูลรวมเงิน
        tmpAmountTotal = txtAmount.Text

        'ยอดเงินฝากธนาคาร
        ds4 = ClsBusiness.Lc_Business.SELECT_TABLE("BANK_ID,BANK,FORMAT((SUM(CASE WHEN MTYPE = '1' OR MTYPE = '0' THEN A.AMOUNT ELSE 0 END) - SUM(CASE WHEN MTYPE = '2' THEN A.AMOUNT ELSE 0 END)),2) AS TOTAL", "acc_bank_data A JOIN acc_bank B ON(A.BANK_ID" & vbTab & "= B.ROWID)", "WHERE A.STATUS_AF <> '8' AND  (DATE_SERV <= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) GROUP BY BANK_ID ")
        ' ds4 gives one row per bank: amounts with MTYPE 0 or 1 are added and MTYPE 2 amounts are
        ' subtracted. The result is formatted by MySQL FORMAT into text with two decimals and
        ' thousands commas, such as "12,345.60". Every movement up to the day is included, so this
        ' is a running balance.
        If ds4.Tables(0).Rows.Count > 0 Then
            DisplayData(ds4)
        Else
            ' An empty result only clears the list, because TextBox11 is computed inside
            ' DisplayData.
            ListView1.Items.Clear()
        End If

        'แสดงข้อมูลเงิน
        ds5 = ClsBusiness.Lc_Business.SELECT_SQL("SELECT 'เงินสด' AS TYPEIN,ITEM,MONEY_IN AS AMOUNT FROM acc_cash WHERE STATUS_AF <> '8' AND  (DATE_SERV = " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) AND CASH_TYPE = '01' UNION SELECT C.BANK AS TYPEIN,B.INCOME_DESC,A.AMOUNT AS AMOUNT FROM acc_bank_data A JOIN acc_income_item B ON(A.SUB_TYPE = B.INCOME_CODE) JOIN acc_bank C ON(A.BANK_ID = C.ROWID) WHERE A.STATUS_AF <> '8' AND  (DATE_SERV = " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) AND MTYPE = '1' ")
        ' ds5 combines cash receipts (CASH_TYPE 01, MONEY_IN) with bank rows of MTYPE 1 named by
        ' their income item and bank. Both halves return TYPEIN, ITEM and AMOUNT so the UNION
        ' lines up, and UNION drops rows identical in all three columns.
        If ds5.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds5)
        Else
            ListView2.Items.Clear()
        End If
        'จ่าย
        ds6 = ClsBusiness.Lc_Business.SELECT_SQL(" SELECT 'เงินสด' AS TYPEIN,ITEM,MONEY_OUT AS AMOUNT FROM acc_cash WHERE STATUS_AF <> '8' AND  (DATE_SERV = " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) AND CASH_TYPE = '02'" & _
                                         "UNION SELECT 'เงินสด' AS TYPEIN,ITEM,MONEY_BANK AS AMOUNT FROM acc_cash WHERE STATUS_AF <> '8' AND  (DATE_SERV = " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) AND CASH_TYPE = '03' " & _
                                         "UNION SELECT C.BANK AS TYPEIN,REMARK,A.AMOUNT AS AMOUNT FROM acc_bank_data A JOIN acc_bank C ON(A.BANK_ID = C.ROWID) WHERE A.STATUS_AF <> '8' AND  (DATE_SERV = " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) AND MTYPE = '2' ")
        ' ds6 combines cash rows of CASH_TYPE 02 (MONEY_OUT), cash rows of CASH_TYPE 03
        ' (MONEY_BANK) and bank rows of MTYPE 2 described by REMARK, all in the same three
        ' columns, for the selected day only.
        If ds6.Tables(0).Rows.Count > 0 Then
            DisplayData3(ds6)
        Else
            ListView3.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Fills ListView1 with one line per bank showing its balance less that bank's borrowed amount.
    ''' Each raw TOTAL is added into sumType1, and at the end the grand total is written into
    ''' TextBox11.
    ''' </summary>
    Private Sub DisplayData(ds As DataSet)
        Dim vItem As String()
        Dim drv As DataRow
        Dim lvitem As ListViewItem

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For nrowTmp As Integer = 0 To ds.Tables(0).Rows.Count - 1
                drv = ds.Tables(0).Rows(nrowTmp)
                lvitem = ListView1.Items.Add(drv("BANK"))
                If Not IsDBNull(drv("TOTAL")) Then
                    ' One extra query per bank: the acc_borrow rows whose BANK equals this bank's
                    ' BANK_ID, summed up to the same day as the balance.
                    Dim dsB = ClsBusiness.Lc_Business.SELECT_TABLE("BANK,SUM(AMOUNT) AS AMOUNT", "acc_borrow", "WHERE STATUS_AF <> '8' AND BANK = '" & drv("BANK_ID") & "' AND (DATE_SERV <= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) GROUP BY BANK ")
                    If dsB.Tables(0).Rows.Count > 0 Then
                        Dim vBorrow As Double = CDbl(dsB.Tables(0).Rows(0)("AMOUNT"))
                        ' Net shown = TOTAL minus borrowed. For example, "12,345.60" with 2,000
                        ' borrowed shows 10,345.60. CDbl has to parse the comma-grouped text that
                        ' FORMAT returned.
                        lvitem.SubItems.Add((CDbl(drv("TOTAL")) - vBorrow).ToString("#,##0.00"))
                    Else
                        ' No borrow rows for this bank: the balance is shown unchanged.
                        lvitem.SubItems.Add(CDbl(drv("TOTAL")).ToString("#,##0.00"))
                    End If
                Else
                    lvitem.SubItems.Add("0.00")
                End If

                ' Even indexes (first, third, fifth row) get a tinted background, giving striped
                ' rows.
                If lvitem.Index Mod 2 = 0 Then
                    lvitem.BackColor = Color.MintCream
                End If
                ' The sum takes TOTAL before the borrow deduction, so it can differ from the sum
                ' of the figures listed above.
                sumType1 += CDbl(drv("TOTAL"))
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            ' On any error the message is shown and the method returns before TextBox11 is
            ' updated.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ' Double + String converts each text to a number, so this adds rather than joins. With
        ' sumType1 = 10,000, cash 1,500.50 and cheques 200.00, the box shows 11,700.50. Every box
        ' named here must hold numeric text or the conversion throws into the Catch-free tail of
        ' this method.
        TextBox11.Text = (sumType1 + txtAmount.Text + txtCHEQ2.Text + txtMoney2.Text + txtPaper1_2.Text + txtPaper2_2.Text + txtPaper3_2.Text).ToString("#,##0.00")
    End Sub

    ''' <summary>
    ''' Lists the day's income in ListView2 as type, item and formatted amount. A null amount shows
    ''' as blank, and rows get the same striping as the bank list.
    ''' </summary>
    Private Sub DisplayData2(ds As DataSet)
        Dim vItem As String()
        Dim drv As DataRow
        Dim lvitem As ListViewItem

        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For nrowTmp As Integer = 0 To ds.Tables(0).Rows.Count - 1
                drv = ds.Tables(0).Rows(nrowTmp)
                lvitem = ListView2.Items.Add(drv("TYPEIN"))
                lvitem.SubItems.Add(drv("ITEM"))

                If Not IsDBNull(drv("AMOUNT")) Then
                    lvitem.SubItems.Add(CDbl(drv("AMOUNT")).ToString("#,##0.00"))
                Else
                    lvitem.SubItems.Add("")
                End If

                If lvitem.Index Mod 2 = 0 Then
                    lvitem.BackColor = Color.MintCream
                End If
            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Lists the day's expenses in ListView3 in the same three-column form, with blank amounts for
    ''' nulls and the same striping.
    ''' </summary>
    Private Sub DisplayData3(ds As DataSet)
        Dim vItem As String()
        Dim drv As DataRow
        Dim lvitem As ListViewItem

        Try
            ListView3.Items.Clear()
            ListView3.BeginUpdate()
            For nrowTmp As Integer = 0 To ds.Tables(0).Rows.Count - 1
                drv = ds.Tables(0).Rows(nrowTmp)
                lvitem = ListView3.Items.Add(drv("TYPEIN"))
                lvitem.SubItems.Add(drv("ITEM"))

                If Not IsDBNull(drv("AMOUNT")) Then
                    lvitem.SubItems.Add(CDbl(drv("AMOUNT")).ToString("#,##0.00"))
                Else
                    lvitem.SubItems.Add("")
                End If

                If lvitem.Index Mod 2 = 0 Then
                    lvitem.BackColor = Color.MintCream
                End If
            Next
            ListView3.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' On Enter, the cheque count is rewritten as a whole number and focus moves to txtCHEQ2. The
    ''' Enter chain goes through each count and amount pair in turn and ends at txtPaper3_2.
    ''' </summary>
    Private Sub txtCHEQ_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCHEQ.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' Format "0" rounds, so 2.6 becomes 3. Empty or non-numeric text throws, shows
                    ' the message and selects the text for retyping instead of moving focus.
                    txtCHEQ.Text = CDbl(txtCHEQ.Text).ToString("0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCHEQ.SelectAll()
                    Exit Sub
                End Try
                txtCHEQ2.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Applies the same whole-number rewrite when focus leaves by mouse or Tab. A blank box, which
    ''' is how ShowData leaves the counts when there are no borrow rows, also brings up the message.
    ''' </summary>
    Private Sub txtCHEQ_Leave(sender As Object, e As EventArgs) Handles txtCHEQ.Leave
        Try
            txtCHEQ.Text = CDbl(txtCHEQ.Text).ToString("0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtCHEQ.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' On Enter, the cheque amount is reformatted with two decimals, tmpAmountTotal and TextBox11
    ''' are recomputed, and focus moves to txtMoney1.
    ''' </summary>
    Private Sub txtCHEQ2_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCHEQ2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' "#,##0.00" keeps the text both readable and convertible by the later sums;
                    ' for example, 1500.5 becomes 1,500.50.
                    txtCHEQ2.Text = CDbl(txtCHEQ2.Text).ToString("#,##0.00")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCHEQ2.SelectAll()
                    Exit Sub
                End Try
                'เงินสด+เช็ค +ฌาณัติ+ใบสัญญา+ใบเบิกเงิน
                tmpAmountTotal = CDbl(txtAmount.Text) + txtCHEQ2.Text + txtMoney2.Text + txtPaper1_2.Text + txtPaper2_2.Text + txtPaper3_2.Text
                ' Recomputes TextBox11 from the stored bank sum plus the current cash and amount
                ' boxes. The outer Catch is empty, so a failure in this step is dropped without a
                ' message.
                TextBox11.Text = (sumType1 + txtAmount.Text + txtCHEQ2.Text + txtMoney2.Text + txtPaper1_2.Text + txtPaper2_2.Text + txtPaper3_2.Text).ToString("#,##0.00")
                txtMoney1.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same reformat and recomputation when focus leaves the cheque amount; a conversion failure
    ''' here shows the message and selects the text.
    ''' </summary>
    Private Sub txtCHEQ2_Leave(sender As Object, e As EventArgs) Handles txtCHEQ2.Leave
        Try
            txtCHEQ2.Text = CDbl(txtCHEQ2.Text).ToString("#,##0.00")
            ' The leading CDbl makes the first operand a Double, so each following String is
            ' converted and added. Starting the chain with two Strings would join them as text
            ' instead.
            tmpAmountTotal = CDbl(txtAmount.Text) + txtCHEQ2.Text + txtMoney2.Text + txtPaper1_2.Text + txtPaper2_2.Text + txtPaper3_2.Text
            TextBox11.Text = (sumType1 + txtAmount.Text + txtCHEQ2.Text + txtMoney2.Text + txtPaper1_2.Text + txtPaper2_2.Text + txtPaper3_2.Text).ToString("#,##0.00")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtCHEQ2.SelectAll()
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Count box for TYPE 1. Enter rounds it to a whole number and moves to txtMoney2.
    ''' </summary>
    Private Sub txtMoney1_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMoney1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtMoney1.Text = CDbl(txtMoney1.Text).ToString("0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtMoney1.SelectAll()
                    Exit Sub
                End Try
                txtMoney2.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Whole-number rewrite on leaving, with the same message on blank or non-numeric text.
    ''' </summary>
    Private Sub txtMoney1_Leave(sender As Object, e As EventArgs) Handles txtMoney1.Leave
        Try
            txtMoney1.Text = CDbl(txtMoney1.Text).ToString("0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtMoney1.SelectAll()
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Amount box for TYPE 1. Enter reformats it, recomputes both totals and moves to txtPaper1.
    ''' </summary>
    Private Sub txtMoney2_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMoney2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtMoney2.Text = CDbl(txtMoney2.Text).ToString("#,##0.00")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtMoney2.SelectAll()
                    Exit Sub
                End Try
                'เงินสด+เช็ค +ฌาณัติ+ใบสัญญา+ใบเบิกเงิน
                tmpAmountTotal = CDbl(txtAmount.Text) + txtCHEQ2.Text + txtMoney2.Text + txtPaper1_2.Text + txtPaper2_2.Text + txtPaper3_2.Text
                TextBox11.Text = (sumType1 + txtAmount.Text + txtCHEQ2.Text + txtMoney2.Text + txtPaper1_2.Text + txtPaper2_2.Text + txtPaper3_2.Text).ToString("#,##0.00")
                txtPaper1.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Reformats and recomputes both totals on leaving; any failure, including in the sums, shows
    ''' the message.
    ''' </summary>
    Private Sub txtMoney2_Leave(sender As Object, e As EventArgs) Handles txtMoney2.Leave
        Try
            txtMoney2.Text = CDbl(txtMoney2.Text).ToString("#,##0.00")
            'เงินสด+เช็ค +ฌาณัติ+ใบสัญญา+ใบเบิกเงิน
            tmpAmountTotal = CDbl(txtAmount.Text) + txtCHEQ2.Text + txtMoney2.Text + txtPaper1_2.Text + txtPaper2_2.Text + txtPaper3_2.Text
            TextBox11.Text = (sumType1 + txtAmount.Text + txtCHEQ2.Text + txtMoney2.Text + txtPaper1_2.Text + txtPaper2_2.Text + txtPaper3_2.Text).ToString("#,##0.00")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtMoney2.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Count box for TYPE 2. Enter rounds it to a whole number and moves to txtPaper1_2.
    ''' </summary>
    Private Sub txtPaper1_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPaper1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtPaper1.Text = CDbl(txtPaper1.Text).ToString("0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPaper1.SelectAll()
                    Exit Sub
                End Try
                txtPaper1_2.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Whole-number rewrite on leaving for the TYPE 2 count.
    ''' </summary>
    Private Sub txtpaper1_Leave(sender As Object, e As EventArgs) Handles txtPaper1.Leave
        Try
            txtPaper1.Text = CDbl(txtPaper1.Text).ToString("0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPaper1.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Amount box for TYPE 2. Enter reformats it, recomputes both totals and moves to txtPaper2.
    ''' </summary>
    Private Sub txtPaper1_2_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPaper1_2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtPaper1_2.Text = CDbl(txtPaper1_2.Text).ToString("#,##0.00")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPaper1_2.SelectAll()
                    Exit Sub
                End Try
                'เงินสด+เช็ค +ฌาณัติ+ใบสัญญา+ใบเบิกเงิน
                tmpAmountTotal = CDbl(txtAmount.Text) + txtCHEQ2.Text + txtMoney2.Text + txtPaper1_2.Text + txtPaper2_2.Text + txtPaper3_2.Text
                TextBox11.Text = (sumType1 + txtAmount.Text + txtCHEQ2.Text + txtMoney2.Text + txtPaper1_2.Text + txtPaper2_2.Text + txtPaper3_2.Text).ToString("#,##0.00")
                txtPaper2.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Reformats and recomputes both totals on leaving the TYPE 2 amount.
    ''' </summary>
    Private Sub txtpaper1_2_Leave(sender As Object, e As EventArgs) Handles txtPaper1_2.Leave
        Try
            txtPaper1_2.Text = CDbl(txtPaper1_2.Text).ToString("#,##0.00")
            'เงินสด+เช็ค +ฌาณัติ+ใบสัญญา+ใบเบิกเงิน
            tmpAmountTotal = CDbl(txtAmount.Text) + txtCHEQ2.Text + txtMoney2.Text + txtPaper1_2.Text + txtPaper2_2.Text + txtPaper3_2.Text
            TextBox11.Text = (sumType1 + txtAmount.Text + txtCHEQ2.Text + txtMoney2.Text + txtPaper1_2.Text + txtPaper2_2.Text + txtPaper3_2.Text).ToString("#,##0.00")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPaper1_2.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Count box for TYPE 3. Enter rounds it to a whole number and moves to txtPaper2_2.
    ''' </summary>
    Private Sub txtPaper2_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPaper2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtPaper2.Text = CDbl(txtPaper2.Text).ToString("0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPaper2.SelectAll()
                    Exit Sub
                End Try

                txtPaper2_2.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Whole-number rewrite on leaving for the TYPE 3 count.
    ''' </summary>
    Private Sub txtPaper2_Leave(sender As Object, e As EventArgs) Handles txtPaper2.Leave
        Try
            txtPaper2.Text = CDbl(txtPaper2.Text).ToString("0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPaper2.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Amount box for TYPE 3. Enter reformats it, recomputes both totals and moves to txtPaper3.
    ''' </summary>
    Private Sub txtpaper2_2_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPaper2_2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtPaper2_2.Text = CDbl(txtPaper2_2.Text).ToString("#,##0.00")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPaper2_2.SelectAll()
                    Exit Sub
                End Try
                'เงินสด+เช็ค +ฌาณัติ+ใบสัญญา+ใบเบิกเงิน
                tmpAmountTotal = CDbl(txtAmount.Text) + txtCHEQ2.Text + txtMoney2.Text + txtPaper1_2.Text + txtPaper2_2.Text + txtPaper3_2.Text
                TextBox11.Text = (sumType1 + txtAmount.Text + txtCHEQ2.Text + txtMoney2.Text + txtPaper1_2.Text + txtPaper2_2.Text + txtPaper3_2.Text).ToString("#,##0.00")
                txtPaper3.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Reformats and recomputes both totals on leaving the TYPE 3 amount.
    ''' </summary>
    Private Sub txtPaper2_2_Leave(sender As Object, e As EventArgs) Handles txtPaper2_2.Leave
        Try
            txtPaper2_2.Text = CDbl(txtPaper2_2.Text).ToString("#,##0.00")
            'เงินสด+เช็ค +ฌาณัติ+ใบสัญญา+ใบเบิกเงิน
            tmpAmountTotal = CDbl(txtAmount.Text) + txtCHEQ2.Text + txtMoney2.Text + txtPaper1_2.Text + txtPaper2_2.Text + txtPaper3_2.Text
            TextBox11.Text = (sumType1 + txtAmount.Text + txtCHEQ2.Text + txtMoney2.Text + txtPaper1_2.Text + txtPaper2_2.Text + txtPaper3_2.Text).ToString("#,##0.00")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPaper2_2.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Count box for TYPE 4. Enter rounds it to a whole number and moves to txtPaper3_2.
    ''' </summary>
    Private Sub txtPaper3_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPaper3.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtPaper3.Text = CDbl(txtPaper3.Text).ToString("0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPaper3.SelectAll()
                    Exit Sub
                End Try

                txtPaper3_2.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Whole-number rewrite on leaving for the TYPE 4 count.
    ''' </summary>
    Private Sub txtPaper3_Leave(sender As Object, e As EventArgs) Handles txtPaper3.Leave
        Try
            txtPaper3.Text = CDbl(txtPaper3.Text).ToString("0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPaper3.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Last amount in the Enter chain: it reformats and recomputes like the others but moves focus
    ''' nowhere.
    ''' </summary>
    Private Sub txtPaper3_2_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPaper3_2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtPaper3_2.Text = CDbl(txtPaper3_2.Text).ToString("#,##0.00")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPaper3_2.SelectAll()
                    Exit Sub
                End Try
                'เงินสด+เช็ค +ฌาณัติ+ใบสัญญา+ใบเบิกเงิน
                tmpAmountTotal = CDbl(txtAmount.Text) + txtCHEQ2.Text + txtMoney2.Text + txtPaper1_2.Text + txtPaper2_2.Text + txtPaper3_2.Text
                TextBox11.Text = (sumType1 + txtAmount.Text + txtCHEQ2.Text + txtMoney2.Text + txtPaper1_2.Text + txtPaper2_2.Text + txtPaper3_2.Text).ToString("#,##0.00")

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Reformats and recomputes both totals on leaving the TYPE 4 amount.
    ''' </summary>
    Private Sub txtPaper3_2_Leave(sender As Object, e As EventArgs) Handles txtPaper3_2.Leave
        Try
            txtPaper3_2.Text = CDbl(txtPaper3_2.Text).ToString("#,##0.00")
            'เงินสด+เช็ค +ฌาณัติ+ใบสัญญา+ใบเบิกเงิน
            tmpAmountTotal = CDbl(txtAmount.Text) + txtCHEQ2.Text + txtMoney2.Text + txtPaper1_2.Text + txtPaper2_2.Text + txtPaper3_2.Text
            TextBox11.Text = (sumType1 + txtAmount.Text + txtCHEQ2.Text + txtMoney2.Text + txtPaper1_2.Text + txtPaper2_2.Text + txtPaper3_2.Text).ToString("#,##0.00")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPaper3_2.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Lets text sit inside a single-quoted SQL literal by doubling backslashes and quotes; for
    ''' example, a'b\c becomes a''b\\c. AddData uses it for the count boxes.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Stores the count and amount boxes as the acc_dialy row for the picker's date. It inserts the
    ''' row when none exists for that day and updates it otherwise, so repeated prints keep one row
    ''' per date.
    ''' </summary>
    Private Sub AddData()

        Dim dsD As DataSet
        ' AddYears(-543) and then formatting gives the same digits as the Substring minus 543 form
        ' below, as long as the current culture formats years in the Buddhist Era; for example, 20
        ' March 2567 gives 20240320.
        Dim v_dateserv As String = DateTimePicker1.Value.AddYears(-543).ToString("yyyyMMdd")
        dsD = ClsBusiness.Lc_Business.SELECT_TABLE("*", "acc_dialy", "WHERE (DATE_SERV = " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")
        If dsD.Tables(0).Rows.Count = 0 Then
            ' Amounts are written as "0.00" without grouping, so "1,500.50" becomes "1500.50".
            ' Counts are written as their escaped text. Any amount box that fails CDbl throws at
            ' this point.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("acc_dialy (DATE_SERV,CHEQ,CHEQ2,MONEY1,MONEY2,PAPER1,PAPER1_2,PAPER2,PAPER2_2,PAPER3,PAPER3_2)", _
               "'" & v_dateserv & "','" & SqlText(txtCHEQ.Text) & "','" & CDbl(txtCHEQ2.Text).ToString("0.00") & "','" & SqlText(txtMoney1.Text) & "','" & CDbl(txtMoney2.Text).ToString("0.00") & "','" & SqlText(txtPaper1.Text) & "','" & CDbl(txtPaper1_2.Text).ToString("0.00") & "','" & SqlText(txtPaper2.Text) & "','" & CDbl(txtPaper2_2.Text).ToString("0.00") & "','" & SqlText(txtPaper3.Text) & "','" & CDbl(txtPaper3_2.Text).ToString("0.00") & "'")
        Else

            ' The update is keyed on the quoted text form of DATE_SERV, while the existence check
            ' compared a number; both carry the same yyyyMMdd digits.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("acc_dialy", "CHEQ = '" & SqlText(txtCHEQ.Text) & "',CHEQ2 = '" & CDbl(txtCHEQ2.Text).ToString("0.00") & "',MONEY1 = '" & SqlText(txtMoney1.Text) & "',MONEY2 = '" & CDbl(txtMoney2.Text).ToString("0.00") & "',PAPER1 = '" & SqlText(txtPaper1.Text) & "',PAPER1_2 = '" & CDbl(txtPaper1_2.Text).ToString("0.00") & "',PAPER2 = '" & SqlText(txtPaper2.Text) & "',PAPER2_2 = '" & CDbl(txtPaper2_2.Text).ToString("0.00") & "',PAPER3 = '" & SqlText(txtPaper3.Text) & "',PAPER3_2 = '" & CDbl(txtPaper3_2.Text).ToString("0.00") & "'", "DATE_SERV = '" & v_dateserv & "'")
        End If
    End Sub
    ''' <summary>
    ''' Saves the day's boxes, then builds a one-row, 15-column string table from ds4, ds5, ds6 and
    ''' the boxes. The table is bound as DataSet20F to rptDialy.rdlc and shown modally.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        AddData()
        Dim col1, col2, col3, col4, col5, col6, col7, col8, col9, col10, col11, col12, col13, col14, col15 As DataColumn
        Dim drRpt As DataRow
        Dim dtRpt As New DataTable
        dtRpt.Clear()
        ' The column names FIELD1 to FIELD15 are what the report's fields refer to, so renaming
        ' one here breaks its binding.
        col1 = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        col2 = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        col3 = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        col4 = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        col5 = New DataColumn("FIELD5", System.Type.GetType("System.String"))
        col6 = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        col7 = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        col8 = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        col9 = New DataColumn("FIELD9", System.Type.GetType("System.String"))
        col10 = New DataColumn("FIELD10", System.Type.GetType("System.String"))
        col11 = New DataColumn("FIELD11", System.Type.GetType("System.String"))
        col12 = New DataColumn("FIELD12", System.Type.GetType("System.String"))
        col13 = New DataColumn("FIELD13", System.Type.GetType("System.String"))
        col14 = New DataColumn("FIELD14", System.Type.GetType("System.String"))
        col15 = New DataColumn("FIELD15", System.Type.GetType("System.String"))
        dtRpt.Columns.Add(col1)
        dtRpt.Columns.Add(col2)
        dtRpt.Columns.Add(col3)
        dtRpt.Columns.Add(col4)
        dtRpt.Columns.Add(col5)
        dtRpt.Columns.Add(col6)
        dtRpt.Columns.Add(col7)
        dtRpt.Columns.Add(col8)
        dtRpt.Columns.Add(col9)
        dtRpt.Columns.Add(col10)
        dtRpt.Columns.Add(col11)
        dtRpt.Columns.Add(col12)
        dtRpt.Columns.Add(col13)
        dtRpt.Columns.Add(col14)
        dtRpt.Columns.Add(col15)

        Dim dsConfig As DataSet
        Dim vBank, vBankBaht, vBankSatang, vAmountBaht, vAmountSatang, vCheqBaht, vCheqSatang, vIncome, vMoneyBaht, vMoneySatang, vExpense, vPaper1Baht, vPaper1Satang, vPaper2Baht, vPaper2Satang, vPaper3Baht, vPaper3Satang, vTotalBaht, vTotalSatang As String

        Try
            'สมุดฝากธนาคาร
            vBank = ""
            vBankBaht = ""
            vBankSatang = ""
            ' Builds three parallel multi-line texts with one line per bank: "n.name", the whole
            ' baht and the satang, so that the report's columns line up row by row. They use TOTAL
            ' as the query returned it, before the borrow deduction shown in ListView1.
            For i As Integer = 0 To ds4.Tables(0).Rows.Count - 1
                If i = 0 Then
                    vBank = (i + 1).ToString & "." & ds4.Tables(0).Rows(i)("BANK")
                    ' TOTAL is FORMAT text such as "12,345.60". Splitting at "." gives "12,345"
                    ' and "60", and CInt reparses the grouped whole part before it is regrouped.
                    Dim vTotal As String() = ds4.Tables(0).Rows(i)("TOTAL").ToString.Split("."c)
                    For j As Integer = 0 To vTotal.Length - 1
                        If j = 0 Then
                            vBankBaht = CInt(vTotal(0)).ToString("#,##0")
                        Else
                            vBankSatang = vTotal(1)
                        End If
                    Next
                Else
                    vBank = vBank & vbCrLf & (i + 1).ToString & "." & ds4.Tables(0).Rows(i)("BANK")
                    Dim vTotal2 As String() = ds4.Tables(0).Rows(i)("TOTAL").ToString.Split("."c)
                    For j As Integer = 0 To vTotal2.Length - 1
                        If j = 0 Then
                            vBankBaht = vBankBaht & vbCrLf & CInt(vTotal2(0)).ToString("#,##0")
                        Else
                            vBankSatang = vBankSatang & vbCrLf & vTotal2(1)
                        End If
                    Next
                End If
            Next

            'รายรับ
            vIncome = ""
            ' Each income row becomes the line "-item amount baht (type)", and the lines are
            ' joined with CrLf into one report field.
            For i As Integer = 0 To ds5.Tables(0).Rows.Count - 1
                If i = 0 Then
                    vIncome = "-" & ds5.Tables(0).Rows(i)("ITEM") & " " & CDbl(ds5.Tables(0).Rows(i)("AMOUNT")).ToString("#,##0.00") & " บาท (" & ds5.Tables(0).Rows(i)("TYPEIN") & ")"
                Else
                    vIncome = vIncome & vbCrLf & "-" & ds5.Tables(0).Rows(i)("ITEM") & " " & CDbl(ds5.Tables(0).Rows(i)("AMOUNT")).ToString("#,##0.00") & " บาท (" & ds5.Tables(0).Rows(i)("TYPEIN") & ")"
                End If
            Next

            'รายจ่าย
            vExpense = ""
            ' Expense rows use the same line form as income, taken from ds6.
            For i As Integer = 0 To ds6.Tables(0).Rows.Count - 1
                If i = 0 Then
                    vExpense = "-" & ds6.Tables(0).Rows(i)("ITEM") & " " & CDbl(ds6.Tables(0).Rows(i)("AMOUNT")).ToString("#,##0.00") & " บาท (" & ds6.Tables(0).Rows(i)("TYPEIN") & ")"
                Else
                    vExpense = vExpense & vbCrLf & "-" & ds6.Tables(0).Rows(i)("ITEM") & " " & CDbl(ds6.Tables(0).Rows(i)("AMOUNT")).ToString("#,##0.00") & " บาท (" & ds6.Tables(0).Rows(i)("TYPEIN") & ")"
                End If
            Next

            'เงินสดในมือ
            vAmountBaht = ""
            vAmountSatang = ""
            ' Splits the cash box into baht and satang; for example, "1,500.50" gives "1,500" and
            ' "50". A zero amount leaves both parts blank on the report. The same pattern follows
            ' for each document amount.
            If CDbl(txtAmount.Text) > 0 Then
                Dim vAmount As String() = txtAmount.Text.Split("."c)
                For j As Integer = 0 To vAmount.Length - 1
                    If j = 0 Then
                        vAmountBaht = CInt(vAmount(0)).ToString("#,##0")
                    Else
                        vAmountSatang = vAmount(1)
                    End If
                Next
            End If

            'เช็ค
            vCheqBaht = ""
            vCheqSatang = ""
            ' The cheque amount is split the same way, only when it is above zero.
            If CDbl(txtCHEQ2.Text) > 0 Then
                Dim vCheq As String() = txtCHEQ2.Text.Split("."c)
                For j As Integer = 0 To vCheq.Length - 1
                    If j = 0 Then
                        vCheqBaht = CInt(vCheq(0)).ToString("#,##0")
                    Else
                        vCheqSatang = vCheq(1)
                    End If
                Next
            End If

            'ธนาณัติ
            vMoneyBaht = ""
            vMoneySatang = ""
            If CDbl(txtMoney2.Text) > 0 Then
                Dim vMoney As String() = txtMoney2.Text.Split("."c)
                For j As Integer = 0 To vMoney.Length - 1
                    If j = 0 Then
                        vMoneyBaht = CInt(vMoney(0)).ToString("#,##0")
                    Else
                        vMoneySatang = vMoney(1)
                    End If
                Next
            End If

            'ใบสำคัญรองจ่าย
            vPaper1Baht = ""
            vPaper1Satang = ""
            If CDbl(txtPaper1_2.Text) > 0 Then
                Dim vPaper1 As String() = txtPaper1_2.Text.Split("."c)
                For j As Integer = 0 To vPaper1.Length - 1
                    If j = 0 Then
                        vPaper1Baht = CInt(vPaper1(0)).ToString("#,##0")
                    Else
                        vPaper1Satang = vPaper1(1)
                    End If
                Next
            End If

            'สัญญารับรองการยืมเงิน
            vPaper2Baht = ""
            vPaper2Satang = ""
            If CDbl(txtPaper2_2.Text) > 0 Then
                Dim vPaper2 As String() = txtPaper2_2.Text.Split("."c)
                For j As Integer = 0 To vPaper2.Length - 1
                    If j = 0 Then
                        vPaper2Baht = CInt(vPaper2(0)).ToString("#,##0")
                    Else
                        vPaper2Satang = vPaper2(1)
                    End If
                Next
            End If

            'ใบเบิกเงินเพื่อจ่ายในราชการ
            vPaper3Baht = ""
            vPaper3Satang = ""
            If CDbl(txtPaper3_2.Text) > 0 Then
                Dim vPaper3 As String() = txtPaper3_2.Text.Split("."c)
                For j As Integer = 0 To vPaper3.Length - 1
                    If j = 0 Then
                        vPaper3Baht = CInt(vPaper3(0)).ToString("#,##0")
                    Else
                        vPaper3Satang = vPaper3(1)
                    End If
                Next
            End If

            'รวมเงิน
            vTotalBaht = ""
            vTotalSatang = ""
            ' The grand total keeps its grouped whole part as text. If TextBox11 is zero, both
            ' parts stay empty.
            If CDbl(TextBox11.Text) > 0 Then
                Dim vSum As String() = TextBox11.Text.Split("."c)
                For j As Integer = 0 To vSum.Length - 1
                    If j = 0 Then
                        vTotalBaht = vSum(0)
                    Else
                        vTotalSatang = vSum(1)
                    End If
                Next
            End If

            ' Drops the previous print's table so that dsRpt.Tables(0) below is this run's table.
            dsRpt.Tables.Clear()
            drRpt = dtRpt.NewRow()
            ' The agency name comes from SELECT_NAME_HCODE with the abbreviation spelled out,
            ' followed by the date as day, month name, era and year in the current culture.
            drRpt("FIELD1") = "ส่วนราชการ " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "ประจำวันที่  " & DateTimePicker1.Value.ToString("d MMMM gg yyyy")
            ' Label column: the counts from the boxes go into dotted lines, then the number of
            ' bank rows, then the bank list built above. FIELD3 and FIELD4 follow the same line
            ' order, with one blank line matching the bank-count line.
            drRpt("FIELD2") = "เงินสดในมือ" & vbCrLf & "เช็ค........" & txtCHEQ.Text & "........ฉบับ" & vbCrLf & "ธนาณัติ........" & txtMoney1.Text & ".........ฉบับ" & vbCrLf & "ใบสำคัญรองจ่าย........" & txtPaper1.Text & "........ฉบับ" & vbCrLf & "สัญญารับรองการยืมเงืน........" & txtPaper2.Text & "........ฉบับ" & vbCrLf & "ใบเบิกเงินเพื่อจ่ายในราชการ........" & txtPaper3.Text & "........ฉบับ" & vbCrLf & "สมุดฝาก     " & ds4.Tables(0).Rows.Count & "    เล่ม" & vbCrLf & vBank
            drRpt("FIELD3") = vAmountBaht & vbCrLf & vCheqBaht & vbCrLf & vMoneyBaht & vbCrLf & vPaper1Baht & vbCrLf & vPaper2Baht & vbCrLf & vPaper3Baht & vbCrLf & vbCrLf & vBankBaht
            drRpt("FIELD4") = vAmountSatang & vbCrLf & vCheqSatang & vbCrLf & vMoneySatang & vbCrLf & vPaper1Satang & vbCrLf & vPaper2Satang & vbCrLf & vPaper3Satang & vbCrLf & vbCrLf & vBankSatang
            ' CInt turns grouped text such as "11,700" into 11700, which is stored in the string
            ' column without grouping. An empty vTotalBaht fails here, and the empty Catch below
            ' ends the block without adding the row.
            drRpt("FIELD5") = CInt(vTotalBaht)
            drRpt("FIELD6") = vTotalSatang
            ' The amount in words is the text NumberToThaiWord produces from the same grand total.
            drRpt("FIELD7") = "จำนวนเงิน (ตัวอักษร) " & NumberToThaiWord(CDbl(TextBox11.Text))
            drRpt("FIELD8") = "รายรับ " & vbCrLf & vIncome & vbCrLf & vbCrLf & "รายจ่าย " & vbCrLf & vExpense

            'กรรมการ
            dsConfig = ClsBusiness.Lc_Business.SELECT_TABLE("*", "acc_config", " WHERE ROWID  = '1' ")
            ' Configuration row ROWID 1 supplies up to five committee names. Without PERSON1 the
            ' print stops with a message, but AddData has already saved the day's row.
            If IsDBNull(dsConfig.Tables(0).Rows(0)("PERSON1")) Then
                MessageBox.Show("กรุณากำหนดกรรมการฯ ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If dsConfig.Tables(0).Rows(0)("PERSON1") = "" Then
                MessageBox.Show("กรุณากำหนดกรรมการฯ ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If dsConfig.Tables(0).Rows(0)("PERSON1") <> "" Then
                drRpt("FIELD9") = "( " & dsConfig.Tables(0).Rows(0)("PERSON1") & " )"
            Else
                drRpt("FIELD9") = "(                                                )"
            End If
            ' A blank name prints empty parentheses, leaving room for a handwritten name; the same
            ' applies to PERSON3 to PERSON5.
            If dsConfig.Tables(0).Rows(0)("PERSON2") <> "" Then
                drRpt("FIELD10") = "( " & dsConfig.Tables(0).Rows(0)("PERSON2") & " )"
            Else
                drRpt("FIELD10") = "(                                                )"
            End If
            If dsConfig.Tables(0).Rows(0)("PERSON3") <> "" Then
                drRpt("FIELD11") = "( " & dsConfig.Tables(0).Rows(0)("PERSON3") & " )"
            Else
                drRpt("FIELD11") = "(                                                )"
            End If
            If dsConfig.Tables(0).Rows(0)("PERSON4") <> "" Then
                drRpt("FIELD12") = "( " & dsConfig.Tables(0).Rows(0)("PERSON4") & " )"
            Else
                drRpt("FIELD12") = "(                                                )"
            End If
            If dsConfig.Tables(0).Rows(0)("PERSON5") <> "" Then
                drRpt("FIELD13") = "( " & dsConfig.Tables(0).Rows(0)("PERSON5") & " )"
            Else
                drRpt("FIELD13") = "(                                                )"
            End If
            ' Fixed acknowledgement text followed by the same formatted date as FIELD1.
            drRpt("FIELD14") = "              ข้าพเจ้า ผู้ได้รับมอบหมายได้รับเงินและเอกสารแทนตัวเงินตามรายละเอียดข้างต้นนี้ไปแล้ว" & vbCrLf & "     เมื่อวันที่  " & DateTimePicker1.Value.ToString("d MMMM gg yyyy")
            dtRpt.Rows.Add(drRpt)
            dsRpt.Tables.Add(dtRpt)
        Catch ex As Exception

        End Try

        ' The report definition is loaded from the Reports folder under the application's startup
        ' path.
        Dim frm = New frmReportView()
        Dim rate As New ReportParameter("RateId")
        frm.ReportViewer1.LocalReport.ReportPath = System.Windows.Forms.Application.StartupPath & "\Reports\rptDialy.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        ' The name must match the dataset name inside rptDialy.rdlc, because LocalReport binds
        ' data sources by name.
        CurrentReportDataSource.Name = "DataSet20F"
        ' Reads table 0 of dsRpt, which exists only if the Try block above finished adding it.
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When strForTest equals "1", the report is fully set up but never displayed.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If

        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Runs ShowData on every change of the date, whether it is typed, picked or set in code.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        ShowData()
    End Sub
End Class
