' Fills two list views on this form from the first table of a DataSet. DisplayDataView2 lists
' diagnosis records, and DisplayDataView3 lists procedure records with amounts, prices and cost,
' then totals one price column into txtSumPrice. Both methods turn code columns into display names
' through ClsBusiness.Lc_Business lookups and put placeholder text in place of null columns. They
' shade alternate items Ivory and batch their additions between BeginUpdate and EndUpdate under a
' wait cursor. Any exception is shown in a message box, and the method then returns early.
Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

#Region "DisplayDataView2"


    Private Sub DisplayDataView2(ByVal ds As DataSet)
        Dim row As DataRow, litem As ListViewItem
        Dim i As Integer, icd10name As String
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Clear runs before BeginUpdate, so the previous rows are removed even if the loop
            ' later fails partway.
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            ' Only Tables(0) is read, and a table with zero rows leaves the list empty.
            For i = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                icd10name = ""
                If Not IsDBNull(row.Item("DIAGCODE")) Then
                    ' Sub-items are added in a fixed order: code, type, "type : name", ICD10 name,
                    ' provider, clinic, provider name, clinic name. That order has to match the
                    ' column layout of ListView2.
                    litem = ListView2.Items.Add(row.Item("DIAGCODE"))
                Else
                    litem = ListView2.Items.Add("-")
                End If

                If Not IsDBNull(row.Item("DIAGTYPE")) Then
                    litem.SubItems.Add(row.Item("DIAGTYPE"))
                    ' A type value of "1" produces "1 : " followed by whatever
                    ' SELECT_NAME_DIAGTYPE returns for it.
                    litem.SubItems.Add(row.Item("DIAGTYPE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_DIAGTYPE(row.Item("DIAGTYPE")))
                Else
                    litem.SubItems.Add("-")
                    litem.SubItems.Add("-")
                End If

                If Not IsDBNull(row.Item("DIAGCODE")) Then
                    ' The ICD10 name lookup receives icdTHAI together with the code.
                    litem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ICD10(row.Item("DIAGCODE"), icdTHAI))
                Else
                    litem.SubItems.Add("-")
                End If

                If Not IsDBNull(row.Item("PROVIDER")) Then
                    litem.SubItems.Add(row.Item("PROVIDER"))
                Else
                    litem.SubItems.Add("-")
                End If

                If Not IsDBNull(row.Item("CLINIC")) Then
                    litem.SubItems.Add(row.Item("CLINIC"))
                Else
                    litem.SubItems.Add("-")
                End If

                If Not IsDBNull(row.Item("PROVIDER")) Then
                    litem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(row.Item("PROVIDER")))
                Else
                    litem.SubItems.Add("-")
                End If

                If Not IsDBNull(row.Item("CLINIC")) Then
                    litem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_CLINIC(row.Item("CLINIC")))
                Else
                    litem.SubItems.Add("-")
                End If

                ' The list was cleared first, so litem.Index is the row's position. Items 0, 2, 4
                ' and so on get Ivory, which gives alternating shading.
                If (litem.Index Mod 2 = 0) Then
                    litem.BackColor = Color.Ivory
                End If

            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub


#End Region

#Region "DisplayDataView3"

    Private Sub DisplayDataView3(ByVal ds As DataSet)
        Dim row As DataRow, litem As ListViewItem
        Dim i As Integer, k As Integer, price As Double, icd9name As String
        Dim j As Integer
        Cursor.Current = Cursors.WaitCursor
        Try
            ListView3.Items.Clear()
            ListView3.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                icd9name = ""
                If Not IsDBNull(row.Item("PROCEDCODE")) Then
                    ' Sub-items are added in a fixed order: code, ICD9 name, amount, service
                    ' price, pay price, cost, provider, provider name, charge item. The totalling
                    ' step below depends on service price being SubItems(3).
                    litem = ListView3.Items.Add(row.Item("PROCEDCODE"))
                    litem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ICD9(row.Item("PROCEDCODE"), vICD9TH))
                Else
                    litem = ListView3.Items.Add("-")
                    litem.SubItems.Add("-")
                End If

                ' A null amount and an empty-string amount both display as "1".
                If IsDBNull(row.Item("AMOUNT")) Then
                    litem.SubItems.Add("1")
                    j = 1
                Else
                    If row.Item("AMOUNT") = "" Then
                        j = 1
                        litem.SubItems.Add("1")
                    Else
                        litem.SubItems.Add(row.Item("AMOUNT"))
                        j = row.Item("AMOUNT")
                    End If
                End If


                ' A missing or empty price or cost shows as "0.00", so the total below always
                ' finds text in those cells.
                If Not IsDBNull(row.Item("SERVICEPRICE")) Then
                    If row.Item("SERVICEPRICE") = "" Then
                        litem.SubItems.Add("0.00")
                    Else
                        litem.SubItems.Add(row.Item("SERVICEPRICE"))
                    End If
                Else
                    litem.SubItems.Add("0.00")
                End If

                If Not IsDBNull(row.Item("PAYPRICE")) Then
                    If (row.Item("PAYPRICE") <> "") Then
                        litem.SubItems.Add(row.Item("PAYPRICE"))
                    Else
                        litem.SubItems.Add("0.00")
                    End If
                Else
                    litem.SubItems.Add("0.00")
                End If
                If Not IsDBNull(row.Item("COST")) Then
                    If (row.Item("COST") <> "") Then
                        litem.SubItems.Add(row.Item("COST"))
                    Else
                        litem.SubItems.Add("0.00")
                    End If
                Else
                    litem.SubItems.Add("0.00")
                End If

                If Not IsDBNull(row.Item("PROVIDER")) Then
                    litem.SubItems.Add(row.Item("PROVIDER"))
                    litem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(row.Item("PROVIDER")))
                Else
                    litem.SubItems.Add("")
                    litem.SubItems.Add("")
                End If


                If Not IsDBNull(row.Item("CHARGEITEM")) Then
                    litem.SubItems.Add(row.Item("CHARGEITEM"))
                Else
                    ' A row without CHARGEITEM shows the fixed value "11".
                    litem.SubItems.Add("11")
                End If

                If (litem.Index Mod 2 = 0) Then
                    litem.BackColor = Color.Ivory
                End If

            Next
            ListView3.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' This total is reached only when loading finished without an exception. It converts each
        ' SubItems(3) service price with CDbl. For example, "100" and "50.5" add up to 150.5. Text
        ' that CDbl cannot convert throws here, outside the Try.
        price = 0.0
        For k = 0 To ListView3.Items.Count - 1
            price += CDbl(ListView3.Items(k).SubItems(3).Text)
        Next k
        ' The "#,##0.00" format groups thousands and keeps two decimals, so 1234.5 becomes
        ' "1,234.50" under the current culture.
        txtSumPrice.Text = price.ToString("#,##0.00")
        Cursor.Current = Cursors.Default

    End Sub


#End Region


End Class
