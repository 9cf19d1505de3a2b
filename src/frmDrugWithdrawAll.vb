' Lists drug withdrawals from the internal drug store over a date range, optionally limited to one
' store, in a ListView with cost and sale totals. It also builds the same rows into a table for a
' printed local report. On load, the columns are set up and the store combo is filled. Process
' queries grouped withdrawals and passes the DataSet to DisplayData2, which fills both the
' ListView and the report table kept in dsRpt. Print binds dsRpt.Tables(0) to a report viewer, so
' it relies on a prior Process run; Process enables the print button only when rows come back.
Imports Microsoft.Reporting.WinForms
Public Class frmDrugWithdrawAll
    ''' <summary>
    ''' Holds the report table built by DisplayData2; cmdPrint_Click reads its first table.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is a late-bound Object; each print resets its Name and Value
    ''' before reuse.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource
    Private Sub frmDrugWithdrawAll_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Column order fixes the subitem indexes used later: index 6 is cost value and index 7 is
        ' sale value.
        With ListView1
            .Columns.Add("ลำดับ", 50, HorizontalAlignment.Center)
            .Columns.Add("ชื่อยา", 200, HorizontalAlignment.Left)
            .Columns.Add("LOT NO", 100, HorizontalAlignment.Center)
            .Columns.Add("วันที่เบิก", 100, HorizontalAlignment.Center)
            .Columns.Add("จำนวนทีเบิก", 100, HorizontalAlignment.Center)
            .Columns.Add("หน่วย", 100, HorizontalAlignment.Center)
            .Columns.Add("มูลค่าทุน", 100, HorizontalAlignment.Right)
            .Columns.Add("มูลค่าขาย", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' Only stores with STATUS_AF = '1' are offered, and ROWID becomes the STORE_TYPE filter
        ' value. With no stores, the combo and checkbox are disabled, so every query covers all
        ' stores.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,STORE_NAME", "d_drug_store", " WHERE STATUS_AF = '1' ORDER BY ROWID")
        If (ds.Tables(0).Rows.Count > 0) Then
            With cboCUP
                .DataSource = ds.Tables(0)
                .DisplayMember = "STORE_NAME"
                .ValueMember = "ROWID"
                .SelectedIndex = 0
            End With
        Else
            cboCUP.Enabled = False
            CheckBox1.Enabled = False
        End If
    End Sub

    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Dim wstore As String = ""
        If CheckBox1.Checked = True Then
            ' Single quotes are doubled before the selected store id is embedded in the SQL string
            ' literal.
            wstore = " AND A.STORE_TYPE = '" & Replace(CStr(cboCUP.SelectedValue), "'", "''") & "'"
        Else
            wstore = ""
        End If

        lblSumPriceAll.Text = "0.00"
        lblSumPayAll.Text = "0.00"
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim ds As DataSet
        ' The year part of each picker's yyyyMMdd text is implicitly converted to a number and
        ' reduced by 543, then joined with MMdd. For example, "25670115" becomes 2024 & "0115" =
        ' 20240115, compared unquoted against DATE_OUT. Rows are grouped per lot and drug, so
        ' amount, cost (amount × UNIT_COST) and sale (amount × UNIT_PRICE) are summed per lot.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,LOT_NO,DATE_OUT,SUM(AMOUNT_ALL) AS AMOUNT_ALL,SUM((AMOUNT_ALL) * A.UNIT_COST) AS COST,SUM((AMOUNT_ALL) * A.UNIT_PRICE) AS PRICE, A.SUB_UNIT ",
                "d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) JOIN l_drugprice C ON(A.DRUG_ID = C.DIDSTD)",
                " WHERE (DATE_OUT >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) &
                            " AND DATE_OUT <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") " & wstore & " GROUP BY LOT_NO,DRUG_ID ORDER BY DNAME,DATE_OUT")
        If (ds.Tables(0).Rows.Count > 0) Then
            DisplayData2(ds)
            Label14.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            cmdPrint.Enabled = True
        Else
            ListView1.Items.Clear()
            Label14.Text = "จำนวน 0 รายการ"
            cmdPrint.Enabled = False
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub DisplayData2(ds As DataSet)
        Dim sDid As String = ""
        Dim args() As String = Nothing

        ' Hold the current row's cost and sale values for formatting.
        Dim cost, price As Double
        Dim dtt = New DataTable
        Dim column As DataColumn
        Dim row, rowRpt As DataRow
        Dim item As ListViewItem
        dtt.Clear()
        ' Thirteen string columns make up the report table that is added to dsRpt after the loop.
        column = New DataColumn("FIELD1", Type.GetType("System.String")) : dtt.Columns.Add(column)
        column = New DataColumn("FIELD2", Type.GetType("System.String")) : dtt.Columns.Add(column)
        column = New DataColumn("FIELD3", Type.GetType("System.String")) : dtt.Columns.Add(column)
        column = New DataColumn("FIELD4", Type.GetType("System.String")) : dtt.Columns.Add(column)
        column = New DataColumn("FIELD5", Type.GetType("System.String")) : dtt.Columns.Add(column)
        column = New DataColumn("FIELD6", Type.GetType("System.String")) : dtt.Columns.Add(column)
        column = New DataColumn("FIELD7", Type.GetType("System.String")) : dtt.Columns.Add(column)
        column = New DataColumn("FIELD8", Type.GetType("System.String")) : dtt.Columns.Add(column)
        column = New DataColumn("FIELD9", Type.GetType("System.String")) : dtt.Columns.Add(column)
        column = New DataColumn("FIELD10", Type.GetType("System.String")) : dtt.Columns.Add(column)
        column = New DataColumn("FIELD11", Type.GetType("System.String")) : dtt.Columns.Add(column)
        column = New DataColumn("FIELD12", Type.GetType("System.String")) : dtt.Columns.Add(column)
        column = New DataColumn("FIELD13", Type.GetType("System.String")) : dtt.Columns.Add(column)
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                sDid = (i + 1).ToString()
                item = ListView1.Items.Add(sDid)

                If Not IsDBNull(row("DNAME")) Then
                    item.SubItems.Add(row("DNAME"))
                Else
                    item.SubItems.Add("")
                End If
                If Not IsDBNull(row("LOT_NO")) Then
                    item.SubItems.Add(row("LOT_NO"))
                Else
                    item.SubItems.Add("-")
                End If

                ' Adds 543 back to the stored year before parsing with the current culture,
                ' mirroring the subtraction in the query. For example, 20240115 becomes
                ' "25670115".
                If row("DATE_OUT") <> "" Then
                    item.SubItems.Add(DateTime.ParseExact((CDbl(row("DATE_OUT").ToString.Substring(0, 4)) + 543) & row("DATE_OUT").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    item.SubItems.Add("")
                End If


                If Not IsDBNull(row("AMOUNT_ALL")) Then
                    ' CInt rounds the summed amount to a whole number for display, using banker's
                    ' rounding, so 2.5 shows as 2.
                    item.SubItems.Add(CInt((row("AMOUNT_ALL"))).ToString("#,##0"))
                Else
                    item.SubItems.Add("")
                End If

                If Not IsDBNull(row("SUB_UNIT")) Then
                    item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(row("SUB_UNIT")))
                Else
                    item.SubItems.Add("")
                End If

                If Not IsDBNull(row("COST")) Then
                    cost = CDbl(row("COST"))
                    item.SubItems.Add(cost.ToString("#,##0.00"))
                Else
                    item.SubItems.Add("0.00")
                End If

                If Not IsDBNull(row("PRICE")) Then
                    price = CDbl(row("PRICE"))
                    item.SubItems.Add(price.ToString("#,##0.00"))
                Else
                    item.SubItems.Add("0.00")
                End If

                ' Shades rows at even indexes 0, 2, 4 and so on.
                If (item.Index Mod 2 = 0) Then
                    item.BackColor = Color.MintCream
                End If
                ' Removes any earlier table so that, once dtt is added after the loop,
                ' dsRpt.Tables(0) is this run's data.
                dsRpt.Tables.Clear()
                rowRpt = dtt.NewRow()
                If CheckBox1.Checked = True Then
                    ' FIELD1 and FIELD2 repeat the header text on every row: the store type name
                    ' in parentheses when filtering, then the facility name with its short form
                    ' replaced by a longer one and the chosen date range.
                    rowRpt("FIELD1") = " (" & ClsBusiness.Lc_Business.SELECT_NAME_STORE_TYPE(cboCUP.SelectedValue) & ")"
                Else
                    rowRpt("FIELD1") = ""
                End If

                rowRpt("FIELD2") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(ModVariable.vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "เบิกจากคลังยาภายใน ในช่วง : " & DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึง " & DateTimePicker2.Value.ToString("d MMMM yyyy")
                rowRpt("FIELD3") = sDid
                ' The report fields take the raw row values directly, unlike the ListView branches
                ' above that substitute blanks for DBNull.
                rowRpt("FIELD4") = row("DNAME")
                rowRpt("FIELD5") = row("LOT_NO")
                rowRpt("FIELD6") = DateTime.ParseExact((CDbl(row("DATE_OUT").ToString.Substring(0, 4)) + 543) & row("DATE_OUT").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                rowRpt("FIELD7") = CInt((row("AMOUNT_ALL")))
                rowRpt("FIELD8") = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(row("SUB_UNIT"))
                rowRpt("FIELD9") = CDbl(row("COST"))
                rowRpt("FIELD10") = CDbl(row("PRICE"))
                dtt.Rows.Add(rowRpt)

            Next
            dsRpt.Tables.Add(dtt)
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        lblSumPriceAll.Text = "0.00"
        lblSumPayAll.Text = "0.00"

        ' Totals are rebuilt by parsing the ListView text back to numbers. CDbl accepts the
        ' "#,##0.00" group separators, so "1,234.50" becomes 1234.5.
        Dim i1 As Integer = 0
        Dim dPrice, dCost As Double
        For i1 = 0 To ListView1.Items.Count - 1
            dCost += CDbl(ListView1.Items(i1).SubItems(6).Text)
            dPrice += CDbl(ListView1.Items(i1).SubItems(7).Text)
        Next

        ' lblSumPriceAll receives the cost total and lblSumPayAll receives the sale total.
        lblSumPriceAll.Text = dCost.ToString("#,##0.00")
        lblSumPayAll.Text = dPrice.ToString("#,##0.00")
    End Sub

    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Dim frm As New frmReportView
        Dim rp1 As New ReportParameter("RateId")
        ' Loads the report definition from the Reports folder under the application directory. The
        ' data source name assigned below must match the dataset name the report expects.
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\" & "rpDrugWithdrawAll.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1", the viewer is configured but never shown.
        If (ClsLicense.strForTest = "1") Then
        Else
            frm.ShowDialog()
        End If
    End Sub
End Class
