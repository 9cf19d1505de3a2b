' Handles deleting lab entries and building the per-charge-item cost summary shown in ListView13.
' cmdLabDel_Click either soft-deletes lab rows in m_lab and reloads ListView9, or only drops the
' selected list rows, and then recomputes the lab total. SumChargeItem groups the rows of
' ListView3, ListView4, ListView9 and ListView10 by charge item code into ListView13 and
' accumulates price, pay and cost into the form-level tmpSumPriceAll, tmpSumPayAll and tmpCOSTALL.
' When the accumulated cost is not positive, it reloads saved charges from m_charge_opd through
' DisplayDataView13. These methods share the form state sSEQ, tmpPID, tmpDRowID and tmpUpdate.
Imports Microsoft.VisualBasic
Imports System.Windows.Forms.MessageBox
Imports DPUruNet
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms
Imports MySql.Data.MySqlClient


Partial Public Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Removes lab rows and refreshes txtSumLabPrice from whatever remains in ListView9.
    ''' </summary>
    Private Sub cmdLabDel_Click(sender As System.Object, e As System.EventArgs) Handles cmdLabDel.Click

        Dim i, j As Integer
        Dim msg As String
        Dim tmpDate As String
        Dim ds, ds2 As DataSet

        ' When tmpUpdate is True the rows exist in m_lab, so the delete goes to the database.
        ' Otherwise only the selected rows are removed from the list and nothing is written.
        If tmpUpdate = True Then
            msg = "การลบข้อมูล LAB จะมีผลต่อผลสรุปยอดค่าใช้จ่าย ต้องกลับไปคำนวณค่าใช้จ่ายใหม่ " & _
                    "ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ "
            ' Answering No leaves both the database and the list untouched, because nothing has
            ' been changed before this point.
            If MessageBox.Show(msg, vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = _
                            System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            ' Treats the first four characters of the server date string as a year, subtracts 543
            ' from it and appends the next ten characters. The string must be at least fourteen
            ' characters long, or Substring throws.
            tmpDate = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & "" & _
                    ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
            '***ลบสถานะ Record ก่อน
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_lab", " STATUS_AF = '8', D_UPDATE = '" & MySqlHelper.EscapeString(tmpDate) & "',USER_REC = '" & MySqlHelper.EscapeString(Convert.ToString(vUSERID)) & "' ", _
                                            "ROWID = '" & MySqlHelper.EscapeString(Convert.ToString(tmpDRowID)) & "'")

            ' This lookup runs after the row has been marked with status 8 but does not filter on
            ' status, so the row is still found. If it is a LAB_TYPE '2' row, its LAB_CODE is
            ' matched against LAB_PROFILE to mark every row in the same SEQ that belongs to it.
            ds2 = ClsBusiness.Lc_Business.SELECT_TABLE(" LAB_CODE ", " m_lab ", " WHERE ROWID = '" & MySqlHelper.EscapeString(Convert.ToString(tmpDRowID)) & "' AND LAB_TYPE = '2' ")
            If ds2.Tables(0).Rows.Count > 0 Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_lab", " STATUS_AF = '8', D_UPDATE = '" & MySqlHelper.EscapeString(tmpDate) & "',USER_REC = '" & MySqlHelper.EscapeString(Convert.ToString(vUSERID)) & "' ", _
                                                " SEQ = '" & MySqlHelper.EscapeString(Convert.ToString(sSEQ)) & "' AND LAB_PROFILE = '" & MySqlHelper.EscapeString(Convert.ToString(ds2.Tables(0).Rows(0)("LAB_CODE"))) & "'")
                'ลบ item ย่อย
            End If

            ' Reloads only rows that are not marked 8, of types 1 and 2, for this SEQ and patient.
            ' With no such rows the list is cleared, so the total below becomes 0.00.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_lab ", " WHERE SEQ = '" & MySqlHelper.EscapeString(Convert.ToString(sSEQ)) & "' AND PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND STATUS_AF <> '8' AND LAB_TYPE IN('1','2') ")
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayDataView9(ds)
            Else
                ListView9.Items.Clear()
            End If
        Else
            ' Iterates from the end so that RemoveAt does not shift the indexes of items still to
            ' be visited.
            For i = ListView9.Items.Count - 1 To 0 Step -1
                If ListView9.Items(i).Selected = True Then
                    ListView9.Items.RemoveAt(i)
                End If
            Next
        End If

        ' Column 2 holds each lab row's price. CDbl throws if that text is not numeric. For
        ' example, prices 100 and 1150.5 give "1,250.50".
        Dim sumsum As Double = 0
        If ListView9.Items.Count = 0 Then
            sumsum = 0
        Else
            For i = 0 To ListView9.Items.Count - 1
                sumsum += CDbl(ListView9.Items(i).SubItems(2).Text)
            Next
        End If
        txtSumLabPrice.Text = sumsum.ToString("#,##0.00")

    End Sub

    ''' <summary>
    ''' Appends summary rows to the existing contents of ListView13, one per charge item code and
    ''' per source list with at least one match. A code found in all four lists therefore yields
    ''' four rows. Each row holds code, name, "000000", count, price, pay and cost, and the last
    ''' three are later summed into the totals.
    ''' </summary>
    Private Sub SumChargeItem()

        Dim dsChargeItem, ds As DataSet
        Dim vItemCode, vDisplayCode As String
        Dim vCount, mCount, s As Integer
        Dim vSumPrice, vSumPayPrice, vCostPrice As Double

        lblSumPriceAll.Text = "0.00"
        lblSumPayAll.Text = "0.00"

        tmpCOSTALL = "0.00"
        tmpSumPriceAll = 0
        tmpSumPayAll = 0
        tmpCOSTALL = 0
        s = 0

        ' The charge item codes come back in code order, which fixes the order of the summary
        ' rows. With no codes nothing is appended, but the totals below are still computed over
        ' ListView13.
        dsChargeItem = ClsBusiness.Lc_Business.SELECT_TABLE("CHARGEITEm_CODE", "l_chargeitem", "ORDER BY CHARGEITEm_CODE")
        If dsChargeItem.Tables(0).Rows.Count > 0 Then
            vItemCode = ""
            vSumPrice = 0
            vSumPayPrice = 0
            vCostPrice = 0
            vCount = 0

            For i = 0 To dsChargeItem.Tables(0).Rows.Count - 1
                vItemCode = dsChargeItem.Tables(0).Rows(i)("CHARGEITEm_CODE")

                'DRUG
                For ii = 0 To ListView3.Items.Count - 1
                    ' In ListView3 the charge code is column 7 and price, pay and cost are columns
                    ' 3, 4 and 5. s keeps the last matching index plus one, so s > 0 only means
                    ' there was at least one match.
                    If ListView3.Items(ii).SubItems(7).Text = vItemCode Then
                        vSumPrice += CDbl(ListView3.Items(ii).SubItems(3).Text)
                        vSumPayPrice += CDbl(ListView3.Items(ii).SubItems(4).Text)
                        vCostPrice += CDbl(ListView3.Items(ii).SubItems(5).Text)
                        vCount += 1
                        s = ii + 1
                    End If
                Next
                If s > 0 Then
                    Dim ListItem As ListViewItem
                    ListItem = New ListViewItem
                    ListItem.UseItemStyleForSubItems = False
                    ListItem.Text = vItemCode
                    ListItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_CHARGEITEM(vItemCode))
                    ListItem.SubItems.Add("000000")
                    ListItem.SubItems.Add(vCount)
                    ListItem.SubItems.Add(vSumPrice.ToString("#,##0.00")) 'รวมราคา
                    ListItem.SubItems.Add(vSumPayPrice.ToString("#,##0.00"))
                    ListItem.SubItems.Add(vCostPrice.ToString("#,##0.00"))
                    ListView13.Items.Add(ListItem)
                    ' The loop body only ever touches the new item, so it applies the same shading
                    ' on each pass. Even-indexed rows get Honeydew on all seven cells, which is
                    ' needed because UseItemStyleForSubItems is False.
                    For xx = 0 To ListView13.Items.Count - 1
                        If ListItem.Index Mod 2 = 0 Then
                            ListItem.BackColor = Color.Honeydew
                            ListItem.SubItems(0).BackColor = Color.Honeydew
                            ListItem.SubItems(1).BackColor = Color.Honeydew
                            ListItem.SubItems(2).BackColor = Color.Honeydew
                            ListItem.SubItems(3).BackColor = Color.Honeydew
                            ListItem.SubItems(4).BackColor = Color.Honeydew
                            ListItem.SubItems(5).BackColor = Color.Honeydew
                            ListItem.SubItems(6).BackColor = Color.Honeydew
                        End If
                    Next
                End If
                ' Clears the accumulators so that this list's sums do not carry into the next
                ' list's row for the same code.
                vSumPrice = 0
                vSumPayPrice = 0
                vCostPrice = 0
                vCount = 0
                s = 0

                For ii = 0 To ListView4.Items.Count - 1
                    ' In ListView4 the code is column 9 and the amounts are columns 4, 5 and 6.
                    If ListView4.Items(ii).SubItems(9).Text = vItemCode Then
                        vSumPrice += CDbl(ListView4.Items(ii).SubItems(4).Text)
                        vSumPayPrice += CDbl(ListView4.Items(ii).SubItems(5).Text)
                        vCostPrice += CDbl(ListView4.Items(ii).SubItems(6).Text)
                        vCount += 1
                        s = ii + 1
                    End If
                Next
                If s > 0 Then
                    Dim ListItem As ListViewItem
                    ListItem = New ListViewItem
                    ListItem.UseItemStyleForSubItems = False
                    ListItem.Text = vItemCode
                    ListItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_CHARGEITEM(vItemCode))
                    ListItem.SubItems.Add("000000")
                    ListItem.SubItems.Add(vCount)
                    ListItem.SubItems.Add(vSumPrice.ToString("#,##0.00")) 'รวมราคา
                    ListItem.SubItems.Add(vSumPayPrice.ToString("#,##0.00"))
                    ListItem.SubItems.Add(vCostPrice.ToString("#,##0.00"))
                    ListView13.Items.Add(ListItem)
                    For xx = 0 To ListView13.Items.Count - 1
                        If ListItem.Index Mod 2 = 0 Then
                            ListItem.BackColor = Color.Honeydew
                            ListItem.SubItems(0).BackColor = Color.Honeydew
                            ListItem.SubItems(1).BackColor = Color.Honeydew
                            ListItem.SubItems(2).BackColor = Color.Honeydew
                            ListItem.SubItems(3).BackColor = Color.Honeydew
                            ListItem.SubItems(4).BackColor = Color.Honeydew
                            ListItem.SubItems(5).BackColor = Color.Honeydew
                            ListItem.SubItems(6).BackColor = Color.Honeydew
                        End If
                    Next
                End If
                '***LAB PRICE'
                vSumPrice = 0
                vSumPayPrice = 0
                vCostPrice = 0
                vCount = 0
                s = 0

                For ii = 0 To ListView9.Items.Count - 1
                    ' In ListView9 the code is column 8 and the amounts are columns 2, 3 and 4.
                    ' Column 2 is the same price column that cmdLabDel_Click totals.
                    If ListView9.Items(ii).SubItems(8).Text = vItemCode Then
                        vSumPrice += CDbl(ListView9.Items(ii).SubItems(2).Text)
                        vSumPayPrice += CDbl(ListView9.Items(ii).SubItems(3).Text)
                        vCostPrice += CDbl(ListView9.Items(ii).SubItems(4).Text)
                        vCount += 1
                        s = ii + 1
                    End If
                Next

                If s > 0 Then
                    Dim ListItem As ListViewItem
                    ListItem = New ListViewItem
                    ListItem.UseItemStyleForSubItems = False
                    ListItem.Text = vItemCode
                    ListItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_CHARGEITEM(vItemCode))
                    ListItem.SubItems.Add("000000")
                    ListItem.SubItems.Add(vCount)
                    ListItem.SubItems.Add(vSumPrice.ToString("#,##0.00")) 'รวมราคา
                    ListItem.SubItems.Add(vSumPayPrice.ToString("#,##0.00"))
                    ListItem.SubItems.Add(vCostPrice.ToString("#,##0.00"))
                    ListView13.Items.Add(ListItem)
                    For xx = 0 To ListView13.Items.Count - 1
                        If ListItem.Index Mod 2 = 0 Then
                            ListItem.BackColor = Color.Honeydew
                            ListItem.SubItems(0).BackColor = Color.Honeydew
                            ListItem.SubItems(1).BackColor = Color.Honeydew
                            ListItem.SubItems(2).BackColor = Color.Honeydew
                            ListItem.SubItems(3).BackColor = Color.Honeydew
                            ListItem.SubItems(4).BackColor = Color.Honeydew
                            ListItem.SubItems(5).BackColor = Color.Honeydew
                            ListItem.SubItems(6).BackColor = Color.Honeydew
                        End If
                    Next
                End If

                'Other PRICE
                vSumPrice = 0
                vSumPayPrice = 0
                vCostPrice = 0
                vSumPayPrice = 0
                vCount = 0
                s = 0

                For ii = 0 To ListView10.Items.Count - 1
                    ' In ListView10 the code is column 5 and the amounts are columns 2, 3 and 4.
                    If ListView10.Items(ii).SubItems(5).Text = vItemCode Then
                        vSumPrice += CDbl(ListView10.Items(ii).SubItems(2).Text)
                        vSumPayPrice += CDbl(ListView10.Items(ii).SubItems(3).Text)
                        vCostPrice += CDbl(ListView10.Items(ii).SubItems(4).Text)
                        vCount += 1
                        s = ii + 1
                    End If
                Next

                If s > 0 Then
                    Dim ListItem As ListViewItem
                    ListItem = New ListViewItem
                    ListItem.UseItemStyleForSubItems = False
                    ListItem.Text = vItemCode
                    ListItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_CHARGEITEM(vItemCode))
                    ListItem.SubItems.Add("000000")
                    ListItem.SubItems.Add(vCount)
                    ListItem.SubItems.Add(vSumPrice.ToString("#,##0.00")) 'รวมราคา
                    ListItem.SubItems.Add(vSumPayPrice.ToString("#,##0.00"))
                    ListItem.SubItems.Add(vCostPrice.ToString("#,##0.00"))
                    ListView13.Items.Add(ListItem)
                    For xx = 0 To ListView13.Items.Count - 1
                        If ListItem.Index Mod 2 = 0 Then
                            ListItem.BackColor = Color.Honeydew
                            ListItem.SubItems(0).BackColor = Color.Honeydew
                            ListItem.SubItems(1).BackColor = Color.Honeydew
                            ListItem.SubItems(2).BackColor = Color.Honeydew
                            ListItem.SubItems(3).BackColor = Color.Honeydew
                            ListItem.SubItems(4).BackColor = Color.Honeydew
                            ListItem.SubItems(5).BackColor = Color.Honeydew
                            ListItem.SubItems(6).BackColor = Color.Honeydew
                        End If
                    Next
                End If
                ' Resets the accumulators before the next charge item code, which starts again
                ' with ListView3.
                vSumPrice = 0
                vSumPayPrice = 0
                vCostPrice = 0
                vCostPrice = 0
                vCount = 0
                s = 0

            Next

        End If

        ' Sums columns 4, 5 and 6 of every ListView13 row. This includes any rows that were
        ' already there before this call.
        For xx = 0 To ListView13.Items.Count - 1
            tmpSumPriceAll += CDbl(ListView13.Items(xx).SubItems(4).Text)
            tmpSumPayAll += CDbl(ListView13.Items(xx).SubItems(5).Text)
            tmpCOSTALL += CDbl(ListView13.Items(xx).SubItems(6).Text)
        Next

        lblSumPriceAll.Text = tmpSumPriceAll.ToString("#,##0.00")
        lblSumPayAll.Text = tmpSumPayAll.ToString("#,##0.00")
        ' Formatting and parsing back rounds the cost to two decimals, so 10.456 becomes "10.46"
        ' and then 10.46.
        tmpCOSTALL = CDbl(tmpCOSTALL.ToString("#,##0.00"))

        ' CInt rounds to the nearest integer, with halves going to the even number, so any cost
        ' total up to 0.5 also counts as not positive here.
        If CInt(tmpCOSTALL) <= 0 Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_charge_opd ", " WHERE SEQ = '" & MySqlHelper.EscapeString(Convert.ToString(sSEQ)) & "' AND PID = '" & MySqlHelper.EscapeString(Convert.ToString(tmpPID)) & "'")
            ' DisplayDataView13 replaces the rows of ListView13, but these sums are added on top
            ' of the totals already accumulated, which are not reset first. When m_charge_opd has
            ' no rows, the labels keep the values computed above.
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayDataView13(ds)
                For xx = 0 To ListView13.Items.Count - 1
                    tmpSumPriceAll += CDbl(ListView13.Items(xx).SubItems(4).Text)
                    tmpSumPayAll += CDbl(ListView13.Items(xx).SubItems(5).Text)
                    tmpCOSTALL += CDbl(ListView13.Items(xx).SubItems(6).Text)
                Next

                lblSumPriceAll.Text = tmpSumPriceAll.ToString("#,##0.00")
                lblSumPayAll.Text = tmpSumPayAll.ToString("#,##0.00")
                tmpCOSTALL = CDbl(tmpCOSTALL.ToString("#,##0.00"))
            Else

            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills ListView13 from the CHARGEITEM, CHARGELIST, QUANTITY, PRICE, PAYPRICE and COST columns
    ''' of the first table, then recomputes txtSumOtherPrice from ListView10. A null column is shown
    ''' as "-", an empty string, "0" or "0.00", which keeps the later CDbl calls on columns 4 to 6
    ''' from failing.
    ''' </summary>
    Private Sub DisplayDataView13(ByVal ds As DataSet)

        Dim DT() As String = Nothing
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim sumCost As Double


        Dim dtRow As DataRow
        Try

            '*** Clear the ListView to prepare for fresh display.
            ListView13.Items.Clear()
            ' Suspends redrawing while rows are added and resumes it at EndUpdate.
            ListView13.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim ListItem As ListViewItem
                dtRow = ds.Tables(0).Rows(i)
                Dim tmpOrder As String = ""
                ' A null CHARGEITEM gives "-" for both the code and the name, and no name lookup
                ' is made.
                If Not IsDBNull(dtRow("CHARGEITEM")) Then
                    ListItem = ListView13.Items.Add(dtRow("CHARGEITEM"))
                    ListItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_CHARGEITEM(CStr(dtRow("CHARGEITEM"))))
                Else
                    ListItem = ListView13.Items.Add("-")
                    ListItem.SubItems.Add("-")
                End If
                If Not IsDBNull(dtRow("CHARGELIST")) Then
                    ListItem.SubItems.Add(dtRow("CHARGELIST"))
                Else
                    ListItem.SubItems.Add("")
                End If
                If Not IsDBNull(dtRow("QUANTITY")) Then
                    ListItem.SubItems.Add(dtRow("QUANTITY"))
                Else
                    ListItem.SubItems.Add("0")
                End If
                If Not IsDBNull(dtRow("PRICE")) Then
                    ListItem.SubItems.Add(dtRow("PRICE"))
                Else
                    ListItem.SubItems.Add("0.00")
                End If
                If Not IsDBNull(dtRow("PAYPRICE")) Then
                    ListItem.SubItems.Add(dtRow("PAYPRICE"))
                Else
                    ListItem.SubItems.Add("0.00")
                End If
                If Not IsDBNull(dtRow("COST")) Then
                    ListItem.SubItems.Add(dtRow("COST"))
                Else
                    ListItem.SubItems.Add("0.00")
                End If
                ' The row keeps UseItemStyleForSubItems at its default, so setting the item's
                ' BackColor shades the whole even-indexed row Ivory.
                If ListItem.Index Mod 2 = 0 Then
                    ListItem.BackColor = Color.Ivory
                End If
            Next
            ListView13.EndUpdate()
        Catch ex As Exception
            ' Any failure while filling ends the method here, so the txtSumOtherPrice
            ' recomputation below is skipped.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        sumCost = 0
        ' Column 2 of ListView10 is the price column that SumChargeItem reads for other charges.
        ' An empty list gives "0.00".
        For i As Integer = 0 To ListView10.Items.Count - 1
            sumCost += CDbl(ListView10.Items(i).SubItems(2).Text)
        Next

        txtSumOtherPrice.Text = sumCost.ToString("#,##0.00")

        System.Windows.Forms.Cursor.Current = Cursors.Default


    End Sub


End Class
