' Works out the stock left per drug and lot up to a chosen date, stores it in d_drug_in.AMOUNT_AF,
' and lists, totals and prints it per drug. cmdProcess_Click rebuilds AMOUNT_AF and then calls
' ShowData. ShowData, which the opt1 to opt4 clicks also call, reads the stored amounts grouped by
' drug under a charge-item filter and passes them to DisplayData. DisplayData fills the ListView,
' sums the cost and sale columns, and rebuilds dsRpt, the table that cmdPrint_Click hands to the
' report viewer. Printing therefore shows whatever DisplayData last produced, and it stays
' disabled until a query returns rows.
Imports Microsoft.Reporting.WinForms
Public Class frmDrugAmountTotal

    ''' <summary>
    ''' Holds the one report table built by DisplayData; cmdPrint_Click reads Tables(0), so
    ''' DisplayData must have run before printing.
    ''' </summary>
    Private dsRpt As New DataSet
    ''' <summary>
    ''' Declared As Object, so the Name and value assignments in cmdPrint_Click are late-bound, and
    ''' the same instance is reused for every print.
    ''' </summary>
    Private CurrentReportDataSource As Object = New ReportDataSource
    ''' <summary>
    ''' Sets up the list columns and the store picker; printing stays off until ShowData finds rows.
    ''' </summary>
    Private Sub frmDrugAmountTotal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdPrint.Enabled = False
        With ListView1
            .Columns.Add("ลำดับ", 50, HorizontalAlignment.Center)
            .Columns.Add("ชื่อยา", 200, HorizontalAlignment.Left)
            .Columns.Add("จำนวนที่เหลือ", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 100, HorizontalAlignment.Center)
            .Columns.Add("มูลค่าทุน", 100, HorizontalAlignment.Right)
            .Columns.Add("มูลค่าขาย", 100, HorizontalAlignment.Right)
            ' A zero width keeps the drug ID in each row without showing it.
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' Only stores with STATUS_AF '1' are offered, in ROWID order, and the first one is
        ' preselected.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,STORE_NAME", "d_drug_store", " WHERE STATUS_AF = '1' ORDER BY ROWID")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboCUP
                .DataSource = ds.Tables(0)
                .DisplayMember = "STORE_NAME"
                .ValueMember = "ROWID"
                .SelectedIndex = 0
            End With
        Else
            ' With no stores to choose, the checkbox that applies the store filter is disabled as
            ' well.
            cboCUP.Enabled = False
            CheckBox1.Enabled = False
        End If

    End Sub

    Private Sub AdjustData()
        Dim strDIDSTD, strLOTNO, strWDNO, strAM As String
        Dim dsw As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD,A.LOT_NO,A.WITHDRAW_NO,SUM(AMOUNT) AS S_AMOUNT,USED", "m_drug_opd A JOIN d_drug_withdraw B ON(A.DIDSTD = B.DRUG_ID AND A.LOT_NO = B.LOT_NO AND A.WITHDRAW_NO = B.WITHDRAW_NO) ", " WHERE A.STATUS_AF <> '8' GROUP BY DIDSTD,A.LOT_NO,A.WITHDRAW_NO HAVING SUM(AMOUNT) <> USED")
        If dsw.Tables(0).Rows.Count > 1 Then
            For i As Integer = 0 To dsw.Tables(0).Rows.Count - 1
                strDIDSTD = dsw.Tables(0).Rows(i)("DIDSTD")
                strLOTNO = dsw.Tables(0).Rows(i)("LOT_NO")
                strWDNO = dsw.Tables(0).Rows(i)("WITHDRAW_NO")
                strAM = dsw.Tables(0).Rows(i)("S_AMOUNT")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = '" & strAM & "'", " DRUG_ID = '" & strDIDSTD & "' AND LOT_NO = '" & strLOTNO & "' AND WITHDRAW_NO = '" & strWDNO & "'")
            Next
        End If


    End Sub

    ''' <summary>
    ''' Recomputes the remaining amount of each drug lot as received minus type-2 withdrawals minus
    ''' recorded usage, all up to the picker date, and saves it before refreshing the list.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        ' Every lot starts at zero, so a lot the query below skips, such as one with WITHDRAWAL
        ' not below AMOUNT, keeps AMOUNT_AF 0.
        ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("d_drug_in", "AMOUNT_AF = '0'")


        ' The same store condition is appended to both the receipt query and the type-2 withdrawal
        ' query.
        If CheckBox1.Checked = True Then
            tmpSQL = " AND C.STORE_TYPE = '" & cboCUP.SelectedValue & "'"
        Else
            tmpSQL = ""
        End If
        ' The cutoff takes the picker's yyyyMMdd text, subtracts 543 from its first four digits
        ' and appends month and day; a value rendered as 25670315 becomes 20240315. Receipts are
        ' summed per drug and lot.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("C.DRUG_ID,SUM(C.AMOUNT_ALL) AS SUm_AMOUNT,LOT_NO", "d_drug_in C JOIN l_drugprice B ON(C.DRUG_ID = B.DIDSTD) JOIN d_input_no D ON(C.REGIS_NO = D.REGIS_NO)", " WHERE DATE_IN <= '" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "'" & tmpSQL & " AND (C.WITHDRAWAL < C.AMOUNT) GROUP BY DIDSTD,LOT_NO ")
        If ds.Tables(0).Rows.Count > 0 Then
            Dim strDIDSTD, strLOTNO As String
            Dim AM_Withdraw, AM_AMOUNT, AM_Use As Integer

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                strDIDSTD = ds.Tables(0).Rows(i)("DRUG_ID")
                strLOTNO = ds.Tables(0).Rows(i)("LOT_NO")
                AM_AMOUNT = 0
                AM_Withdraw = 0
                AM_AMOUNT = ds.Tables(0).Rows(i)("SUm_AMOUNT")

                ' Type '2' withdrawals of this drug and lot up to the cutoff are subtracted; when
                ' there are none, no row comes back and nothing is subtracted.
                Dim dsw As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("C.DRUG_ID,SUM(C.AMOUNT_ALL) AS SUm_AMOUNT", "d_drug_withdraw C JOIN l_drugprice B ON(C.DRUG_ID = B.DIDSTD) JOIN d_withdraw_no D ON(C.WITHDRAW_NO = D.WITHDRAW_NO)", " WHERE DATE_OUT <= '" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "'" & tmpSQL & " AND C.DRUG_ID  = '" & strDIDSTD & "' AND C.LOT_NO  = '" & strLOTNO & "'  AND TYPE_OUT = '2' GROUP BY DIDSTD ")
                If dsw.Tables(0).Rows.Count > 0 Then
                    AM_AMOUNT = AM_AMOUNT - CInt(dsw.Tables(0).Rows(0)("SUm_AMOUNT"))
                End If

                ' Usage counts the USED of withdrawals that match m_drug_opd rows dated on or
                ' before the cutoff by both DATE_OUT and DATE_SERV, leaving out rows whose
                ' STATUS_AF is '8'.
                Dim ds_WD As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("C.DRUG_ID,SUM(C.USED) AS SUm_AMOUNT", "d_drug_withdraw C JOIN d_withdraw_no D ON(C.WITHDRAW_NO = D.WITHDRAW_NO) JOIN m_drug_opd F ON(C.LOT_NO = F.LOT_NO AND C.WITHDRAW_NO = F.WITHDRAW_NO AND C.DRUG_ID = F.DIDSTD)", " WHERE DATE_OUT <= '" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "'  AND DATE_SERV <= '" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "'" & tmpSQL & " AND C.DRUG_ID  = '" & strDIDSTD & "' AND C.LOT_NO  = '" & strLOTNO & "'  AND F.STATUS_AF <> '8' GROUP BY C.DRUG_ID ")
                If ds_WD.Tables(0).Rows.Count > 0 Then
                    AM_AMOUNT = AM_AMOUNT - CInt(ds_WD.Tables(0).Rows(0)("SUm_AMOUNT"))
                    ' With 100 received, 30 withdrawn as type 2 and 80 used, the result is -10;
                    ' when CheckBox2 is checked it is stored as 0, otherwise as -10. The clamp
                    ' only applies when a usage row was found.
                    If CheckBox2.Checked = True Then
                        If AM_AMOUNT < 0 Then
                            AM_AMOUNT = 0
                        Else
                            AM_AMOUNT = AM_AMOUNT

                        End If
                    End If

                End If

                ' Updates every d_drug_in row with this drug and lot, so all receipts of the lot
                ' get the same computed value.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_in", "AMOUNT_AF = '" & AM_AMOUNT & "'", "DRUG_ID = '" & strDIDSTD & "' AND LOT_NO = '" & strLOTNO & "'")


            Next

        End If
        ' Refreshes the list from the amounts just stored.
        ShowData()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Lists the stored AMOUNT_AF per drug under the charge-item filter chosen by opt1 to opt4,
    ''' without recomputing, and hands the result to DisplayData.
    ''' </summary>
    Private Sub ShowData()
        Cursor.Current = Cursors.WaitCursor
        Dim tmpTC As String = ""
        Dim tmpSQL_S As String = ""

        If CheckBox1.Checked = True Then
            tmpTC = " AND C.STORE_TYPE = '" & cboCUP.SelectedValue & "'"
        Else
            tmpTC = ""
        End If

        ' opt4 adds no WHERE clause, so every charge item is listed; if no option is checked,
        ' tmpSQL_S stays empty with the same effect.
        If opt1.Checked = True Then
            tmpSQL_S = "  WHERE B.CHARGEITEM IN('04','03','17')"
        ElseIf opt2.Checked = True Then
            tmpSQL_S = "  WHERE B.CHARGEITEM IN('10')"
        ElseIf opt3.Checked = True Then
            tmpSQL_S = "  WHERE B.CHARGEITEM IN('10','05','10')"
        ElseIf opt4.Checked = True Then
            tmpSQL_S = " "
        End If


        ' Both totals are reset here, so an empty result or a failure in DisplayData leaves them
        ' at 0.00.
        lblSumPriceAll.Text = "0.00"
        lblSumPayAll.Text = "0.00"
        ' Cost and sale value are summed per drug in SQL as unit cost or unit price times
        ' AMOUNT_AF; for example, lots of 10 at 2.50 and 5 at 3.00 give a cost of 40.00.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.DRUG_ID AS DIDSTD,B.DNAME, SUM(AMOUNT_AF) AS AMOUNT,A.SUB_UNIT AS UNIT,SUM(A.UNIT_COST*AMOUNT_AF) AS D_COST,SUM(A.UNIT_PRICE*AMOUNT_AF) AS DRUG_PRICE,B.CHARGEITEM", "d_drug_in A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD) ", " " & tmpSQL_S & "  GROUP BY A.DRUG_ID ORDER BY DNAME")
            If ds.Tables(0).Rows.Count > 0 Then
                Call DisplayData(ds)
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
    ''' Fills the ListView and builds the report table dt from the same rows. dt has 13 string
    ''' columns, of which the loop fills FIELD1 to FIELD4 and FIELD7 to FIELD10.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim dt As New DataTable
        Dim drow As DataRow
        dt.Clear()

        Dim Col1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim Col2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim Col3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim Col4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim Col5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim Col6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim Col7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim Col8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim Col9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim Col10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim Col11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim Col12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim Col13 As New DataColumn("FIELD13", Type.GetType("System.String"))


        dt.Columns.Add(Col1)
        dt.Columns.Add(Col2)
        dt.Columns.Add(Col3)
        dt.Columns.Add(Col4)
        dt.Columns.Add(Col5)
        dt.Columns.Add(Col6)
        dt.Columns.Add(Col7)
        dt.Columns.Add(Col8)
        dt.Columns.Add(Col9)
        dt.Columns.Add(Col10)
        dt.Columns.Add(Col11)
        dt.Columns.Add(Col12)
        dt.Columns.Add(Col13)

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            Dim NumRows As String = ""

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                drow = ds.Tables(0).Rows(i)
                NumRows = (i + 1).ToString
                ' NumRows is the 1-based sequence number and is also used as FIELD3 in the report.
                Dim lvw As ListViewItem = ListView1.Items.Add(NumRows)
                If IsDBNull(drow("DNAME")) = False Then
                    lvw.SubItems.Add(drow("DNAME"))
                Else
                    lvw.SubItems.Add("")
                End If
                If IsDBNull(drow("AMOUNT")) = False Then
                    lvw.SubItems.Add(CInt(drow("AMOUNT")).ToString("#,##0"))
                Else
                    lvw.SubItems.Add("")
                End If
                If IsDBNull(drow("UNIT")) = False Then
                    ' The unit name is looked up through SELECT_NAME_UNIT, one call per row, and
                    ' again for the report row below.
                    lvw.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(drow("UNIT")))
                Else
                    lvw.SubItems.Add("")
                End If

                If IsDBNull(drow("D_COST")) = False Then
                    lvw.SubItems.Add(CDbl(drow("D_COST")).ToString("#,##0.00"))
                Else
                    ' A null value shows as 0.00 rather than empty, so the totals loop below
                    ' always reads a number.
                    lvw.SubItems.Add("0.00")
                End If


                If IsDBNull(drow("DRUG_PRICE")) = False Then
                    lvw.SubItems.Add(CDbl(drow("DRUG_PRICE")).ToString("#,##0.00"))
                Else
                    lvw.SubItems.Add("0.00")
                End If
                If IsDBNull(drow("DIDSTD")) = False Then
                    lvw.SubItems.Add(drow("DIDSTD"))
                Else
                    lvw.SubItems.Add("")
                End If
                ' Items with an even index are shaded, which is display numbers 1, 3, 5 and so on.
                If lvw.Index Mod 2 = 0 Then
                    lvw.BackColor = Color.MintCream
                End If

                ' Cleared on each pass so that, after the loop, dsRpt holds only dt.
                dsRpt.Tables.Clear()
                Dim Row1 As DataRow = dt.NewRow
                ' The title and the unit header are repeated on every report row; the title uses
                ' the selected store name even when the store filter is unchecked.
                Row1("FIELD1") = "รายงานจำนวนยาและเวชภัณฑ์คงคลัง " & ClsBusiness.Lc_Business.SELECT_NAME_STORE_TYPE(cboCUP.SelectedValue) & ""
                Row1("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine & "ประมวลผลถึงวันที่  " & DateTimePicker2.Value.ToString("d MMM yyyy") & " "
                Row1("FIELD3") = NumRows
                Row1("FIELD4") = drow("DNAME")
                Row1("FIELD7") = drow("AMOUNT")
                Row1("FIELD8") = ClsBusiness.Lc_Business.SELECT_NAME_UNIT(drow("UNIT"))
                Row1("FIELD9") = drow("D_COST")
                Row1("FIELD10") = drow("DRUG_PRICE")
                dt.Rows.Add(Row1)

            Next

            ' dt is added once, after all rows. If an exception occurs, Exit Sub skips both this
            ' and the totals, and the labels keep the 0.00 set by ShowData.
            dsRpt.Tables.Add(dt)
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Dim SumPriceTotal As Double = 0
        Dim SumPayTotal As Double = 0
        lblSumPriceAll.Text = "0.00"
        lblSumPayAll.Text = "0.00"
        ' Totals are read back from the formatted text of subitems 4 (cost) and 5 (sale), which is
        ' implicitly converted to Double.
        For c = 0 To ListView1.Items.Count - 1
            SumPriceTotal = SumPriceTotal + ListView1.Items(c).SubItems(4).Text
            SumPayTotal = SumPayTotal + ListView1.Items(c).SubItems(5).Text
        Next
        lblSumPriceAll.Text = SumPriceTotal.ToString("#,##0.00")
        lblSumPayAll.Text = SumPayTotal.ToString("#,##0.00")
    End Sub

    Private Sub opt1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt1.Click
        ShowData()
    End Sub

    Private Sub opt2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt2.Click
        ShowData()
    End Sub

    Private Sub opt3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt3.Click
        ShowData()
    End Sub

    Private Sub opt4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt4.Click
        ShowData()
    End Sub

    ''' <summary>
    ''' Shows the rptDrugUsed2 local report bound to the table that DisplayData built last.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click

        Dim myReport As New frmReportView
        Dim prmReport As New ReportParameter("RateId")

        myReport.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDrugUsed2.rdlc"
        myReport.ReportViewer1.LocalReport.DataSources.Clear()
        ' ReportViewer binds a data source by name, so this name has to match the dataset name
        ' defined in the rdlc file.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        myReport.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' The dialog is not shown when ClsLicense.strForTest is "1".
        If Not ClsLicense.strForTest = "1" Then
            myReport.ShowDialog()
        End If

    End Sub

End Class
