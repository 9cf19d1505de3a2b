' Lists active drug and supply items whose stock amount is at or below their warning level, shows
' them in ListView1 and builds a matching table for printing. Load sets up the columns and calls
' ShowData, which runs the query and hands a non-empty result to DisplayData. DisplayData fills
' the ListView and the report DataSet dsRpt in one pass. cmdPrint_Click reads the first table of
' dsRpt, so it relies on DisplayData having run first.
Imports Microsoft.Reporting.WinForms
Public Class frmDrugAmountWarning

    Dim tmpDIDSTD As String = "", tmpDNAME As String = "", tmpUNIT As String = ""
    Dim bCancelEdit As Boolean
    Dim CurrentSB As ListViewItem.ListViewSubItem
    Dim CurrentItem As ListViewItem
    Private CurrentReportDataSource = New ReportDataSource
    ''' <summary>
    ''' Holds the single report table that DisplayData builds and cmdPrint_Click binds to the
    ''' report.
    ''' </summary>
    Dim dsRpt As New DataSet

    Private Sub frmDrugAmountWarning_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        With ListView1
            .Columns.Add("ลำดับ", 25, HorizontalAlignment.Center)
            ' A width of 0 keeps each row's DIDSTD in the list without showing it.
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
            .Columns.Add("รายการยา/เวชภัณฑ์", 400, HorizontalAlignment.Left)
            .Columns.Add("จำนวนที่เหลือ", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 80, HorizontalAlignment.Left)

        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        Call ShowData()
    End Sub
    Private Sub ShowData()
        ' Left-joins the price list to stock amounts and keeps only STATUS '1' items with charge
        ' item codes 04, 03 or 17. Adding 0 to AMOUNT in HAVING forces a numeric comparison with
        ' AMOUNT_WARNING.
        Dim dsData As DataSet = Lc_Business.SELECT_TABLE("DIDSTD,DNAME,C.AMOUNT,C.UNIT,A.AMOUNT_WARNING,A.UNIT", " l_drugprice A LEFT JOIN d_drug_amount C ON(A.DIDSTD = C.DRUG_ID) ",
                                                         " WHERE A.STATUS = '1' AND A.CHARGEITEM IN('04','03','17') GROUP BY DIDSTD  HAVING AMOUNT+0 <= A.AMOUNT_WARNING ORDER BY DNAME")

        ' When nothing is at or below its warning level, the list is cleared and DisplayData is
        ' skipped, so dsRpt keeps whatever it held before.
        If dsData.Tables(0).Rows.Count > 0 Then
            Call DisplayData(dsData)
            Label30.Text = "จำนวน " & dsData.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Label30.Text = "จำนวน 0 รายการ"
        End If
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)

        Dim Rows() As String = Nothing, drow As DataRow
        Dim litem As ListViewItem
        Dim ID As String = ""

        Dim dt As New DataTable

        Dim myCol1, myCol2, myCol3, myCol4, myCol5, myCol6, myCol7, myCol8, myCol9, myCol10 As DataColumn
        Dim newDR As DataRow

        '--- Clear
        dt.Clear()

        ' There are ten string columns, but only FIELD1, FIELD2, FIELD4, FIELD5 and FIELD6 are
        ' filled below. The others stay null in every row.
        myCol1 = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        myCol2 = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        myCol3 = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        myCol4 = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        myCol5 = New DataColumn("FIELD5", System.Type.GetType("System.String"))
        myCol6 = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        myCol7 = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        myCol8 = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        myCol9 = New DataColumn("FIELD9", System.Type.GetType("System.String"))
        myCol10 = New DataColumn("FIELD10", System.Type.GetType("System.String"))

        dt.Columns.Add(myCol1)
        dt.Columns.Add(myCol2)
        dt.Columns.Add(myCol3)
        dt.Columns.Add(myCol4)
        dt.Columns.Add(myCol5)
        dt.Columns.Add(myCol6)
        dt.Columns.Add(myCol7)
        dt.Columns.Add(myCol8)
        dt.Columns.Add(myCol9)
        dt.Columns.Add(myCol10)

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For I As Integer = 0 To ds.Tables(0).Rows.Count - 1
                drow = ds.Tables(0).Rows(I)
                ' The running number is 1-based, so row index 0 shows as "1".
                ID = (I + 1).ToString

                litem = ListView1.Items.Add(ID)
                litem.SubItems.Add(drow.Item("DIDSTD"))

                If Not IsDBNull(drow.Item("DNAME")) Then
                    litem.SubItems.Add(drow.Item("DNAME"))
                Else
                    litem.SubItems.Add("")
                End If

                If Not IsDBNull(drow.Item("AMOUNT")) Then
                    ' The amount is shown with thousands separators and no decimals, so 1234.6
                    ' becomes "1,235". A null amount shows as "0".
                    litem.SubItems.Add(CType(drow.Item("AMOUNT"), Double).ToString("#,##0"))
                Else
                    litem.SubItems.Add("0")
                End If

                If Not IsDBNull(drow.Item("UNIT")) Then
                    litem.SubItems.Add(Lc_Business.SELECT_NAME_UNIT(drow.Item("UNIT")))
                Else
                    If Not IsDBNull(drow.Item("UNIT")) Then
                        litem.SubItems.Add(Lc_Business.SELECT_NAME_UNIT(drow.Item("UNIT")))
                    Else
                        litem.SubItems.Add("")
                    End If
                End If

                ' Rows at even indexes (the 1st, 3rd, 5th and so on) get a tinted background.
                If (litem.Index Mod 2 = 0) Then
                    litem.BackColor = Color.MintCream
                End If

                ' Clearing removes any table left by an earlier call, so only the dt added after
                ' the loop remains in dsRpt.
                dsRpt.Tables.Clear()

                newDR = dt.NewRow
                ' Every report row repeats the facility name from vHname, with the abbreviation
                ' "รพ.สต." written out in full.
                newDR.Item("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                newDR.Item("FIELD2") = ID
                newDR.Item("FIELD4") = drow.Item("DNAME")
                newDR.Item("FIELD5") = CType(drow.Item("AMOUNT"), Double).ToString("#,##0")
                newDR.Item("FIELD6") = Lc_Business.SELECT_NAME_UNIT(drow.Item("UNIT"))
                dt.Rows.Add(newDR)
            Next
            dsRpt.Tables.Add(dt)
            ListView1.EndUpdate()
        Catch ex As Exception
            ' An error inside the loop shows a message box titled Error002. Rows added before the
            ' error stay in the list.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim RptViewer As New frmReportView
        Dim RPHNO As ReportParameter = New ReportParameter("RateId")
        RptViewer.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDrugEmpty2.rdlc"
        RptViewer.ReportViewer1.LocalReport.DataSources.Clear()

        ' This name must match the dataset name used inside rptDrugEmpty2.rdlc, or the report
        ' cannot bind its data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)

        RptViewer.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When strForTest is "1", the viewer is set up but not shown.
        If strForTest = "1" Then
        Else
            RptViewer.ShowDialog()
        End If
    End Sub

End Class
