' Fills a drug list view from the first table of a DataSet and totals the drug price column for
' the form. Each data row becomes one list item whose sub-items sit at fixed positions. Business
' lookups turn stored codes for units, providers, doses and lots into display names. Null cells
' get placeholder text, so every item has the same number of columns. Later code that reads
' columns by index depends on this order.
Imports FenvaTro.PatientClass
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports FenvaTro.Gen_Class
Imports Microsoft.Win32
Imports System
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Windows.Forms
Imports MySql.Data.MySqlClient
Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only ds.Tables(0) is read. An empty table leaves ListView4 cleared and the total at 0.00.
    ''' </summary>
    Private Sub DisplayDataView4(ByVal ds As DataSet)
        Dim row As DataRow
        Dim Item1 As ListViewItem

        Dim i, Y As Integer
        Dim sName As String = ""
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Clearing first means the rows are replaced on each call, not appended.
            ListView4.Items.Clear()

            ' BeginUpdate holds repainting while all the rows are added. The matching EndUpdate is
            ' at the end of the Try block.
            ListView4.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                sName = ""
                If Not IsDBNull(row.Item("DIDSTD")) Then

                    ' The item text becomes SubItems(0). The first sub-item added below is
                    ' therefore SubItems(1).
                    Item1 = ListView4.Items.Add(row.Item("DIDSTD"))

                Else
                    Item1 = ListView4.Items.Add("-")

                End If

                If Not IsDBNull(row.Item("DNAME")) Then
                    ' Numbers rows from one in display order. For example, the row at index 0
                    ' named "ASPIRIN" shows "1. ASPIRIN".
                    Item1.SubItems.Add((i + 1) & ". " & row.Item("DNAME"))
                Else
                    Item1.SubItems.Add("")
                End If
                If Not IsDBNull(row.Item("AMOUNT")) Then
                    Item1.SubItems.Add(row.Item("AMOUNT"))

                Else
                    Item1.SubItems.Add("0")
                End If
                'UNIT
                If Not IsDBNull(row.Item("UNIT")) Then
                    ' A missing unit shows "0" here rather than a blank.
                    Item1.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(row.Item("UNIT")))

                Else
                    Item1.SubItems.Add("0")
                End If

                If Not IsDBNull(row.Item("DRUGPRICE")) Then
                    ' An empty string is checked before multiplying, so it never reaches the
                    ' arithmetic. Example: DRUGPRICE "12.5" with AMOUNT 4 gives 50, shown as
                    ' "50.00". A product of 1234.5 shows as "1,234.50". This is SubItems(4), which
                    ' the total below reads.
                    If row.Item("DRUGPRICE") <> "" Then
                        Item1.SubItems.Add(CDbl(row.Item("DRUGPRICE") * row.Item("AMOUNT")).ToString("#,##0.00"))
                    Else
                        Item1.SubItems.Add("0.00")

                    End If
                Else
                    Item1.SubItems.Add("0.00")

                End If
                If Not IsDBNull(row.Item("PAYPRICE")) Then
                    If row.Item("PAYPRICE") <> "" Then
                        ' Unlike the price and cost columns, PAYPRICE is shown as stored, without
                        ' multiplying or formatting.
                        Item1.SubItems.Add(row.Item("PAYPRICE"))
                    Else
                        Item1.SubItems.Add("0.00")

                    End If
                Else
                    Item1.SubItems.Add("0.00")

                End If
                If Not IsDBNull(row.Item("DRUGCOST")) Then
                    If row.Item("DRUGCOST") <> "" Then
                        ' Line cost is computed the same way as line price: unit cost times
                        ' AMOUNT.
                        Item1.SubItems.Add(CDbl(row.Item("DRUGCOST") * row.Item("AMOUNT")).ToString("#,##0.00"))
                    Else
                        Item1.SubItems.Add("0.00")

                    End If
                Else
                    Item1.SubItems.Add("0.00")

                End If
                If Not IsDBNull(row.Item("PROVIDER")) Then
                    Item1.SubItems.Add(row.Item("PROVIDER"))
                    ' The provider code and its looked-up name take two adjacent columns. A null
                    ' provider still adds two blanks.
                    Item1.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(row.Item("PROVIDER")))
                Else
                    Item1.SubItems.Add("")
                    Item1.SubItems.Add("")
                End If
                If Not IsDBNull(row.Item("CHARGEITEM")) Then
                    Item1.SubItems.Add(row.Item("CHARGEITEM"))


                Else
                    ' A null charge item falls back to the code "04" rather than a blank.
                    Item1.SubItems.Add("04")

                End If
                If Not IsDBNull(row.Item("UNIT")) Then
                    ' The raw unit code is kept here, apart from the unit name shown earlier, for
                    ' later lookups.
                    Item1.SubItems.Add(row.Item("UNIT"))


                Else
                    Item1.SubItems.Add("")

                End If
                If Not IsDBNull(row.Item("DRUGPRICE")) Then
                    If row.Item("DRUGPRICE") <> "" Then
                        ' The unformatted unit price and unit cost are kept alongside the line
                        ' totals shown earlier.
                        Item1.SubItems.Add(row.Item("DRUGPRICE"))
                    Else
                        Item1.SubItems.Add("0.00")

                    End If
                Else
                    Item1.SubItems.Add("0.00")

                End If
                If Not IsDBNull(row.Item("DRUGCOST")) Then
                    If row.Item("DRUGCOST") <> "" Then
                        Item1.SubItems.Add(row.Item("DRUGCOST"))
                    Else
                        Item1.SubItems.Add("0.00")

                    End If
                Else
                    Item1.SubItems.Add("0.00")

                End If
                If Not IsDBNull(row.Item("DRUG_DOSE")) Then
                    ' One DRUG_DOSE value feeds two lookups, a dose code and a dose name, in two
                    ' columns.
                    Item1.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE_CODE(row.Item("DRUG_DOSE")))
                    Item1.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE(row.Item("DRUG_DOSE")))
                Else
                    Item1.SubItems.Add("")
                    Item1.SubItems.Add("")
                End If
                If Not IsDBNull(row.Item("LOT_NO")) Then
                    Item1.SubItems.Add(row.Item("LOT_NO"))

                Else
                    Item1.SubItems.Add("")

                End If
                If Not IsDBNull(row.Item("WITHDRAW_NO")) Then
                    Item1.SubItems.Add(row.Item("WITHDRAW_NO"))

                Else
                    Item1.SubItems.Add("")

                End If


                If Not IsDBNull(row.Item("ROWID")) Then
                    Item1.SubItems.Add(row.Item("ROWID"))
                Else
                    Item1.SubItems.Add("")

                End If
                'DNAME
                If Not IsDBNull(row.Item("DNAME")) Then
                    ' Unlike SubItems(1), this column holds the plain name without the row number.
                    Item1.SubItems.Add(row.Item("DNAME"))

                Else
                    Item1.SubItems.Add("")

                End If
                'LOT_NO
                If Not IsDBNull(row.Item("LOT_NO")) Then
                    ' The lot date lookup needs both LOT_NO and WITHDRAW_NO. If either is null,
                    ' the column is blank.
                    If Not IsDBNull(row.Item("WITHDRAW_NO")) Then
                        Item1.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_LOT_DATE_OUT(row.Item("LOT_NO"), row.Item("WITHDRAW_NO")))
                    Else
                        Item1.SubItems.Add("")

                    End If

                Else
                    Item1.SubItems.Add("")

                End If
                If Not IsDBNull(row.Item("DRUG_DOSE")) Then
                    Item1.SubItems.Add(row.Item("DRUG_DOSE"))

                Else
                    Item1.SubItems.Add("")

                End If
                If Not IsDBNull(row.Item("DRUGID")) Then
                    Item1.SubItems.Add(row.Item("DRUGID"))

                Else
                    Item1.SubItems.Add("")
                End If
                ' Even-indexed items (first, third, …) get an ivory background to stripe the rows.
                If (Item1.Index Mod 2) = 0 Then
                    Item1.BackColor = Color.Ivory
                End If

            Next

            ListView4.EndUpdate()
        Catch ex As Exception
            ' Exit Sub returns before the total below is computed.
            MessageBox.Show(ex.Message, "Error DRUG OPD", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally


        End Try
        Dim sum As Double = 0
        Dim x As Integer
        For x = 0 To ListView4.Items.Count - 1
            ' Sums the formatted line-price column by parsing its text back with CDbl. For
            ' example, "50.00" and "1,234.50" give 1284.5.
            sum = sum + CDbl(ListView4.Items(x).SubItems(4).Text)
        Next
        ' The total is written to the form's price text box as "1,284.50".
        txtSunDrugPrice.Text = sum.ToString("#,##0.00")
        Cursor.Current = Cursors.Default

    End Sub
End Class
