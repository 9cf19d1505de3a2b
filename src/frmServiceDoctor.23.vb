' Part of frmServiceDoctor that lists prescription items in ListView8 and loads a chosen row back
' into the entry fields. DisplayDataRx builds one list row per row of the DataSet's first table,
' with eleven columns and row colours. Listview8Action later reads the selected row's subitems by
' position into the tmp fields, txtDNAME, txtDrugAMOUNT and lblUnit. Both methods branch on
' chkDrugStock, so the checkbox decides which source column names are read and which subitem
' positions are taken. A change to the column order in one method needs the matching change in the
' other.
Imports System.Drawing.Printing 'PrintDocument
Imports System.Data
Imports System.Data.OleDb
Imports ClsBusiness
Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds ListView8 from ds.Tables(0). Each row gets subitems in this order: 0 category
    ''' label, 1 DNAME, 2 UNIT_PACKING, 3 AMOUNT_DEFAULT, 4 price, 5 cost, 6 DIDSTD, 7 CHARGEITEM, 8
    ''' UNIT code, 9 formatted AMOUNT, 10 unit name.
    ''' </summary>
    Private Sub DisplayDataRx(ByVal ds As DataSet)
        ' Shows the wait cursor while the list is filled. It is put back to the default at the end
        ' of the method.
        Cursor.Current = Cursors.WaitCursor
        ' The two branches are identical except for the price and cost columns: DRUG_PRICE and
        ' DRUG_COST when unchecked, DRUGPRICE and DRUGCOST when checked.
        If chkDrugStock.Checked = False Then
            Try
                ListView8.Items.Clear()
                ' BeginUpdate holds off repainting until EndUpdate, so the list is not redrawn
                ' once per added row.
                ListView8.BeginUpdate()
                Dim dr As DataRow
                For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    dr = ds.Tables(0).Rows(i)
                    Dim type As String = ""
                    ' Turns the CHARGEITEM code into a Thai category label for the first column. A
                    ' code other than 04, 05, 08, 03 or 17 leaves the label empty, so that row's
                    ' first column is blank.
                    If dr("CHARGEITEM") = "04" Then
                        type = "ยากลับบ้าน"
                    ElseIf dr("CHARGEITEM") = "05" Then
                        type = "เวชภัณฑ์"
                    ElseIf dr("CHARGEITEM") = "08" Then
                        type = "อุปกรณ์"
                    ElseIf dr("CHARGEITEM") = "03" Then
                        type = "ยาในบัญชี"
                    ElseIf dr("CHARGEITEM") = "17" Then
                        type = "ยานอกบัญชี" 'ยานอก
                    End If
                    Dim itm As ListViewItem
                    ' A null CHARGEITEM shows "-" in the first column instead of a label.
                    If Not IsDBNull(dr("CHARGEITEM")) Then
                        itm = ListView8.Items.Add(type)
                    Else
                        itm = ListView8.Items.Add("-")
                    End If
                    If Not IsDBNull(dr("DNAME")) Then
                        itm.SubItems.Add(dr("DNAME"))
                    Else
                        itm.SubItems.Add("-")
                    End If
                    If Not IsDBNull(dr("UNIT_PACKING")) Then
                        itm.SubItems.Add(dr("UNIT_PACKING"))
                    Else
                        itm.SubItems.Add("-")
                    End If

                    ' A missing default amount is shown as "0", so the amount field later filled
                    ' from this column is never blank.
                    If Not IsDBNull(dr("AMOUNT_DEFAULT")) Then
                        itm.SubItems.Add(dr("AMOUNT_DEFAULT"))
                    Else
                        itm.SubItems.Add("0")
                    End If
                    ' Both DBNull and an empty string show as "0.00". For example, a price of ""
                    ' displays "0.00" rather than a blank cell.
                    If Not IsDBNull(dr("DRUG_PRICE")) Then
                        If dr("DRUG_PRICE") <> "" Then
                            itm.SubItems.Add(dr("DRUG_PRICE"))
                        Else
                            itm.SubItems.Add("0.00")
                        End If
                    Else
                        itm.SubItems.Add("0.00")
                    End If

                    If Not IsDBNull(dr("DRUG_COST")) Then
                        If dr("DRUG_COST") <> "" Then
                            itm.SubItems.Add(dr("DRUG_COST"))
                        Else
                            itm.SubItems.Add("0.00")
                        End If
                    Else
                        itm.SubItems.Add("0.00")
                    End If
                    If Not IsDBNull(dr("DIDSTD")) Then
                        itm.SubItems.Add(dr("DIDSTD"))
                    Else
                        itm.SubItems.Add("")
                    End If

                    ' Keeps the raw CHARGEITEM code in column 7, beside the readable label in
                    ' column 0, so the code can be read back from the selected row.
                    If Not IsDBNull(dr("CHARGEITEM")) Then
                        itm.SubItems.Add(dr("CHARGEITEM"))
                    Else
                        itm.SubItems.Add("")
                    End If

                    If Not IsDBNull(dr("UNIT")) Then
                        itm.SubItems.Add(dr("UNIT"))
                    Else
                        itm.SubItems.Add("")
                    End If
                    ' Converting AMOUNT to an Integer adds thousands separators, so 1234 shows as
                    ' "1,234". A fractional value is rounded by the conversion.
                    If Not IsDBNull(dr("AMOUNT")) Then
                        Dim AMOUNT As Integer
                        AMOUNT = dr("AMOUNT")
                        itm.SubItems.Add(AMOUNT.ToString("#,##0"))
                    Else
                        itm.SubItems.Add("")
                    End If
                    If Not IsDBNull(dr("UNIT")) Then
                        ' Column 10 holds the text that Lc_Business.SELECT_NAME_UNIT returns for
                        ' the unit code. Column 8 keeps the code itself.
                        itm.SubItems.Add(Lc_Business.SELECT_NAME_UNIT(dr("UNIT")))
                    Else
                        itm.SubItems.Add("")
                    End If

                    ' Even indexes (0, 2, 4, ...) get an ivory background to give alternating row
                    ' shading.
                    If itm.Index Mod 2 = 0 Then
                        itm.BackColor = Color.Ivory
                    End If
                    ' A row with zero or negative AMOUNT turns pink. This check runs after the
                    ' shading, so pink replaces ivory on even rows.
                    If CInt(dr("AMOUNT")) <= 0 Then
                        itm.BackColor = Color.LightPink
                    End If
                Next
                ListView8.EndUpdate()
            Catch ex As Exception
                ' On any error the message is shown under the title "Error002" and the method
                ' returns at once.
                MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End Try
        Else
            ' Checked mode: the same layout, but price and cost are read from DRUGPRICE and
            ' DRUGCOST.
            Try
                ListView8.Items.Clear()
                ListView8.BeginUpdate()
                Dim dr As DataRow
                For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    dr = ds.Tables(0).Rows(i)
                    Dim type As String = ""
                    If dr("CHARGEITEM") = "04" Then
                        type = "ยากลับบ้าน"
                    ElseIf dr("CHARGEITEM") = "05" Then
                        type = "เวชภัณฑ์"
                    ElseIf dr("CHARGEITEM") = "08" Then
                        type = "อุปกรณ์"
                    ElseIf dr("CHARGEITEM") = "03" Then
                        type = "ยาในบัญชี"
                    ElseIf dr("CHARGEITEM") = "17" Then
                        type = "ยานอกบัญชี" 'ยานอก
                    End If
                    Dim itm As ListViewItem
                    If Not IsDBNull(dr("CHARGEITEM")) Then
                        itm = ListView8.Items.Add(type)
                    Else
                        itm = ListView8.Items.Add("-")
                    End If
                    If Not IsDBNull(dr("DNAME")) Then
                        itm.SubItems.Add(dr("DNAME"))
                    Else
                        itm.SubItems.Add("-")
                    End If
                    If Not IsDBNull(dr("UNIT_PACKING")) Then
                        itm.SubItems.Add(dr("UNIT_PACKING"))
                    Else
                        itm.SubItems.Add("-")
                    End If

                    If Not IsDBNull(dr("AMOUNT_DEFAULT")) Then
                        itm.SubItems.Add(dr("AMOUNT_DEFAULT"))
                    Else
                        itm.SubItems.Add("0")
                    End If
                    ' These column names differ from the unchecked branch, so the checked-mode
                    ' data source must supply DRUGPRICE and DRUGCOST instead.
                    If Not IsDBNull(dr("DRUGPRICE")) Then
                        If dr("DRUGPRICE") <> "" Then
                            itm.SubItems.Add(dr("DRUGPRICE"))
                        Else
                            itm.SubItems.Add("0.00")
                        End If
                    Else
                        itm.SubItems.Add("0.00")
                    End If

                    If Not IsDBNull(dr("DRUGCOST")) Then
                        If dr("DRUGCOST") <> "" Then
                            itm.SubItems.Add(dr("DRUGCOST"))
                        Else
                            itm.SubItems.Add("0.00")
                        End If
                    Else
                        itm.SubItems.Add("0.00")
                    End If
                    If Not IsDBNull(dr("DIDSTD")) Then
                        itm.SubItems.Add(dr("DIDSTD"))
                    Else
                        itm.SubItems.Add("")
                    End If

                    If Not IsDBNull(dr("CHARGEITEM")) Then
                        itm.SubItems.Add(dr("CHARGEITEM"))
                    Else
                        itm.SubItems.Add("")
                    End If

                    If Not IsDBNull(dr("UNIT")) Then
                        itm.SubItems.Add(dr("UNIT"))
                    Else
                        itm.SubItems.Add("")
                    End If
                    If Not IsDBNull(dr("AMOUNT")) Then
                        Dim AMOUNT As Integer
                        AMOUNT = dr("AMOUNT")
                        itm.SubItems.Add(AMOUNT.ToString("#,##0"))
                    Else
                        itm.SubItems.Add("")
                    End If
                    If Not IsDBNull(dr("UNIT")) Then
                        itm.SubItems.Add(Lc_Business.SELECT_NAME_UNIT(dr("UNIT")))
                    Else
                        itm.SubItems.Add("")
                    End If

                    If itm.Index Mod 2 = 0 Then
                        itm.BackColor = Color.Ivory
                    End If
                    If CInt(dr("AMOUNT")) <= 0 Then
                        itm.BackColor = Color.LightPink
                    End If
                Next
                ListView8.EndUpdate()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End Try
        End If

        ' Restores the normal cursor after a successful fill.
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Copies the selected ListView8 row into the entry fields and tmp variables, then clears the
    ''' dose boxes.
    ''' </summary>
    Private Sub Listview8Action()
        ' Every selected item is processed in turn, and each overwrites the same fields, so the
        ' last selected item wins. With nothing selected the fields keep their values, but the
        ' dose boxes are still cleared.
        For d = 0 To ListView8.SelectedItems.Count - 1
            Dim F As ListViewItem = ListView8.SelectedItems(d)
            ' Checked mode reads CHARGEITEM from subitem 6, the amount from 2, price from 3, cost
            ' from 4 and DIDSTD from 5.
            If chkDrugStock.Checked = True Then
                tmpCHARGEITEM = F.SubItems(6).Text
                txtDNAME.Text = F.SubItems(1).Text
                txtDrugAMOUNT.Text = F.SubItems(2).Text
                ' The unit label is filled with the text that Lc_Business.SELECT_NAME_UNIT returns
                ' for the unit code in subitem 8.
                lblUnit.Text = Lc_Business.SELECT_NAME_UNIT(F.SubItems(8).Text)
                tmpDRUGPRICE = F.SubItems(3).Text
                tmpDRUGCOST = F.SubItems(4).Text
                tmpDIDSTD = F.SubItems(5).Text
                tmpUNIT = F.SubItems(8).Text
                ' tmpDrugAmountTotal is set only in checked mode, from subitem 7. In unchecked
                ' mode it keeps its earlier value.
                tmpDrugAmountTotal = F.SubItems(7).Text
            Else
                ' Unchecked mode reads the positions DisplayDataRx writes: CHARGEITEM from 7,
                ' AMOUNT_DEFAULT from 3, price from 4, cost from 5 and DIDSTD from 6.
                tmpCHARGEITEM = F.SubItems(7).Text
                txtDNAME.Text = F.SubItems(1).Text
                txtDrugAMOUNT.Text = F.SubItems(3).Text
                lblUnit.Text = Lc_Business.SELECT_NAME_UNIT(F.SubItems(8).Text)
                tmpDRUGPRICE = F.SubItems(4).Text
                tmpDRUGCOST = F.SubItems(5).Text
                tmpDIDSTD = F.SubItems(6).Text
            End If

            ' The unit code in subitem 8 is stored in both modes.
            tmpUNIT = F.SubItems(8).Text
        Next
        ' The dose boxes are emptied after each load, so dose values from an earlier item do not
        ' carry over to the newly chosen one.
        txtDose1.Text = ""
        txtDose2.Text = ""
    End Sub
End Class
