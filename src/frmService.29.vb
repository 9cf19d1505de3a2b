' Fills two list views on the service form from the first table of a supplied DataSet, one list
' item per data row. The first method builds diagnosis rows, adding code, type and provider/clinic
' columns plus looked-up names from Lc_Business. The second builds charge rows with code, lookup
' name, quantity, prices, provider and charge item, then totals the service price column into
' txtSumPrice. Both clear the list before refilling, wrap the fill in BeginUpdate/EndUpdate,
' stripe even rows ivory and show any exception in a message box.
Imports System.Data
Imports System.Data.SqlClient
Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Subitem order is fixed: DIAGTYPE, "type : name", ICD10 name, PROVIDER, CLINIC, provider
    ''' name, clinic name. Each null branch still adds the same number of subitems, so columns stay
    ''' aligned.
    ''' </summary>
    Private Sub DisplayDataView2(ByVal ds As DataSet)
        Dim s() As String = Nothing
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Clearing first means each call replaces the whole list rather than appending to it.
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            Dim NewDataRow As DataRow
            Dim itmListView As ListViewItem
            Dim i As Integer
            Dim txtOPERSIS As String


            For i = 0 To ds.Tables(0).Rows.Count - 1
                NewDataRow = ds.Tables(0).Rows(i)

                txtOPERSIS = ""
                If Not IsDBNull(NewDataRow.Item("DIAGCODE")) Then
                    itmListView = ListView2.Items.Add(NewDataRow.Item("DIAGCODE"))

                Else
                    itmListView = ListView2.Items.Add("-")
                End If

                If Not IsDBNull(NewDataRow.Item("DIAGTYPE")) Then
                    itmListView.SubItems.Add(NewDataRow.Item("DIAGTYPE"))
                    ' The type code is repeated here with its looked-up name; for example, a type
                    ' of 1 shows as "1 : " followed by the name Lc_Business returns.
                    itmListView.SubItems.Add(NewDataRow.Item("DIAGTYPE") & " : " & Lc_Business.SELECT_NAME_DIAGTYPE(NewDataRow.Item("DIAGTYPE")))
                Else
                    itmListView.SubItems.Add("-")
                    itmListView.SubItems.Add("-")
                End If
                ' DIAGCODE is checked again because the code column and its ICD10 name column are
                ' separate subitems.
                If Not IsDBNull(NewDataRow.Item("DIAGCODE")) Then
                    itmListView.SubItems.Add(Lc_Business.SELECT_NAME_ICD10(NewDataRow.Item("DIAGCODE"), icdTHAI))

                Else
                    itmListView.SubItems.Add("-")
                End If
                If Not IsDBNull(NewDataRow.Item("PROVIDER")) Then
                    itmListView.SubItems.Add(NewDataRow.Item("PROVIDER"))

                Else
                    itmListView.SubItems.Add("-")
                End If
                If Not IsDBNull(NewDataRow.Item("CLINIC")) Then
                    itmListView.SubItems.Add(NewDataRow.Item("CLINIC"))

                Else
                    itmListView.SubItems.Add("-")
                End If
                If Not IsDBNull(NewDataRow.Item("PROVIDER")) Then
                    itmListView.SubItems.Add(Lc_Business.SELECT_NAME_PROVIDER(NewDataRow.Item("PROVIDER")))
                Else
                    itmListView.SubItems.Add("-")
                End If
                If Not IsDBNull(NewDataRow.Item("CLINIC")) Then
                    itmListView.SubItems.Add(Lc_Business.SELECT_NAME_CLINIC(NewDataRow.Item("CLINIC")))
                Else
                    itmListView.SubItems.Add("-")
                End If

                ' Index is the item's position in the list, so rows 0, 2, 4 and so on become ivory
                ' and odd rows keep the default colour.
                If itmListView.Index Mod 2 = 0 Then
                    itmListView.BackColor = Color.Ivory
                End If
            Next
            ListView2.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error DIAGNOSIS OPD", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Subitem positions are: 1 procedure name, 2 amount, 3 service price, 4 pay price, 5 cost, 6
    ''' provider, 7 provider name, 8 charge item. The total below reads position 3, so this order
    ''' must be kept.
    ''' </summary>
    Private Sub DisplayDataView3(ByVal ds As DataSet)
        Dim s() As String = Nothing
        Cursor.Current = Cursors.WaitCursor
        Try
            ListView3.Items.Clear()
            ListView3.BeginUpdate()
            Dim NewDataRow As DataRow
            Dim itmListView As ListViewItem

            Dim i, AMOUNT As Integer
            Dim txtOPERSIS As String


            For i = 0 To ds.Tables(0).Rows.Count - 1
                NewDataRow = ds.Tables(0).Rows(i)

                txtOPERSIS = ""
                If Not IsDBNull(NewDataRow.Item("PROCEDCODE")) Then
                    itmListView = ListView3.Items.Add(NewDataRow.Item("PROCEDCODE"))
                    itmListView.SubItems.Add(Lc_Business.SELECT_NAME_ICD9(NewDataRow.Item("PROCEDCODE"), ModVariable.vICD9TH))
                Else
                    itmListView = ListView3.Items.Add("-")
                    itmListView.SubItems.Add("-")
                End If

                ' A null or empty AMOUNT is shown as 1, so a missing quantity counts as a single
                ' unit.
                If IsDBNull(NewDataRow.Item("AMOUNT")) Then
                    itmListView.SubItems.Add("1")
                    AMOUNT = 1
                Else
                    If NewDataRow.Item("AMOUNT") = "" Then
                        AMOUNT = 1
                        itmListView.SubItems.Add("1")
                    Else
                        itmListView.SubItems.Add(NewDataRow.Item("AMOUNT"))
                        AMOUNT = NewDataRow.Item("AMOUNT")
                    End If
                End If

                ' SERVICEPRICE is the only price passed through CDbl and reformatted to two
                ' decimals, for example "150" becomes "150.00"; pay price and cost are shown as
                ' stored.
                If Not IsDBNull(NewDataRow.Item("SERVICEPRICE")) Then
                    If NewDataRow.Item("SERVICEPRICE") = "" Then
                        itmListView.SubItems.Add("0.00")
                    Else
                        itmListView.SubItems.Add(CDbl(NewDataRow.Item("SERVICEPRICE")).ToString("0.00"))
                    End If
                Else
                    itmListView.SubItems.Add("0.00")
                End If

                If Not IsDBNull(NewDataRow.Item("PAYPRICE")) Then

                    If NewDataRow.Item("PAYPRICE") <> "" Then
                        itmListView.SubItems.Add(NewDataRow.Item("PAYPRICE"))
                    Else
                        itmListView.SubItems.Add("0.00")
                    End If
                Else
                    itmListView.SubItems.Add("0.00")
                End If
                If Not IsDBNull(NewDataRow.Item("COST")) Then
                    If NewDataRow.Item("COST") <> "" Then
                        itmListView.SubItems.Add(NewDataRow.Item("COST"))
                    Else
                        itmListView.SubItems.Add("0.00")
                    End If
                Else
                    itmListView.SubItems.Add("0.00")
                End If

                If Not IsDBNull(NewDataRow.Item("PROVIDER")) Then
                    itmListView.SubItems.Add(NewDataRow.Item("PROVIDER"))
                    itmListView.SubItems.Add(Lc_Business.SELECT_NAME_PROVIDER(NewDataRow.Item("PROVIDER")))
                Else
                    ' Unlike the diagnosis list, a missing provider leaves both columns blank
                    ' instead of "-".
                    itmListView.SubItems.Add("")
                    itmListView.SubItems.Add("")
                End If
                If Not IsDBNull(NewDataRow.Item("CHARGEITEM")) Then
                    itmListView.SubItems.Add(NewDataRow.Item("CHARGEITEM"))
                Else
                    ' A null CHARGEITEM is shown as "11".
                    itmListView.SubItems.Add("11")
                End If

                If itmListView.Index Mod 2 = 0 Then
                    itmListView.BackColor = Color.Ivory
                End If
            Next
            ListView3.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error CHARGE OPD", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ' The total runs only after a successful fill, because the Catch block leaves the method
        ' first.
        Dim SumPrice As Double = 0
        For a As Integer = 0 To ListView3.Items.Count - 1
            ' Subitem 3 holds the service price text, which is implicitly converted to Double when
            ' added; prices of "150.00" and "1100.00" give 1250.
            SumPrice += ListView3.Items(a).SubItems.Item(3).Text

        Next
        ' The format adds thousands separators and two decimals, so 1250 is displayed as
        ' "1,250.00".
        txtSumPrice.Text = (SumPrice.ToString("#,##0.00"))
        Cursor.Current = Cursors.Default
    End Sub

End Class
