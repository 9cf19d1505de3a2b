' Shows the stock still on hand per drug lot, with cost and sale value and colour-coded expiry,
' and hands the same rows to a local RDLC report for printing. Load fills the store list and the
' ListView columns. Each radio-button click runs ShowData, which first refreshes zero costs in
' d_drug_in, then queries remaining stock for one category and passes the result to DisplayData.
' DisplayData fills the ListView and the totals, and rebuilds dsRpt as it goes. cmdPrint is
' enabled only after a query returns rows, so printing always reads a dsRpt that DisplayData has
' just rebuilt.
Imports Microsoft.Reporting.WinForms
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.Data.OleDb
Public Class frmRptDrugIn
    ''' <summary>
    ''' Holds the one report table built by DisplayData and read by cmdPrint_Click as Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Typed as Object, so Name and value are resolved at run time against the ReportDataSource it
    ''' holds.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource

    ''' <summary>
    ''' Printing starts disabled because dsRpt has no table until a query has returned rows.
    ''' </summary>
    Private Sub frmRptDrugIn_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmdPrint.Enabled = False

        ' The ListView column order fixes SubItems indexes: 0 is the running number, 8 is cost
        ' value and 9 is sale value, which DisplayData sums later.
        With ListView1
            .Columns.Add("ลำดับ", 50, HorizontalAlignment.Center)
            .Columns.Add("ชื่อยา", 200, HorizontalAlignment.Left)
            .Columns.Add("LOT NO", 100, HorizontalAlignment.Center)
            .Columns.Add("วันหมดอายุ", 100, HorizontalAlignment.Center)
            .Columns.Add("จำนวนที่มี", 100, HorizontalAlignment.Center)
            .Columns.Add("หน่วย", 100, HorizontalAlignment.Left)
            .Columns.Add("จำนวนบรรจุ", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วยย่อย", 120, HorizontalAlignment.Center)
            .Columns.Add("มูลค่าทุน", 150, HorizontalAlignment.Right)
            .Columns.Add("มูลค่าขาย", 150, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' Loads the stores with STATUS_AF = '1'. ROWID becomes cboCUP's SelectedValue, which
        ' ShowData uses as the STORE_TYPE filter.
        Dim dt1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,STORE_NAME", "d_drug_store", " WHERE STATUS_AF = '1' ORDER BY ROWID")
        ' With no store rows the store filter cannot be used, so both the combo and its checkbox
        ' are disabled.
        If dt1.Tables(0).Rows.Count > 0 Then
            With cboCUP
                .DataSource = dt1.Tables(0)
                .DisplayMember = "STORE_NAME"
                .ValueMember = "ROWID"
                .SelectedIndex = 0
            End With
        Else
            cboCUP.Enabled = False
            CheckBox1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Each of the five radio buttons reruns the same query routine, and ShowData picks the branch
    ''' from whichever one is checked.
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

    ''' <summary>
    ''' Clears the totals, recalculates zero costs, runs the category query and then fills the list
    ''' or empties it.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        Dim CONDITION As String = ""
        ' When CheckBox1 is ticked, the selected store's ROWID is added as an extra AND clause
        ' inside every branch's WHERE.
        If CheckBox1.Checked = True Then : CONDITION = " AND A.STORE_TYPE = '" & cboCUP.SelectedValue & "'"
        Else : CONDITION = ""
        End If

        lblSumPriceAll.Text = "0.00" : lblSumPayAll.Text = "0.00"
        Cursor.Current = Cursors.WaitCursor

        ' Before each query, rows whose COST is '0.00' get COST = AMOUNT_UNIT*UNIT_COST/AMOUNT to
        ' two places, with the thousands commas stripped. For example, 10*5/2 gives 25.00. This
        ' keeps the SUM of COST below from treating unpriced rows as zero.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_in", " COST = REPLACE(FORMAT((AMOUNT_UNIT*UNIT_COST)/AMOUNT,2),',','') ", " COST = '0.00' ")

        ' Every branch shares one column list. Remaining = AMOUNT - WITHDRAWAL; COST =
        ' remaining*COST; AMOUNT_ALL = remaining*AMOUNT_UNIT; PRICE =
        ' remaining*AMOUNT_UNIT*UNIT_PRICE. For example, 10-4 = 6 left with AMOUNT_UNIT 100, COST
        ' 25 and UNIT_PRICE 0.5 gives COST 150, AMOUNT_ALL 600 and PRICE 300. The +0 makes the
        ' remaining-stock test numeric, and the grouping gives one row per lot and drug.
        If RadioButton1.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,LOT_NO,DATE_EXPIRED,SUM(A.AMOUNT - A.WITHDRAWAL) AS AMOUNT,SUM((A.AMOUNT - A.WITHDRAWAL) * A.COST) AS COST,SUM(((A.AMOUNT - A.WITHDRAWAL) * A.AMOUNT_UNIT) * A.UNIT_PRICE) AS PRICE, A.SUB_UNIT,A.UNIT,SUM((A.AMOUNT - A.WITHDRAWAL) * A.AMOUNT_UNIT) AS AMOUNT_ALL ",
                                                      "d_drug_in A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD)",
                                                      " WHERE ((A.AMOUNT+0) - (A.WITHDRAWAL+0)) > 0  " & CONDITION & " GROUP BY LOT_NO,DRUG_ID ORDER BY DNAME")

        ElseIf RadioButton2.Checked = True Then
            ' The branches differ only in their CHARGEITEM filter.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,LOT_NO,DATE_EXPIRED,SUM(A.AMOUNT - A.WITHDRAWAL) AS AMOUNT,SUM((A.AMOUNT - A.WITHDRAWAL) * A.COST) AS COST,SUM(((A.AMOUNT - A.WITHDRAWAL) * A.AMOUNT_UNIT) * A.UNIT_PRICE) AS PRICE, A.SUB_UNIT,A.UNIT,SUM((A.AMOUNT - A.WITHDRAWAL) * A.AMOUNT_UNIT) AS AMOUNT_ALL ",
                                                     "d_drug_in A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD)",
                                                     " WHERE ((A.AMOUNT+0) - (A.WITHDRAWAL+0)) > 0 AND CHARGEITEM IN('04','03','17') " & CONDITION & " GROUP BY LOT_NO,DRUG_ID ORDER BY DNAME")
        ElseIf RadioButton3.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,LOT_NO,DATE_EXPIRED,SUM(A.AMOUNT - A.WITHDRAWAL) AS AMOUNT,SUM((A.AMOUNT - A.WITHDRAWAL) * A.COST) AS COST,SUM(((A.AMOUNT - A.WITHDRAWAL) * A.AMOUNT_UNIT) * A.UNIT_PRICE) AS PRICE, A.SUB_UNIT,A.UNIT,SUM((A.AMOUNT - A.WITHDRAWAL) * A.AMOUNT_UNIT) AS AMOUNT_ALL ",
                                                     "d_drug_in A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD)",
                                                     " WHERE ((A.AMOUNT+0) - (A.WITHDRAWAL+0)) > 0 AND CHARGEITEM IN('02','05') " & CONDITION & " GROUP BY LOT_NO,DRUG_ID ORDER BY DNAME")
        ElseIf RadioButton4.Checked = True Then
            ' This branch also restricts the first four characters of the drug code DIDSTD.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,LOT_NO,DATE_EXPIRED,SUM(A.AMOUNT - A.WITHDRAWAL) AS AMOUNT,SUM((A.AMOUNT - A.WITHDRAWAL) * A.COST) AS COST,SUM(((A.AMOUNT - A.WITHDRAWAL) * A.AMOUNT_UNIT) * A.UNIT_PRICE) AS PRICE, A.SUB_UNIT,A.UNIT,SUM((A.AMOUNT - A.WITHDRAWAL) * A.AMOUNT_UNIT) AS AMOUNT_ALL ",
                                                 "d_drug_in A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD)",
                                                 " WHERE ((A.AMOUNT+0) - (A.WITHDRAWAL+0)) > 0 AND CHARGEITEM IN('05') AND SUBSTR(DIDSTD,1,4) = '0504'  " & CONDITION & " GROUP BY LOT_NO,DRUG_ID ORDER BY DNAME")
        ElseIf RadioButton5.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,LOT_NO,DATE_EXPIRED,SUM(A.AMOUNT - A.WITHDRAWAL) AS AMOUNT,SUM((A.AMOUNT - A.WITHDRAWAL) * A.COST) AS COST,SUM(((A.AMOUNT - A.WITHDRAWAL) * A.AMOUNT_UNIT) * A.UNIT_PRICE) AS PRICE, A.SUB_UNIT,A.UNIT,SUM((A.AMOUNT - A.WITHDRAWAL) * A.AMOUNT_UNIT) AS AMOUNT_ALL ",
                                                        "d_drug_in A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD)",
                                                        " WHERE ((A.AMOUNT+0) - (A.WITHDRAWAL+0)) > 0 AND CHARGEITEM IN('10')  " & CONDITION & " GROUP BY LOT_NO,DRUG_ID ORDER BY DNAME")
        End If

        ' The row count is shown with thousands separators, so 1234 rows reads as 1,234.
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
    ''' Builds the ListView rows and the report table in one pass over the query rows, then totals
    ''' the two money columns from the ListView text.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim SumAll_PayAll As Double, SumAll_PriceAll As Double, ar As String() = Nothing, i As Integer, Num As String = ""

        ' All thirteen report columns are strings, but only FIELD1 to FIELD10 are filled below.
        Dim dt As New DataTable
        dt.Clear()
        Dim COL0, COL1, COL2, COL3, COL4, COL5, COL6, COL7, COL8, COL9, COL10, COL11, COL12 As DataColumn
        COL0 = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        COL1 = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        COL2 = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        COL3 = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        COL4 = New DataColumn("FIELD5", System.Type.GetType("System.String"))
        COL5 = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        COL6 = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        COL7 = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        COL8 = New DataColumn("FIELD9", System.Type.GetType("System.String"))
        COL9 = New DataColumn("FIELD10", System.Type.GetType("System.String"))
        COL10 = New DataColumn("FIELD11", System.Type.GetType("System.String"))
        COL11 = New DataColumn("FIELD12", System.Type.GetType("System.String"))
        COL12 = New DataColumn("FIELD13", System.Type.GetType("System.String"))

        dt.Columns.Add(COL0)
        dt.Columns.Add(COL1)
        dt.Columns.Add(COL2)
        dt.Columns.Add(COL3)
        dt.Columns.Add(COL4)
        dt.Columns.Add(COL5)
        dt.Columns.Add(COL6)
        dt.Columns.Add(COL7)
        dt.Columns.Add(COL8)
        dt.Columns.Add(COL9)
        dt.Columns.Add(COL10)
        dt.Columns.Add(COL11)
        dt.Columns.Add(COL12)

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(i)
                    Num = (i + 1).ToString
                    ' The running number Num is both the item text and the report's FIELD3, so the
                    ' list and the printout are numbered alike.
                    With ListView1.Items.Add(Num)
                        If Not IsDBNull(ds.Tables(0).Rows(i).Item("DNAME")) Then .SubItems.Add(ds.Tables(0).Rows(i).Item("DNAME")) Else .SubItems.Add("")
                        If Not IsDBNull(ds.Tables(0).Rows(i).Item("LOT_NO")) Then .SubItems.Add(ds.Tables(0).Rows(i).Item("LOT_NO")) Else .SubItems.Add("-")
                        ' DATE_EXPIRED is read as yyyyMMdd. Its year has 543 added before it is
                        ' parsed with the current culture. For example, "20240315" becomes 2567 &
                        ' "0315" = "25670315", which is then displayed as d MMM yyyy.
                        If ds.Tables(0).Rows(i).Item("DATE_EXPIRED") <> "" Then .SubItems.Add(Date.ParseExact(CDbl(ds.Tables(0).Rows(i).Item("DATE_EXPIRED").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(i).Item("DATE_EXPIRED").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")) Else .SubItems.Add("")
                        ' CInt rounds the summed quantities to whole numbers for display.
                        If Not IsDBNull(ds.Tables(0).Rows(i).Item("AMOUNT")) Then .SubItems.Add(CInt(ds.Tables(0).Rows(i).Item("AMOUNT")).ToString("#,##0")) Else .SubItems.Add("")
                        If Not IsDBNull(ds.Tables(0).Rows(i).Item("UNIT")) Then .SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(ds.Tables(0).Rows(i).Item("UNIT"))) Else .SubItems.Add("")
                        If Not IsDBNull(ds.Tables(0).Rows(i).Item("AMOUNT_ALL")) Then .SubItems.Add(CInt(ds.Tables(0).Rows(i).Item("AMOUNT_ALL")).ToString("#,##0")) Else .SubItems.Add("")
                        If Not IsDBNull(ds.Tables(0).Rows(i).Item("SUB_UNIT")) Then .SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(ds.Tables(0).Rows(i).Item("SUB_UNIT"))) Else .SubItems.Add("")
                        ' Missing money values show as 0.00 so that the totals loop can still
                        ' parse every row.
                        If Not IsDBNull(ds.Tables(0).Rows(i).Item("COST")) Then .SubItems.Add(CDbl(ds.Tables(0).Rows(i).Item("COST")).ToString("#,##0.00")) Else .SubItems.Add("0.00")
                        If Not IsDBNull(ds.Tables(0).Rows(i).Item("PRICE")) Then .SubItems.Add(CDbl(ds.Tables(0).Rows(i).Item("PRICE")).ToString("#,##0.00")) Else .SubItems.Add("0.00")

                        ' Even rows get a stripe colour, but any expiry colour below replaces it.
                        If .Index Mod 2 = 0 Then .BackColor = Color.MintCream

                        ' The stored date is compared as an integer against today shifted back 543
                        ' years. The first match wins: already due is pink, within three months is
                        ' orange and within six months is yellow. For example, with today at
                        ' 20240101 the limits are 20240101, 20240401 and 20240701, so a lot dated
                        ' 20240315 turns orange.
                        If CInt(ds.Tables(0).Rows(i).Item("DATE_EXPIRED")) <= CInt(Date.Now.AddYears(-543).ToString("yyyyMMdd")) Then
                            .BackColor = Color.LightPink
                        ElseIf CInt(ds.Tables(0).Rows(i).Item("DATE_EXPIRED")) <= CInt(Date.Now.AddYears(-543).AddMonths(3).ToString("yyyyMMdd")) Then
                            .BackColor = Color.Orange
                        ElseIf CInt(ds.Tables(0).Rows(i).Item("DATE_EXPIRED")) <= CInt(Date.Now.AddYears(-543).AddMonths(6).ToString("yyyyMMdd")) Then
                            .BackColor = Color.Yellow
                        End If
                    End With

                    ' dsRpt is emptied on each pass, and dt is attached once after the loop, so it
                    ' ends up holding exactly the one new table.
                    dsRpt.Tables.Clear()
                    Dim ROW As DataRow
                    ROW = dt.NewRow
                    ' FIELD1 carries the store name in brackets only when the store filter is on,
                    ' and is blank otherwise.
                    If CheckBox1.Checked = True Then
                        ROW("FIELD1") = " (" & ClsBusiness.Lc_Business.SELECT_NAME_STORE_TYPE(cboCUP.SelectedValue) & ")"
                    Else
                        ROW("FIELD1") = ""
                    End If

                    ' Replaces the abbreviated prefix in the unit name with its longer form for
                    ' the report heading.
                    ROW("FIELD2") = "หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    ROW("FIELD3") = Num
                    ' The report shows name and lot together, such as "NAME (LOT)", rather than in
                    ' separate columns.
                    ROW("FIELD4") = .Item("DNAME") & " (" & .Item("LOT_NO") & ")"
                    ROW("FIELD5") = .Item("AMOUNT")
                    ROW("FIELD6") = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(.Item("UNIT"))
                    ROW("FIELD7") = CInt(.Item("AMOUNT_ALL"))
                    ROW("FIELD8") = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(.Item("SUB_UNIT"))
                    ROW("FIELD9") = CDbl(.Item("COST"))
                    ROW("FIELD10") = CDbl(.Item("PRICE"))
                    dt.Rows.Add(ROW)
                End With
            Next
            ' The table is attached only after every row is built. If an exception is thrown, the
            ' catch below shows it and skips the totals.
            dsRpt.Tables.Add(dt)
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        lblSumPriceAll.Text = "0.00" : lblSumPayAll.Text = "0.00"
        ' The totals are parsed back from the formatted ListView text. Index 8 is cost value,
        ' summed into lblSumPriceAll, and index 9 is sale value, summed into lblSumPayAll.
        For i = 0 To ListView1.Items.Count - 1
            SumAll_PriceAll += CDbl(ListView1.Items(i).SubItems(8).Text)
            SumAll_PayAll += CDbl(ListView1.Items(i).SubItems(9).Text)
        Next
        lblSumPriceAll.Text = SumAll_PriceAll.ToString("#,##0.00")
        lblSumPayAll.Text = SumAll_PayAll.ToString("#,##0.00")
    End Sub

    ''' <summary>
    ''' Binds dsRpt's table to rpDrugStoreIn.rdlc in the Reports folder under the start-up path,
    ''' then shows the viewer dialog.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Dim frm As New frmReportView
        Dim reportParameter As New ReportParameter("RateId")
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rpDrugStoreIn.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        ' This name must match the dataset name defined inside the RDLC file, or the report finds
        ' no data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When the license flag strForTest is "1", the report is set up but the dialog is never
        ' shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            frm.ShowDialog()
        End If
    End Sub

End Class
