''' <summary>
''' Lists expired-drug disposals for a chosen date range, grouped by drug lot, and prints them as a
''' local report. On load, the form fills the list columns and the store combo box. ShowData builds
''' the query filters from the option buttons, the store check box and the two date pickers, then
''' passes the result to DisplayData2. DisplayData2 fills the ListView, builds the report table in
''' dsRpt and computes the two totals. cmdPrint_Click binds dsRpt to the report, so it only has data
''' after a successful ShowData run.
''' </summary>
Public Class frmDrugExpireDo
    Dim tmpDrugID As String = ""
    Dim tmpAmount As String = ""
    Dim tmpUnit As String = ""
    Dim tmpCost As String = ""
    Dim tmpDateExpire As String = ""
    Dim tmpPrice As String = ""
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Kept at class level and reused by every print click; its Name and Value are set again each
    ''' time before it is attached to the viewer.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource
    Private Sub frmDrugExpireDo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ListView1
            .Columns.Add("ลำดับ", 50, HorizontalAlignment.Center)
            .Columns.Add("วันที่จำหน่าย", 100, HorizontalAlignment.Center)
            .Columns.Add("ชื่อยา", 200, HorizontalAlignment.Left)
            .Columns.Add("LOT NO", 100, HorizontalAlignment.Center)
            .Columns.Add("วันหมดอายุ", 100, HorizontalAlignment.Center)
            .Columns.Add("จำนวนทีจำหน่าย", 100, HorizontalAlignment.Center)
            .Columns.Add("หน่วย", 100, HorizontalAlignment.Center)
            .Columns.Add("มูลค่าทุน", 100, HorizontalAlignment.Right)
            .Columns.Add("มูลค่าขาย", 100, HorizontalAlignment.Right)

        End With
        With Me.ListView1
            .View = View.Details
            .GridLines = True
        End With

        Dim ds As DataSet

        ' Only stores with STATUS_AF = '1' are offered; ROWID is the value later matched against
        ' STORE_TYPE in ShowData.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,STORE_NAME", "d_drug_store", " WHERE STATUS_AF = '1' ORDER BY ROWID")
        If (ds.Tables(0).Rows.Count > 0) Then
            With Me.cboCUP
                .DataSource = ds.Tables(0)
                .DisplayMember = "STORE_NAME"
                .ValueMember = "ROWID"
                .SelectedIndex = 0
            End With
        Else
            ' With no active stores the store filter cannot be switched on, so ShowData always
            ' takes its unfiltered branch.
            Me.cboCUP.Enabled = False
            Me.CheckBox1.Enabled = False
        End If

    End Sub
    Private Sub ShowData()

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim ds As DataSet
        Dim condRitem As String = ""
        Dim condStoreType As String = ""

        ' Exactly one option picks the charge-item filter; opt1 adds no condition, so all charge
        ' items are included.
        If (opt1.Checked = True) Then
            condRitem = " "
        ElseIf (opt2.Checked = True) Then
            condRitem = " AND CHARGEITEM IN('04','03','17')"
        ElseIf (opt3.Checked = True) Then
            condRitem = " AND CHARGEITEM IN('02','05','10')"
        End If

        If (CheckBox1.Checked = True) Then
            ' Single quotes and backslashes in the selected value are doubled so the value stays
            ' inside the quoted SQL literal.
            condStoreType = " AND STORE_TYPE = '" & Convert.ToString(cboCUP.SelectedValue).Replace("\", "\\").Replace("'", "''") & "'"
        Else
            condStoreType = " "
        End If

        ' Each picker date is formatted as yyyyMMdd and 543 is subtracted from its year before it
        ' is compared with the first eight characters of D_UPDATE. For example, "25670115" becomes
        ' 2567 - 543 = 2024 followed by "0115", giving 20240115. Because of GROUP BY LOT_NO,
        ' DRUG_ID, each result row sums amount, cost and price for one lot of one drug.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_ID,DNAME,LOT_NO,DATE_EXPIRED,SUM(A.AMOUNT) AS AMOUNT_ALL,SUM(A.AMOUNT * UNIT_COST) AS COST,SUM(A.AMOUNT * UNIT_PRICE) PRICE,A.UNIT,SUBSTR(A.D_UPDATE,1,8) AS DATE_SERV ", _
                "d_drug_expire A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD)", " WHERE (SUBSTR(A.D_UPDATE,1,8) >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                " AND SUBSTR(A.D_UPDATE,1,8) <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND A.STATUS_AF = '1' " & _
                 condRitem & condStoreType & " GROUP BY LOT_NO,DRUG_ID ORDER BY DNAME")

        ' With no rows, the list is cleared and printing is disabled, so a stale dsRpt table
        ' cannot be printed from this state.
        If (ds.Tables(0).Rows.Count > 0) Then
            Call DisplayData2(ds)
            Label14.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            cmdPrint.Enabled = True
        Else
            ListView1.Items.Clear()
            Label14.Text = "จำนวน 0 รายการ"
            cmdPrint.Enabled = False
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Fills the list row by row and, in the same loop, adds a matching report row to tbData.
    ''' FIELD1 and FIELD2 carry the store and header text, repeated on every row. Columns 7 and 8 of
    ''' the list feed the totals at the end.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim arrFood_List As String() = Nothing

        Dim sumPayAll As Double
        Dim sumPriceAll As Double


        Dim tbData As New DataTable
        Dim col1 As System.Data.DataColumn
        Dim col2 As System.Data.DataColumn
        Dim col3 As System.Data.DataColumn
        Dim col4 As System.Data.DataColumn
        Dim col5 As System.Data.DataColumn
        Dim col6 As System.Data.DataColumn
        Dim col7 As System.Data.DataColumn
        Dim col8 As System.Data.DataColumn
        Dim col9 As System.Data.DataColumn
        Dim col10 As System.Data.DataColumn
        Dim col11 As System.Data.DataColumn
        Dim col12 As System.Data.DataColumn
        Dim col13 As System.Data.DataColumn

        Dim i As Integer
        Dim dtRow As DataRow
        Dim dr As DataRow

        tbData.Clear()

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

        tbData.Columns.Add(col1)
        tbData.Columns.Add(col2)
        tbData.Columns.Add(col3)
        tbData.Columns.Add(col4)
        tbData.Columns.Add(col5)
        tbData.Columns.Add(col6)
        tbData.Columns.Add(col7)
        tbData.Columns.Add(col8)
        tbData.Columns.Add(col9)
        tbData.Columns.Add(col10)
        tbData.Columns.Add(col11)
        tbData.Columns.Add(col12)
        tbData.Columns.Add(col13)

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dtRow = ds.Tables(0).Rows(i)
                Dim LsvItem As ListViewItem

                Dim Food_DT As String = ""

                ' The 1-based row number is used both as the list's first column and as FIELD3 in
                ' the report.
                Food_DT = i + 1

                LsvItem = ListView1.Items.Add(Food_DT)
                If dtRow("DATE_SERV") <> "" Then
                    ' Reverses the query's shift by adding 543 to the stored year before parsing.
                    ' For example, "20240115" becomes 2567 & "0115" = "25670115", which is then
                    ' parsed as yyyyMMdd and shown in "d MMM yyyy" form.
                    LsvItem.SubItems.Add(Date.ParseExact(dtRow("DATE_SERV").ToString.Substring(0, 4) + 543 & dtRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    LsvItem.SubItems.Add("")
                End If


                If IsDBNull(dtRow("DNAME")) = False Then
                    LsvItem.SubItems.Add(dtRow("DNAME"))

                Else
                    LsvItem.SubItems.Add("")
                End If

                If IsDBNull(dtRow("LOT_NO")) = False Then
                    LsvItem.SubItems.Add(dtRow("LOT_NO"))
                Else
                    ' A null lot number is shown as "-" in the list, while the report's FIELD5
                    ' receives the raw column value.
                    LsvItem.SubItems.Add("-")
                End If

                If dtRow("DATE_EXPIRED") <> "" Then
                    LsvItem.SubItems.Add(Date.ParseExact(dtRow("DATE_EXPIRED").ToString.Substring(0, 4) + 543 & dtRow("DATE_EXPIRED").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    LsvItem.SubItems.Add("")
                End If

                If IsDBNull(dtRow("AMOUNT_ALL")) = False Then
                    LsvItem.SubItems.Add(CInt(dtRow("AMOUNT_ALL")).ToString("#,##0"))
                Else
                    LsvItem.SubItems.Add("")
                End If

                If IsDBNull(dtRow("UNIT")) = False Then
                    ' The stored unit code is turned into a display name by a business-layer
                    ' lookup, one call per row.
                    LsvItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dtRow("UNIT")))
                Else
                    LsvItem.SubItems.Add("")
                End If


                If IsDBNull(dtRow("COST")) = False Then
                    LsvItem.SubItems.Add(CDbl(dtRow("COST")).ToString("#,##0.00"))
                Else
                    ' "0.00" is written instead of an empty string so the totals loop can still
                    ' convert this cell to a number.
                    LsvItem.SubItems.Add("0.00")
                End If


                If IsDBNull(dtRow("PRICE")) = False Then
                    LsvItem.SubItems.Add(CDbl(dtRow("PRICE")).ToString("#,##0.00"))
                Else
                    LsvItem.SubItems.Add("0.00")
                End If


                ' Every even index (first, third, fifth row on screen) gets a light background to
                ' make rows easier to follow.
                If LsvItem.Index Mod 2 = 0 Then
                    LsvItem.BackColor = Color.MintCream
                End If


                ' The table collection is emptied on each pass, and tbData is added only once
                ' after the loop. If the loop throws, dsRpt is therefore left with no table, and
                ' cmdPrint_Click exits early.
                dsRpt.Tables.Clear()

                dr = tbData.NewRow
                If (CheckBox1.Checked = True) Then
                    dr("FIELD1") = " (" & ClsBusiness.Lc_Business.SELECT_NAME_STORE_TYPE(cboCUP.SelectedValue) & ")"
                Else
                    dr("FIELD1") = ""
                End If

                ' The header combines the unit name, with the abbreviated prefix replaced by its
                ' full form, and the picker dates as displayed, not the shifted query dates.
                dr("FIELD2") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "จำหน่ายระหว่างวันที่ : " & DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึง " & DateTimePicker2.Value.ToString("d MMMM yyyy")

                dr("FIELD3") = Food_DT
                dr("FIELD4") = dtRow("DNAME")
                dr("FIELD5") = dtRow("LOT_NO")
                dr("FIELD6") = Date.ParseExact(dtRow("DATE_EXPIRED").ToString.Substring(0, 4) + 543 & dtRow("DATE_EXPIRED").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                dr("FIELD7") = CInt(dtRow("AMOUNT_ALL"))
                dr("FIELD8") = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dtRow("UNIT"))
                dr("FIELD9") = CDbl(dtRow("COST"))
                dr("FIELD10") = CDbl(dtRow("PRICE"))
                dr("FIELD11") = Date.ParseExact(dtRow("DATE_SERV").ToString.Substring(0, 4) + 543 & dtRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                tbData.Rows.Add(dr)


            Next
            ' Reached only when every row was added, so dsRpt holds exactly one table for the
            ' report.
            dsRpt.Tables.Add(tbData)
            ListView1.EndUpdate()

        Catch ex As Exception
            ' EndUpdate must still run on failure; otherwise the ListView stays in its
            ' suspended-drawing state.
            ListView1.EndUpdate()
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' The labels are reset before summing, so a later failure in the loop does not leave
        ' totals from an earlier run.
        Me.lblSumPriceAll.Text = "0.00"
        Me.lblSumPayAll.Text = "0.00"
        For J As Integer = 0 To ListView1.Items.Count - 1

            ' The totals are read back from the displayed text of column 7 (cost) and column 8
            ' (price). The "0.00" written for null values keeps these conversions from failing.
            sumPriceAll += ListView1.Items(J).SubItems(7).Text
            sumPayAll += ListView1.Items(J).SubItems(8).Text

        Next
        Me.lblSumPriceAll.Text = sumPriceAll.ToString("#,##0.00")
        Me.lblSumPayAll.Text = sumPayAll.ToString("#,##0.00")

    End Sub


    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Call ShowData()
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim ReportViewer1 As New frmReportView
        Dim rptp As New Microsoft.Reporting.WinForms.ReportParameter("RateId")


        ReportViewer1.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rpDrugStoreOutExpired2.rdlc"
        ReportViewer1.ReportViewer1.LocalReport.DataSources.Clear()
        ' Print can be enabled even after DisplayData2 failed, so an empty dsRpt ends the click
        ' here without opening the viewer.
        If dsRpt.Tables.Count = 0 Then Exit Sub
        ' This name has to match the dataset name that the report definition expects, or the local
        ' report cannot find its data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        ReportViewer1.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1" the report is prepared but the viewer dialog is not
        ' shown.
        If ClsLicense.strForTest = "1" Then
        Else
            ReportViewer1.ShowDialog()
        End If

    End Sub

End Class
