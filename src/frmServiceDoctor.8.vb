' Fills the drug list (ListView4) on the service form from the first table of a DataSet and totals
' the drug price. DisplayDataView4 turns each data row into one list item of twenty-two columns.
' When a field is DBNull or an empty string, it writes a default such as "-", "", "0", "0.00" or
' "04" instead. It looks up display names for unit, provider, dose and lot date through
' ClsBusiness.Lc_Business. After the list is built, it reads column 4 (the line price) back from
' every item and writes their sum to txtSunDrugPrice.
Imports System.Drawing.Printing
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms
Imports DPUruNet
Imports System.Data.OleDb
Imports ICSharpCode.SharpZipLib.Zip
Imports ThaiNationalIDCard
Imports WebCam_Capture
Imports System.Xml.XPath
Imports MySql.Data.MySqlClient

Partial Public Class frmServiceDoctor

    ''' <summary>
    ''' Builds one list item per row of ds.Tables(0), in table order, then totals the price column;
    ''' the column order set here is the one other code must use when reading SubItems by index.
    ''' </summary>
    Private Sub DisplayDataView4(ByVal ds As DataSet)
        Dim dr As DataRow
        Dim lvItem As ListViewItem

        Cursor.Current = Cursors.WaitCursor
        Try

            ' Clears the list first, so each call replaces the shown items rather than adding to
            ' them; BeginUpdate holds back redrawing until EndUpdate after the loop.
            ListView4.Items.Clear()
            ListView4.BeginUpdate()
            For r As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(r)

                If Not IsDBNull(dr.Item("DIDSTD")) Then
                    ' The item text, which is column 0, is DIDSTD, or "-" when that field is
                    ' DBNull.
                    lvItem = ListView4.Items.Add(dr.Item("DIDSTD"))
                Else
                    lvItem = ListView4.Items.Add("-")
                End If

                If Not IsDBNull((r + 1) & ". " & dr.Item("DNAME")) Then
                    lvItem.SubItems.Add(dr.Item("DNAME"))
                Else
                    lvItem.SubItems.Add("")
                End If
                If Not IsDBNull(dr.Item("AMOUNT")) Then

                    lvItem.SubItems.Add(dr.Item("AMOUNT"))
                Else
                    lvItem.SubItems.Add("0")
                End If
                '----------------- กรณีรายการผู้มารับบริการ(ใหม่) รายการยา--------------------

                If Not IsDBNull(dr.Item("UNIT")) Then
                    ' Column 3 shows the unit's name looked up from the UNIT code; the raw code
                    ' itself goes later, into column 10.
                    lvItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dr.Item("UNIT")))
                Else
                    lvItem.SubItems.Add("0")
                End If
                If Not IsDBNull(dr.Item("DRUGPRICE")) Then
                    If dr.Item("DRUGPRICE") <> "" Then
                        ' Column 4 is the line price, meaning unit price times amount, formatted
                        ' with thousands separators; for example, DRUGPRICE "12.50" and AMOUNT 3
                        ' give 37.5, shown as "37.50".
                        lvItem.SubItems.Add(CDbl(dr.Item("DRUGPRICE") * dr.Item("AMOUNT")).ToString("#,##0.00"))
                    Else
                        lvItem.SubItems.Add("0.00")
                    End If
                Else
                    lvItem.SubItems.Add("0.00")
                End If
                If Not IsDBNull(dr.Item("PAYPRICE")) Then
                    If dr.Item("PAYPRICE") <> "" Then
                        ' Column 5 holds PAYPRICE as stored, with no formatting.
                        lvItem.SubItems.Add(dr.Item("PAYPRICE"))
                    Else
                        lvItem.SubItems.Add("0.00")
                    End If
                Else
                    lvItem.SubItems.Add("0.00")
                End If
                If Not IsDBNull(dr.Item("DRUGCOST")) Then
                    If dr.Item("DRUGCOST") <> "" Then
                        ' Column 6 is the line cost, meaning unit cost times amount, in the same
                        ' format as column 4.
                        lvItem.SubItems.Add(CDbl(dr.Item("DRUGCOST") * dr.Item("AMOUNT")).ToString("#,##0.00"))
                    Else
                        lvItem.SubItems.Add("0.00")
                    End If
                Else
                    lvItem.SubItems.Add("0.00")
                End If
                If Not IsDBNull(dr.Item("PROVIDER")) Then
                    lvItem.SubItems.Add(dr.Item("PROVIDER"))
                    ' Adds both the provider code and the looked-up provider name, so the two
                    ' columns stay paired; when PROVIDER is DBNull, two blanks are added to keep
                    ' later columns aligned.
                    lvItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dr.Item("PROVIDER")))
                Else
                    lvItem.SubItems.Add("")
                    lvItem.SubItems.Add("")
                End If

                If Not IsDBNull(dr.Item("CHARGEITEM")) Then
                    lvItem.SubItems.Add(dr.Item("CHARGEITEM"))
                Else
                    ' When CHARGEITEM is DBNull, the charge item defaults to "04".
                    lvItem.SubItems.Add("04")
                End If
                If Not IsDBNull(dr.Item("UNIT")) Then
                    lvItem.SubItems.Add(dr.Item("UNIT"))
                Else
                    lvItem.SubItems.Add("")
                End If
                If Not IsDBNull(dr.Item("DRUGPRICE")) Then
                    If dr.Item("DRUGPRICE") <> "" Then
                        ' Columns 11 and 12 keep the unformatted unit price and unit cost, beside
                        ' the multiplied totals in columns 4 and 6.
                        lvItem.SubItems.Add(dr.Item("DRUGPRICE"))
                    Else
                        lvItem.SubItems.Add("0.00")
                    End If
                Else
                    lvItem.SubItems.Add("0.00")
                End If
                If Not IsDBNull(dr.Item("DRUGCOST")) Then
                    If dr.Item("DRUGCOST") <> "" Then
                        lvItem.SubItems.Add(dr.Item("DRUGCOST"))
                    Else
                        lvItem.SubItems.Add("0.00")
                    End If
                Else
                    lvItem.SubItems.Add("0.00")
                End If
                If Not IsDBNull(dr.Item("DRUG_DOSE")) Then
                    ' Adds two dose columns, the dose code name and the dose name, or two blanks,
                    ' so the column count stays fixed.
                    lvItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE_CODE(dr.Item("DRUG_DOSE")))
                    lvItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE(dr.Item("DRUG_DOSE")))
                Else
                    lvItem.SubItems.Add("")
                    lvItem.SubItems.Add("")
                End If

                If Not IsDBNull(dr.Item("LOT_NO")) Then
                    lvItem.SubItems.Add(dr.Item("LOT_NO"))
                Else
                    lvItem.SubItems.Add("")
                End If
                If Not IsDBNull(dr.Item("WITHDRAW_NO")) Then
                    lvItem.SubItems.Add(dr.Item("WITHDRAW_NO"))
                Else
                    lvItem.SubItems.Add("")
                End If

                If Not IsDBNull(dr.Item("ROWID")) Then
                    lvItem.SubItems.Add(dr.Item("ROWID"))
                Else
                    lvItem.SubItems.Add("")
                End If
                If Not IsDBNull(dr.Item("DNAME")) Then
                    lvItem.SubItems.Add(dr.Item("DNAME"))
                Else
                    lvItem.SubItems.Add("")
                End If

                If Not IsDBNull(dr.Item("LOT_NO")) Then
                    ' The lot date comes from a lookup keyed on both the lot number and the
                    ' withdraw number of the same row.
                    lvItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_LOT_DATE_OUT(dr.Item("LOT_NO"), dr.Item("WITHDRAW_NO")))
                Else
                    lvItem.SubItems.Add("")
                End If
                If Not IsDBNull(dr.Item("DRUG_DOSE")) Then
                    lvItem.SubItems.Add(dr.Item("DRUG_DOSE"))
                Else
                    lvItem.SubItems.Add("")
                End If
                If Not IsDBNull(dr.Item("DRUGID")) Then
                    lvItem.SubItems.Add(dr.Item("DRUGID"))
                Else
                    lvItem.SubItems.Add("")
                End If

                ' Gives even-indexed rows (0, 2, 4, and so on) an ivory background, so rows
                ' alternate in colour.
                If lvItem.Index Mod 2 = 0 Then lvItem.BackColor = Color.Ivory

            Next
            ListView4.EndUpdate()

        Catch ex As Exception
            ' On any error while filling the list, shows the message with the caption "Error002"
            ' and returns before the total is recalculated.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Dim sumDrugPrice As Double = 0.0

        For i As Integer = 0 To ListView4.Items.Count - 1
            ' Sums column 4, the formatted line price, over all list items; each text such as
            ' "1,250.00" is converted to Double as it is added.
            sumDrugPrice += ListView4.Items(i).SubItems(4).Text
        Next
        ' Shows the total in the same "#,##0.00" format as the line prices; an empty list gives
        ' "0.00".
        txtSunDrugPrice.Text = (sumDrugPrice).ToString("#,##0.00")

        Cursor.Current = Cursors.Default
    End Sub


End Class
