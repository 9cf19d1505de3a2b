' Fills ListView4 with one item per row of the first table in the given DataSet, then totals the
' extended drug prices into txtSunDrugPrice. Each item's text is DIDSTD, followed by 21 subitems
' in a fixed order: raw column values, names looked up through ClsBusiness.Lc_Business, and prices
' multiplied by AMOUNT. Null or empty fields get placeholders such as "", "0", "0.00" or "04", so
' every item keeps the same column count. Code that reads these items by subitem index depends on
' that order.
Imports System.Drawing.Printing
Imports System.Drawing

Partial Public Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Subitem positions matter. Index 4 holds DRUGPRICE times AMOUNT and is summed at the end.
    ''' Indices 10, 11, 12, 17, 20 and 21 keep the raw UNIT, DRUGPRICE, DRUGCOST, ROWID, DRUG_DOSE
    ''' and DRUGID next to the display columns.
    ''' </summary>
    Private Sub DisplayDataView4(ByVal ds As DataSet)
        Dim I As Integer
        Dim lvi As ListViewItem
        Dim id As String = ""

        Dim maxup As DateTime

        Cursor.Current = Cursors.WaitCursor

        Try

            ' Clearing first means the total computed after the loop covers only this DataSet, and
            ' BeginUpdate holds back redraws until EndUpdate runs after the loop.
            ListView4.Items.Clear()
            ListView4.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1

                With ds.Tables(0).Rows(i)


                    id = ""

                    If Not IsDBNull(.Item("DIDSTD")) Then
                        ' The item text becomes column 0, and a null DIDSTD shows as "-".
                        lvi = ListView4.Items.Add(.Item("DIDSTD"))
                    Else
                        lvi = ListView4.Items.Add("-")
                    End If

                    If Not IsDBNull(.Item("DNAME")) Then
                        lvi.SubItems.Add(.Item("DNAME"))
                    Else
                        lvi.SubItems.Add("")
                    End If

                    If Not IsDBNull(.Item("AMOUNT")) Then
                        lvi.SubItems.Add(.Item("AMOUNT"))
                    Else
                        lvi.SubItems.Add("0")
                    End If

                    If Not IsDBNull(.Item("UNIT")) Then

                        ' Column 3 shows the unit name from the lookup, while column 10 keeps the
                        ' raw UNIT code; a null unit gives "0" here but "" there.
                        lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(.Item("UNIT")))
                    Else
                        lvi.SubItems.Add("0")
                    End If

                    If Not IsDBNull(.Item("DRUGPRICE")) Then

                        ' Empty strings are checked apart from DBNull so a blank price becomes
                        ' "0.00" instead of reaching the multiplication. For example, DRUGPRICE
                        ' "12.5" and AMOUNT 3 give 37.5, shown as "37.50", and 1250 would show as
                        ' "1,250.00".
                        If .Item("DRUGPRICE") <> "" Then
                            lvi.SubItems.Add(CDbl(.Item("DRUGPRICE") * .Item("AMOUNT")).ToString("#,##0.00"))
                        Else
                            lvi.SubItems.Add("0.00")
                        End If

                    Else
                        lvi.SubItems.Add("0.00")
                    End If

                    If Not IsDBNull(.Item("PAYPRICE")) Then

                        If .Item("PAYPRICE") <> "" Then
                            lvi.SubItems.Add(.Item("PAYPRICE"))
                        Else
                            lvi.SubItems.Add("0.00")
                        End If
                    Else
                        lvi.SubItems.Add("0.00")
                    End If

                    ' Cost follows the same rule: DRUGCOST times AMOUNT, formatted with a
                    ' thousands separator and two decimals.
                    If Not IsDBNull(.Item("DRUGCOST")) Then
                        If .Item("DRUGCOST") <> "" Then
                            lvi.SubItems.Add(CDbl(.Item("DRUGCOST") * .Item("AMOUNT")).ToString("#,##0.00"))
                        Else
                            lvi.SubItems.Add("0.00")
                        End If
                    Else
                        lvi.SubItems.Add("0.00")
                    End If

                    ' Provider fills two columns, the code and then the looked-up name, and both
                    ' go blank on null so the later indices stay aligned.
                    If Not IsDBNull(.Item("PROVIDER")) Then
                        lvi.SubItems.Add(.Item("PROVIDER"))
                        lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(.Item("PROVIDER")))
                    Else
                        lvi.SubItems.Add("")
                        lvi.SubItems.Add("")
                    End If

                    If Not IsDBNull(.Item("CHARGEITEM")) Then
                        lvi.SubItems.Add(.Item("CHARGEITEM"))
                    Else
                        ' A null CHARGEITEM defaults to the code "04".
                        lvi.SubItems.Add("04")
                    End If

                    If Not IsDBNull(.Item("UNIT")) Then
                        lvi.SubItems.Add(.Item("UNIT"))
                    Else
                        lvi.SubItems.Add("")
                    End If

                    If Not IsDBNull(.Item("DRUGPRICE")) Then
                        If .Item("DRUGPRICE") <> "" Then
                            lvi.SubItems.Add(.Item("DRUGPRICE"))
                        Else
                            lvi.SubItems.Add("0.00")
                        End If
                    Else
                        lvi.SubItems.Add("0.00")
                    End If

                    If Not IsDBNull(.Item("DRUGCOST")) Then
                        If .Item("DRUGCOST") <> "" Then
                            lvi.SubItems.Add(.Item("DRUGCOST"))
                        Else
                            lvi.SubItems.Add("0.00")
                        End If
                    Else
                        lvi.SubItems.Add("0.00")
                    End If

                    ' Dose also takes two columns, both filled by lookups keyed on DRUG_DOSE; the
                    ' raw DRUG_DOSE itself goes to column 20.
                    If Not IsDBNull(.Item("DRUG_DOSE")) Then
                        lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE_CODE(.Item("DRUG_DOSE")))
                        lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE(.Item("DRUG_DOSE")))
                    Else
                        lvi.SubItems.Add("")
                        lvi.SubItems.Add("")

                    End If
                    If Not IsDBNull(.Item("LOT_NO")) Then
                        lvi.SubItems.Add(.Item("LOT_NO"))
                    Else
                        lvi.SubItems.Add("")
                    End If

                    If Not IsDBNull(.Item("WITHDRAW_NO")) Then
                        lvi.SubItems.Add(.Item("WITHDRAW_NO"))
                    Else
                        lvi.SubItems.Add("")
                    End If

                    If Not IsDBNull(.Item("ROWID")) Then
                        lvi.SubItems.Add(.Item("ROWID"))
                    Else
                        lvi.SubItems.Add("")

                    End If

                    If Not IsDBNull(.Item("DNAME")) Then
                        lvi.SubItems.Add(.Item("DNAME"))
                    Else
                        lvi.SubItems.Add("")
                    End If

                    If Not IsDBNull(.Item("LOT_NO")) Then

                        ' The lot out-date column is looked up from LOT_NO together with
                        ' WITHDRAW_NO, and only LOT_NO is checked for null before the call.
                        lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_LOT_DATE_OUT(.Item("LOT_NO"), .Item("WITHDRAW_NO")))
                    Else
                        lvi.SubItems.Add("")
                    End If


                    If Not IsDBNull(.Item("DRUG_DOSE")) Then
                        lvi.SubItems.Add(.Item("DRUG_DOSE"))
                    Else
                        lvi.SubItems.Add("")
                    End If

                    If Not IsDBNull(.Item("DRUGID")) Then
                        lvi.SubItems.Add(.Item("DRUGID"))
                    Else
                        lvi.SubItems.Add("")
                    End If


                    ' Items at even indices (0, 2, 4 and so on) are shaded ivory to give
                    ' alternating row bands.
                    If lvi.Index Mod 2 = 0 Then
                        lvi.BackColor = Color.Ivory
                    End If


                End With

            Next i

            ListView4.EndUpdate()

        Catch ex As Exception
            ' On any error the message is shown and the method returns before the total is
            ' computed, so txtSunDrugPrice keeps its earlier text.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Dim p As Double = 0.0

        For i = 0 To ListView4.Items.Count - 1

            ' Sums the formatted text of column 4, and CDbl parses text such as "1,250.00" back to
            ' 1250 under the current culture, so the fill format and this parse must agree. For
            ' example, items "37.50" and "1,250.00" total 1287.5, shown as "1,287.50".
            p = p + CDbl(ListView4.Items(i).SubItems(4).Text)

        Next

        txtSunDrugPrice.Text = p.ToString("#,##0.00")


        Cursor.Current = Cursors.Default

    End Sub
End Class
