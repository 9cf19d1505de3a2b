''' <summary>
''' Shows the drug stock still held in withdrawn lots as a colour-coded list with cost and sale
''' totals, and prepares the same rows for a printed report. On load the form fills the store combo.
''' Each category radio button then runs ShowData, which picks one query, optionally filters it by
''' the selected store, and hands the result to DisplayData. DisplayData fills ListView1, the total
''' labels and the form-level dsRpt together. cmdPrint binds dsRpt.Tables(0) to the report, so
''' printing reflects the last category that returned rows and stays disabled until one has.
''' </summary>
Public Class frmRptDrugOut
    ''' <summary>
    ''' Holds the report table built by the most recent DisplayData call; cmdPrint reads only its
    ''' first table.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is Object and its properties are set late-bound; the one
    ''' instance is reused by every print.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
    Private Sub frmRptDrugOut_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Printing stays off until ShowData has loaded at least one row into dsRpt.
        cmdPrint.Enabled = False

        Dim ds As DataSet

        With ListView1
            .Columns.Add("ลำดับ", 50, HorizontalAlignment.Center)
            .Columns.Add("ชื่อยา", 200, HorizontalAlignment.Left)
            .Columns.Add("LOT NO", 100, HorizontalAlignment.Center)
            .Columns.Add("วันหมดอายุ", 100, HorizontalAlignment.Center)
            .Columns.Add("จำนวนที่มี", 100, HorizontalAlignment.Center)
            .Columns.Add("หน่วย", 100, HorizontalAlignment.Center)
            .Columns.Add("มูลค่าทุน", 100, HorizontalAlignment.Right)
            .Columns.Add("มูลค่าขาย", 100, HorizontalAlignment.Right)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True


        ' Only stores with STATUS_AF = '1' are offered, in ROWID order; their ROWID becomes the
        ' value that ShowData puts into the STORE_TYPE filter.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,STORE_NAME", "d_drug_store", " WHERE STATUS_AF = '1' ORDER BY ROWID")

        If ds.Tables(0).Rows.Count > 0 Then
            With cboCUP
                .DataSource = ds.Tables(0)
                .DisplayMember = "STORE_NAME"
                .ValueMember = "ROWID"
                .SelectedIndex = 0
            End With
        Else
            ' With no active store there is nothing to filter by, so the store filter controls are
            ' disabled.
            cboCUP.Enabled = False
            CheckBox1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' All five category buttons rerun the same query builder; the checked button decides the
    ''' query.
    ''' </summary>
    Private Sub RadioButton1_Click(sender As Object, e As EventArgs) Handles RadioButton1.Click
        ShowData()
    End Sub

    Private Sub RadioButton2_Click(sender As Object, e As EventArgs) Handles RadioButton2.Click
        ShowData()
    End Sub

    Private Sub RadioButton3_Click(sender As Object, e As EventArgs) Handles RadioButton3.Click
        ShowData()
    End Sub

    Private Sub RadioButton4_Click(sender As Object, e As EventArgs) Handles RadioButton4.Click
        ShowData()
    End Sub

    Private Sub RadioButton5_Click(sender As Object, e As EventArgs) Handles RadioButton5.Click
        ShowData()
    End Sub

    Sub ShowData()
        Dim ds As DataSet

        Dim wStore_type As String = ""

        If CheckBox1.Checked = True Then
            ' Backslashes are doubled and single quotes doubled so the combo value stays inside
            ' the SQL string literal. For example, a value of 3 gives " AND A.STORE_TYPE = '3'".
            wStore_type = " AND A.STORE_TYPE = '" & Replace(Replace(CStr(cboCUP.SelectedValue), "\", "\\"), "'", "''") & "'"
        Else
            wStore_type = ""
        End If

        ' The totals are reset first so an empty result does not leave the previous category's
        ' sums on screen.
        lblSumPriceAll.Text = "0.00"
        lblSumPayAll.Text = "0.00"
        Cursor.Current = Cursors.WaitCursor

        ' The five queries differ only in their CHARGEITEM filter, and the fourth also requires
        ' DIDSTD to start with '0504'. All keep lots whose AMOUNT_ALL minus USED minus
        ' EXPIRED_AMOUNT is above zero, with STATUS_AF '2' and TYPE_OUT '1'. Rows are grouped by
        ' lot and drug, and the columns are the same so DisplayData can read any of them.
        If RadioButton1.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,LOT_NO,DATE_EXPIRED,SUM(AMOUNT_ALL - A.USED) AS AMOUNT_ALL,SUM((AMOUNT_ALL - A.USED) * A.UNIT_COST) AS COST,SUM((AMOUNT_ALL - A.USED) * A.UNIT_PRICE) AS PRICE, A.SUB_UNIT ", "d_drug_withdraw A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD) JOIN d_withdraw_no C ON(A.WITHDRAW_NO = C.WITHDRAW_NO)", " WHERE ((A.AMOUNT_ALL+0) - (A.USED+0) - (A.EXPIRED_AMOUNT)) > 0 AND A.STATUS_AF = '2' " & wStore_type & " AND TYPE_OUT = '1' GROUP BY LOT_NO,DRUG_ID ORDER BY DNAME")
        ElseIf RadioButton2.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,LOT_NO,DATE_EXPIRED,SUM(AMOUNT_ALL - A.USED) AS AMOUNT_ALL,SUM((AMOUNT_ALL - A.USED) * A.UNIT_COST) AS COST,SUM((AMOUNT_ALL - A.USED) * A.UNIT_PRICE) AS PRICE, A.SUB_UNIT ", "d_drug_withdraw A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD) JOIN d_withdraw_no C ON(A.WITHDRAW_NO = C.WITHDRAW_NO)", " WHERE ((A.AMOUNT_ALL+0) - (A.USED+0) - (A.EXPIRED_AMOUNT)) > 0 AND CHARGEITEM IN('04','03','17') AND A.STATUS_AF = '2' " & wStore_type & " AND TYPE_OUT = '1' GROUP BY LOT_NO,DRUG_ID ORDER BY DNAME")
        ElseIf RadioButton3.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,LOT_NO,DATE_EXPIRED,SUM(AMOUNT_ALL - A.USED) AS AMOUNT_ALL,SUM((AMOUNT_ALL - A.USED) * A.UNIT_COST) AS COST,SUM((AMOUNT_ALL - A.USED) * A.UNIT_PRICE) AS PRICE, A.SUB_UNIT ", "d_drug_withdraw A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD) JOIN d_withdraw_no C ON(A.WITHDRAW_NO = C.WITHDRAW_NO)", " WHERE ((A.AMOUNT_ALL+0) - (A.USED+0) - (A.EXPIRED_AMOUNT)) > 0 AND CHARGEITEM IN('02','05') AND A.STATUS_AF = '2' " & wStore_type & " AND TYPE_OUT = '1' GROUP BY LOT_NO,DRUG_ID ORDER BY DNAME")
        ElseIf RadioButton4.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,LOT_NO,DATE_EXPIRED,SUM(AMOUNT_ALL - A.USED) AS AMOUNT_ALL,SUM((AMOUNT_ALL - A.USED) * A.UNIT_COST) AS COST,SUM((AMOUNT_ALL - A.USED) * A.UNIT_PRICE) AS PRICE, A.SUB_UNIT ", "d_drug_withdraw A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD) JOIN d_withdraw_no C ON(A.WITHDRAW_NO = C.WITHDRAW_NO)", " WHERE ((A.AMOUNT_ALL+0) - (A.USED+0) - (A.EXPIRED_AMOUNT)) > 0 AND CHARGEITEM IN('05') AND SUBSTR(DIDSTD,1,4) = '0504' AND A.STATUS_AF = '2' " & wStore_type & " AND TYPE_OUT = '1' GROUP BY LOT_NO,DRUG_ID ORDER BY DNAME")
        ElseIf RadioButton5.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,LOT_NO,DATE_EXPIRED,SUM(AMOUNT_ALL - A.USED) AS AMOUNT_ALL,SUM((AMOUNT_ALL - A.USED) * A.UNIT_COST) AS COST,SUM((AMOUNT_ALL - A.USED) * A.UNIT_PRICE) AS PRICE, A.SUB_UNIT ", "d_drug_withdraw A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD) JOIN d_withdraw_no C ON(A.WITHDRAW_NO = C.WITHDRAW_NO)", " WHERE ((A.AMOUNT_ALL+0) - (A.USED+0) - (A.EXPIRED_AMOUNT)) > 0 AND CHARGEITEM IN('10') AND A.STATUS_AF = '2' " & wStore_type & " AND TYPE_OUT = '1' GROUP BY LOT_NO,DRUG_ID ORDER BY DNAME")
        End If

        ' DisplayData clears and refills the list itself, so only the empty case clears it here.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label14.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            cmdPrint.Enabled = True
        Else
            ListView1.Items.Clear()
            Label14.Text = "จำนวน 0 รายการ"
            cmdPrint.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills ListView1 and a 13-column string table in the same row order; only FIELD1 to FIELD10
    ''' are assigned. The table becomes dsRpt's only table. The totals are then summed back from the
    ''' list's text.
    ''' </summary>
    Sub DisplayData(ByVal ds As DataSet)
        Dim dr As DataRow
        dim strLotNo as string() = nothing
        Dim dtPack1 As New DataTable
        Dim drNew As DataRow
        Dim i As Integer
        Dim vQty As String = ""
        Dim vSumPrice As Double
        Dim vSumPay As Double


            Dim FIELD1 As DataColumn
        Dim FIELD2 As DataColumn
        Dim FIELD3 As DataColumn
        Dim FIELD4 As DataColumn
        Dim FIELD5 As DataColumn
        Dim FIELD6 As DataColumn
        Dim FIELD7 As DataColumn
        Dim FIELD8 As DataColumn
        Dim FIELD9 As DataColumn
        Dim FIELD10 As DataColumn
        Dim FIELD11 As DataColumn
        Dim FIELD12 As DataColumn
        Dim FIELD13 As DataColumn


        ' The thirteen columns are all strings, so the numeric values stored later are held as
        ' text.
        dtPack1.Clear()

        FIELD1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        FIELD2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        FIELD3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        FIELD4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        FIELD5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        FIELD6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        FIELD7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        FIELD8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        FIELD9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        FIELD10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        FIELD11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        FIELD12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        FIELD13 = New DataColumn("FIELD13", Type.GetType("System.String"))


        dtPack1.Columns.Add(FIELD1)
        dtPack1.Columns.Add(FIELD2)
        dtPack1.Columns.Add(FIELD3)
        dtPack1.Columns.Add(FIELD4)
        dtPack1.Columns.Add(FIELD5)
        dtPack1.Columns.Add(FIELD6)
        dtPack1.Columns.Add(FIELD7)
        dtPack1.Columns.Add(FIELD8)
        dtPack1.Columns.Add(FIELD9)
        dtPack1.Columns.Add(FIELD10)
        dtPack1.Columns.Add(FIELD11)
        dtPack1.Columns.Add(FIELD12)
        dtPack1.Columns.Add(FIELD13)

        Try
            Dim vID As String = ""
            ListView1.Items.Clear()
            ' BeginUpdate suppresses repainting while rows are added; EndUpdate is reached only
            ' when the loop finishes without an exception.
            ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                vID = (i + 1).ToString
                Dim lvwPay As ListViewItem = ListView1.Items.Add(vID)
                If Not IsDBNull(dr("DNAME")) Then
                    lvwPay.SubItems.Add(dr("DNAME"))
                Else
                    lvwPay.SubItems.Add("")
                End If
                If Not IsDBNull(dr("LOT_NO")) Then
                    lvwPay.SubItems.Add(dr("LOT_NO"))
                Else
                    lvwPay.SubItems.Add("-")
                End If
                ' DATE_EXPIRED is treated as an eight-character yyyyMMdd string. Its year gets 543
                ' added before parsing, so 20250315 becomes 25680315. ParseExact uses the current
                ' culture, so how that year is read depends on that culture's calendar.
                If Not dr("DATE_EXPIRED") = "" Then
                    lvwPay.SubItems.Add(Date.ParseExact(CStr(CDbl(dr("DATE_EXPIRED").ToString.Substring(0, 4)) + 543) + dr("DATE_EXPIRED").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    lvwPay.SubItems.Add("")
                End If
                If Not IsDBNull(dr("AMOUNT_ALL")) Then
                    lvwPay.SubItems.Add(CInt(dr("AMOUNT_ALL")).ToString("#,##0"))
                Else
                    lvwPay.SubItems.Add("")
                End If
                If Not IsDBNull(dr("SUB_UNIT")) Then
                   ' The stored unit code is turned into its display name by a separate lookup for
                   ' each row.
                   lvwPay.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dr("SUB_UNIT")))
                Else
                    lvwPay.SubItems.Add("")
                End If
                If Not IsDBNull(dr("COST")) Then
                    lvwPay.SubItems.Add(CDbl(dr("COST")).ToString("#,##0.00"))
                Else
                    lvwPay.SubItems.Add("0.00")
                End If
                If Not IsDBNull(dr("PRICE")) Then
                    lvwPay.SubItems.Add(CDbl(dr("PRICE")).ToString("#,##0.00"))
                Else
                    lvwPay.SubItems.Add("0.00")
                End If
                    ' Even rows get a light stripe first, so any expiry colour below replaces it.
                    If (lvwPay.Index Mod 2 = 0) Then
                        lvwPay.BackColor = System.Drawing.Color.MintCream
                    End If
                    ' Both sides are yyyyMMdd numbers, so numeric order matches date order. Today
                    ' is shifted back 543 years before formatting to be comparable with the stored
                    ' value. The checks run from the nearest limit outward, so the first match
                    ' wins. Expired or due today is pink, within three months orange, and within
                    ' six months yellow.
                    If CInt(dr("DATE_EXPIRED")) <= CInt(Now.AddYears(-543).ToString("yyyyMMdd")) Then
                        lvwPay.BackColor = System.Drawing.Color.LightPink
                    ElseIf CInt(dr("DATE_EXPIRED")) <= CInt(Now.AddYears(-543).AddMonths(3).ToString("yyyyMMdd")) Then
                        lvwPay.BackColor = System.Drawing.Color.Orange
                    ElseIf CInt(dr("DATE_EXPIRED")) <= CInt(Now.AddYears(-543).AddMonths(6).ToString("yyyyMMdd")) Then
                        lvwPay.BackColor = System.Drawing.Color.Yellow
                    End If

                    ' Dropping the previous call's table here leaves dsRpt holding only this
                    ' call's dtPack1 at index 0 once the loop ends.
                    dsRpt.Tables.Clear()
                    drNew = dtPack1.NewRow

                    If CheckBox1.Checked = True Then
                        ' FIELD1 carries the store name only when the store filter is on, so the
                        ' report header matches the list.
                        drNew("FIELD1") = " (" & ClsBusiness.Lc_Business.SELECT_NAME_STORE_TYPE(cboCUP.SelectedValue) & ")"
                    Else
                    drNew("FIELD1") = ""
                    End If
                    ' The unit name has its abbreviation expanded to the full form before it is
                    ' shown in the report header.
                    drNew("FIELD2") = "หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    drNew("FIELD3") = vID
                    drNew("FIELD4") = dr("DNAME") & "(" & dr("LOT_NO") & ")"
                    drNew("FIELD5") = dr("LOT_NO")
                    ' This uses the same year shift and format as the list column but has no
                    ' empty-string guard, so an empty DATE_EXPIRED throws here and lands in the
                    ' Catch.
                    drNew("FIELD6") = Date.ParseExact(CStr(CDbl(dr("DATE_EXPIRED").ToString.Substring(0, 4)) + 543) + dr("DATE_EXPIRED").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    drNew("FIELD7") = CInt(dr("AMOUNT_ALL"))
                    drNew("FIELD8") = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dr("SUB_UNIT"))
                    drNew("FIELD9") = CDbl(dr("COST"))
                    drNew("FIELD10") = CDbl(dr("PRICE"))


                    dtPack1.Rows.Add(drNew)
            Next


            dsRpt.Tables.Add(dtPack1)
            ListView1.EndUpdate()
        Catch ex As Exception
            ' Exiting here skips the totals, and dsRpt keeps no table from this call.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try


        lblSumPriceAll.Text = "0.00"
        lblSumPayAll.Text = "0.00"
        ' The totals are summed from the formatted list text, such as "1,234.50", relying on
        ' implicit string-to-Double conversion. Sub-item 6 is the cost and 7 is the sale value.
        For i = 0 To ListView1.Items.Count - 1
            vSumPay += ListView1.Items(i).SubItems(6).Text
            vSumPrice += ListView1.Items(i).SubItems(7).Text
        Next
        ' lblSumPriceAll receives the cost total and lblSumPayAll the sale total.
        lblSumPriceAll.Text = vSumPay.ToString("#,##0.00")
        lblSumPayAll.Text = vSumPrice.ToString("#,##0.00")

    End Sub

    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Dim frm As New frmReportView
        Dim Param1 As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        ' The report definition is loaded from a Reports folder beside the executable.
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rpDrugStoreOut.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        ' The data source name has to match the dataset name defined inside the report file for
        ' the rows to bind.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When the test flag is "1" the report is prepared but the viewer is never shown;
        ' otherwise it opens modally.
        If ClsLicense.strForTest = "1" Then
        Else
            frm.ShowDialog()
        End If
    End Sub

End Class
