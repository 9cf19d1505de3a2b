''' <summary>
''' Lists drug receipts into the internal stock over a chosen date range, optionally limited to one
''' store type, and prepares the same rows for a printed report. On load, the grid columns are set
''' up and the store combo is filled. cmdProcess_Click runs a grouped query and passes the result to
''' DisplayData. DisplayData fills the ListView, builds the report table in the shared dsRpt and
''' totals cost and sale value. cmdPrint_Click binds dsRpt to the report viewer, so it depends on a
''' successful process run, which is why printing stays disabled until rows are found.
''' </summary>
Public Class frmRptDrugInAll
    ''' <summary>
    ''' Holds the report table built by DisplayData. cmdPrint_Click reads its first table.
    ''' </summary>
    Dim dsRpt As New Data.DataSet
    ''' <summary>
    ''' Declared As Object, so cmdPrint_Click sets Name and Value through late binding, and the same
    ''' instance is reused on every print.
    ''' </summary>
    Private CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource
    Private Sub frmRptDrugInAll_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Printing stays off until cmdProcess_Click finds rows, since dsRpt has no table before
        ' then.
        cmdPrint.Enabled = False
        ' The column order matches the order in which DisplayData adds subitems. The totals loop
        ' reads cost and sale value by position 8 and 9, so reordering columns here means changing
        ' those indexes.
        With ListView1
            .Columns.Add("ลำดับ", 50, HorizontalAlignment.Center)
            .Columns.Add("ชื่อยา", 200, HorizontalAlignment.Left)
            .Columns.Add("LOT NO", 100, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับ", 100, HorizontalAlignment.Center)
            .Columns.Add("จำนวนที่รับ", 100, HorizontalAlignment.Center)
            .Columns.Add("หน่วย", 100, HorizontalAlignment.Left)
            .Columns.Add("จำนวนบรรจุ", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วยย่อย", 120, HorizontalAlignment.Center)
            .Columns.Add("มูลค่าทุน", 150, HorizontalAlignment.Right)
            .Columns.Add("มูลค่าขาย", 150, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' Only stores with STATUS_AF = '1' are offered. Their ROWID is the value matched against
        ' STORE_TYPE when the filter box is ticked.
        Dim dt As Data.DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,STORE_NAME", "d_drug_store", " WHERE STATUS_AF = '1' ORDER BY ROWID")
        If dt.Tables(0).Rows.Count > 0 Then
            With cboCUP
                .DataSource = dt.Tables(0)
                .DisplayMember = "STORE_NAME"
                .ValueMember = "ROWID"
                .SelectedIndex = 0
            End With
        Else
            ' With no stores to pick, both the combo and the store filter box are disabled.
            cboCUP.Enabled = False
            CheckBox1.Enabled = False
        End If

    End Sub
    '1 = รับจาก CUP/ซื้อเอง
    '2 = รับจากการยืม
    '3 = รับจากการคืน

    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Dim ds As Data.DataSet
        Dim str1 As String = ""
        If CheckBox1.Checked = True Then
            ' Single quotes are doubled before the value is placed inside the quoted SQL literal.
            str1 = " AND A.STORE_TYPE = '" & Convert.ToString(cboCUP.SelectedValue).Replace("'", "''") & "'"
        Else
            str1 = ""
        End If
        ' The totals are reset before the query, so an empty result leaves them at zero.
        ' DisplayData sets them otherwise.
        lblSumPriceAll.Text = "0.00"
        lblSumPayAll.Text = "0.00"

        Cursor.Current = Cursors.WaitCursor
        ' Rows are grouped per lot and drug. AMOUNT_ALL multiplies received packs by AMOUNT_UNIT
        ' to get sub-units, and COST and PRICE then multiply that by unit cost or price; for
        ' example, 3 packs of 100 at 0.50 give AMOUNT_ALL 300 and COST 150. Each date bound takes
        ' the picker's yyyyMMdd text, subtracts 543 from the year part and appends month and day,
        ' so 25670115 becomes 20240115, which is compared unquoted against DATE_IN.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,LOT_NO,DATE_IN,SUM(A.AMOUNT) AS AMOUNT,SUM(((A.AMOUNT) * A.AMOUNT_UNIT) * A.UNIT_COST) AS COST,SUM(((A.AMOUNT) * A.AMOUNT_UNIT) * A.UNIT_PRICE) AS PRICE, A.SUB_UNIT,A.UNIT,SUM((A.AMOUNT) * A.AMOUNT_UNIT) AS AMOUNT_ALL ", "d_drug_in A JOIN d_input_no B ON(A.REGIS_NO = B.REGIS_NO) JOIN l_drugprice C ON(A.DRUG_ID = C.DIDSTD)", " WHERE (DATE_IN >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                  " AND DATE_IN <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  " & str1 & " GROUP BY LOT_NO,DRUG_ID ORDER BY DNAME,DATE_IN")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label14.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            cmdPrint.Enabled = True
        Else
            ' DisplayData normally clears the grid, but it is not called for an empty result, so
            ' old rows are removed here.
            ListView1.Items.Clear()
            Label14.Text = "จำนวน 0 รายการ"
            cmdPrint.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills the grid and a 13-column string table for the report from the same query rows, then
    ''' sums the grid's cost and sale columns into the two total labels.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As Data.DataSet)
        Dim sCode As String = ""
        Dim pSumPrice As Double
        Dim pSumPay As Double
        Dim MyTable As System.Data.DataTable
        Dim MyRow As System.Data.DataRow

        Dim f1 As DataColumn
        Dim f2 As DataColumn
        Dim f3 As DataColumn
        Dim f4 As DataColumn
        Dim f5 As DataColumn
        Dim f6 As DataColumn
        Dim f7 As DataColumn
        Dim f8 As DataColumn
        Dim f9 As DataColumn
        Dim f10 As DataColumn
        Dim f11 As DataColumn
        Dim f12 As DataColumn
        Dim f13 As DataColumn

        ' A fresh table is made on each call, so rows from an earlier run never carry over into
        ' dsRpt.
        MyTable = New System.Data.DataTable
        MyTable.Clear()

        f1 = New System.Data.DataColumn("FIELD1", Type.GetType("System.String"))
        f2 = New System.Data.DataColumn("FIELD2", Type.GetType("System.String"))
        f3 = New System.Data.DataColumn("FIELD3", Type.GetType("System.String"))
        f4 = New System.Data.DataColumn("FIELD4", Type.GetType("System.String"))
        f5 = New System.Data.DataColumn("FIELD5", Type.GetType("System.String"))
        f6 = New System.Data.DataColumn("FIELD6", Type.GetType("System.String"))
        f7 = New System.Data.DataColumn("FIELD7", Type.GetType("System.String"))
        f8 = New System.Data.DataColumn("FIELD8", Type.GetType("System.String"))
        f9 = New System.Data.DataColumn("FIELD9", Type.GetType("System.String"))
        f10 = New System.Data.DataColumn("FIELD10", Type.GetType("System.String"))
        f11 = New System.Data.DataColumn("FIELD11", Type.GetType("System.String"))
        f12 = New System.Data.DataColumn("FIELD12", Type.GetType("System.String"))
        f13 = New System.Data.DataColumn("FIELD13", Type.GetType("System.String"))

        MyTable.Columns.Add(f1)
        MyTable.Columns.Add(f2)
        MyTable.Columns.Add(f3)
        MyTable.Columns.Add(f4)
        MyTable.Columns.Add(f5)
        MyTable.Columns.Add(f6)
        MyTable.Columns.Add(f7)
        MyTable.Columns.Add(f8)
        MyTable.Columns.Add(f9)
        MyTable.Columns.Add(f10)
        MyTable.Columns.Add(f11)
        MyTable.Columns.Add(f12)
        MyTable.Columns.Add(f13)

        Try

            ListView1.Items.Clear()

            ListView1.BeginUpdate()
            Dim i As Integer


            For i = 0 To ds.Tables(0).Rows.Count - 1
                MyRow = ds.Tables(0).Rows(i)
                ' One-based sequence number, used both as the grid's first column and as FIELD3 in
                ' the report.
                sCode = (i + 1).ToString

                Dim lsv As ListViewItem = ListView1.Items.Add(sCode)
                If IsDBNull(MyRow("DNAME")) = False Then
                    lsv.SubItems.Add(MyRow("DNAME"))
                Else
                    lsv.SubItems.Add("")
                End If
                If IsDBNull(MyRow("LOT_NO")) = False Then
                    lsv.SubItems.Add(MyRow("LOT_NO"))
                Else
                    lsv.SubItems.Add("-")
                End If

                If MyRow("DATE_IN") <> "" Then
                    ' Stored dates are yyyyMMdd with the year 543 lower than the one shown, so 543
                    ' is added back: 20240115 becomes 25670115. That text is then parsed and
                    ' formatted with the current culture, mirroring the subtraction in
                    ' cmdProcess_Click.
                    lsv.SubItems.Add(DateTime.ParseExact(CDbl(MyRow("DATE_IN").ToString.Substring(0, 4)) + 543 & "" & MyRow("DATE_IN").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    lsv.SubItems.Add("")
                End If

                If IsDBNull(MyRow("AMOUNT")) = False Then
                    lsv.SubItems.Add(CInt(MyRow("AMOUNT")).ToString("#,##0"))
                Else
                    lsv.SubItems.Add("")
                End If

                If IsDBNull(MyRow("UNIT")) = False Then
                    ' A lookup per row turns unit codes into names, for both the pack unit and the
                    ' sub-unit.
                    lsv.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(MyRow("UNIT")))
                Else
                    lsv.SubItems.Add("")
                End If
                If IsDBNull(MyRow("AMOUNT_ALL")) = False Then
                    lsv.SubItems.Add(CInt(MyRow("AMOUNT_ALL")).ToString("#,##0"))
                Else
                    lsv.SubItems.Add("")
                End If

                If IsDBNull(MyRow("SUB_UNIT")) = False Then
                    lsv.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(MyRow("SUB_UNIT")))
                Else
                    lsv.SubItems.Add("")
                End If

                If IsDBNull(MyRow("COST")) = False Then
                    lsv.SubItems.Add(CDbl(MyRow("COST")).ToString("#,##0.00"))
                Else
                    ' A missing cost or price shows as 0.00 rather than blank, so the totals loop
                    ' has a number to parse on every row.
                    lsv.SubItems.Add("0.00")
                End If

                If IsDBNull(MyRow("PRICE")) = False Then
                    lsv.SubItems.Add(CDbl(MyRow("PRICE")).ToString("#,##0.00"))
                Else
                    lsv.SubItems.Add("0.00")
                End If

                ' Shades the first, third, fifth row and so on, since Index counts from zero.
                If lsv.Index Mod 2 = 0 Then lsv.BackColor = Color.MintCream

                ' Emptying dsRpt drops the table from the previous run, so after the loop it holds
                ' only this run's MyTable, which cmdPrint_Click reads as Tables(0).
                dsRpt.Tables.Clear()
                Dim newRpRow As DataRow = MyTable.NewRow

                If CheckBox1.Checked = True Then
                    ' FIELD1 and FIELD2 repeat the same header text on every row: the chosen store
                    ' type in brackets, then the unit name with its abbreviation spelled out plus
                    ' the date range.
                    newRpRow("FIELD1") = " (" + ClsBusiness.Lc_Business.SELECT_NAME_STORE_TYPE(cboCUP.SelectedValue) + ")"
                Else
                    newRpRow("FIELD1") = ""
                End If
                newRpRow("FIELD2") = "หน่วยบริการ : " + ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") + vbCrLf + "รับเข้าคลังยาภายใน ในช่วง : " + DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึง " & DateTimePicker2.Value.ToString("d MMMM yyyy")
                newRpRow("FIELD3") = sCode
                newRpRow("FIELD4") = MyRow("DNAME")
                newRpRow("FIELD5") = MyRow("AMOUNT")
                newRpRow("FIELD6") = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(MyRow("UNIT"))
                newRpRow("FIELD7") = CInt(MyRow("AMOUNT_ALL"))
                newRpRow("FIELD8") = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(MyRow("SUB_UNIT"))
                newRpRow("FIELD9") = CDbl(MyRow("COST"))
                newRpRow("FIELD10") = CDbl(MyRow("PRICE"))
                newRpRow("FIELD11") = MyRow("LOT_NO")
                newRpRow("FIELD12") = DateTime.ParseExact(CDbl(MyRow("DATE_IN").ToString.Substring(0, 4)) + 543 & "" & MyRow("DATE_IN").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                MyTable.Rows.Add(newRpRow)
            Next i
            ' The table is attached to dsRpt only after every row has been built.
            dsRpt.Tables.Add(MyTable)

            ListView1.EndUpdate()

        Catch ex As Exception
            ' On error, the message is shown and the totals below are skipped, so the labels keep
            ' the 0.00 set in cmdProcess_Click.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub

        End Try

        lblSumPriceAll.Text = "0.00"
        lblSumPayAll.Text = "0.00"
        ' Subitem 8 is cost and subitem 9 is sale value, counting the sequence number as 0. CDbl
        ' reads back the thousands-separated text. Cost goes to lblSumPriceAll and sale value to
        ' lblSumPayAll.
        For j As Integer = 0 To ListView1.Items.Count - 1
            pSumPrice += CDbl(ListView1.Items(j).SubItems(8).Text)
            pSumPay += CDbl(ListView1.Items(j).SubItems(9).Text)
        Next
        lblSumPriceAll.Text = pSumPrice.ToString("#,##0.00")
        lblSumPayAll.Text = pSumPay.ToString("#,##0.00")
    End Sub

    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Dim myrp As New frmReportView
        Dim rP As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        ' The .rdlc is loaded from the Reports folder beside the executable.
        myrp.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rpDrugInputAll.rdlc"
        myrp.ReportViewer1.LocalReport.DataSources.Clear()
        ' This name must match the dataset defined in the report file, or the report cannot find
        ' its rows.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        myrp.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)


        ' When this flag is "1", the viewer is prepared but never shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If
        myrp.ShowDialog()
    End Sub
End Class
