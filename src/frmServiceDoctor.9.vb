' Fills two list views on the service form from DataSets: one with lab items and one with other
' charge items. Each method clears its list, suspends repainting, and adds one item per row of the
' first table, in row order. Code names, result meanings and units come from
' ClsBusiness.Lc_Business lookups, so a fill can make several lookups for each row. Null or empty
' cells are shown as fixed placeholders, and alternate rows are shaded. A total is then written to
' a text box, and any exception is shown in a message box titled Error002.
Imports Microsoft.Reporting.WinForms
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills ListView9 with one item per row of the first table. Every branch below adds exactly
    ''' one sub-item, so the columns stay in the same order for every item: code, name, price, paid,
    ''' cost, result, result meaning, unit, charge group, LABTEST, row id.
    ''' </summary>
    Private Sub DisplayDataView9(ByVal ds As DataSet)
        Dim row As DataRow
        Dim item As ListViewItem
        Dim COST As String = ""
        Dim PRICE As Double
        Dim PAYPRICE As Double
        Dim S_COST As Double
        Dim S_PRICE As Double
        Dim S_PAYPRICE As Double
        Dim SS_COST As Double
        Dim SS_PRICE As Double
        Dim SS_PAYPRICE As Double
        Dim NAME_RESULT As String = ""
        Dim PRICEITEM As String = ""
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Old items are cleared first, so calling the method again replaces the list rather
            ' than adding to it.
            ListView9.Items.Clear()
            ListView9.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)

                COST = ""
                ' The name is looked up by code. A row with no code still produces an item, with
                ' "-" in both the code and name columns.
                If Not IsDBNull(row.Item("LAB_CODE")) Then
                    With ListView9
                        item = .Items.Add(row("LAB_CODE"))
                    End With
                    item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LAB(CType(row("LAB_CODE"), String)))
                Else
                    item = ListView9.Items.Add("-")
                    item.SubItems.Add("-")
                End If


                ' A price that is null or an empty string is shown as "0.00", so the price column
                ' never holds a blank.
                If Not IsDBNull(row.Item("PRICE")) Then
                    If row.Item("PRICE") <> "" Then
                        item.SubItems.Add(row("PRICE"))
                    Else
                        item.SubItems.Add("0.00")
                    End If
                Else
                    item.SubItems.Add("0.00")
                End If

                If Not IsDBNull(row.Item("PAYPRICE")) Then
                    If row.Item("PAYPRICE") <> "" Then
                        item.SubItems.Add(row("PAYPRICE"))
                    Else
                        item.SubItems.Add("0.00")
                    End If
                Else
                    item.SubItems.Add("0.00")
                End If


                If Not IsDBNull(row.Item("COST")) Then
                    If row.Item("COST") <> "" Then
                        item.SubItems.Add(row("COST"))
                    Else
                        item.SubItems.Add("0.00")
                    End If
                Else
                    item.SubItems.Add("0.00")
                End If

                ' The raw result goes in column 5. Column 6 below holds its looked-up meaning when
                ' one exists.
                If Not IsDBNull(row.Item("LABRESULT")) Then
                    item.SubItems.Add(row("LABRESULT"))
                Else
                    item.SubItems.Add("")
                End If

                ' Single quotes in the code are doubled before the code goes into the WHERE text.
                ' For example, a code of A'B becomes 'A''B'.
                Dim dsLABRESUL As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_lab_result", " WHERE LAB_CODE = '" & Replace(row.Item("LAB_CODE").ToString(), "'", "''") & "'")
                ' If l_lab_result has any row for this code, the result is translated through
                ' SELECT_NAME_LABRESULT. Otherwise the raw result is copied into column 6 as well.
                If dsLABRESUL.Tables(0).Rows.Count > 0 Then
                    item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LABRESULT(CType(row("LAB_CODE"), String), CType(row("LABRESULT"), String)))
                Else
                    item.SubItems.Add(row("LABRESULT"))
                End If


                If Not IsDBNull(row.Item("LAB_CODE")) Then
                    item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LAB_UNIT(CType(row("LAB_CODE"), String)))
                Else
                    item.SubItems.Add("")
                End If

                ' A row with no charge group gets "07" here, while DisplayDataView10 leaves that
                ' column empty instead.
                If Not IsDBNull(row.Item("CHARGEITEM")) Then
                    item.SubItems.Add(row("CHARGEITEM"))
                Else
                    item.SubItems.Add("07")
                End If


                If Not IsDBNull(row.Item("LABTEST")) Then
                    item.SubItems.Add(row("LABTEST"))
                Else
                    item.SubItems.Add("")
                End If
                ' ListView9action reads the row id as column 10, which cmdLabDel and cmdLABADD update by.
                item.SubItems.Add(row("ROWID").ToString)


                ' Items with even indexes (0, 2, 4, and so on) are shaded Ivory, so the first row
                ' is always shaded.
                If item.Index Mod 2 = 0 Then item.BackColor = Color.Ivory
            Next
            ListView9.EndUpdate()
        Catch ex As Exception
            ' After the message, the method returns at once, so the total and the cursor reset
            ' below are skipped.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
        ' SUM_COST is never increased here, so txtSumLabPrice shows "0.00" after every fill that
        ' completes.
        Dim SUM_COST As Double = 0
        txtSumLabPrice.Text = SUM_COST.ToString("#,##0.00")
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Fills ListView10 with one item per row of the first table, in this column order: charge
    ''' code, service name, price, paid, cost, charge group. It then totals the price column into
    ''' txtSumOtherPrice.
    ''' </summary>
    Private Sub DisplayDataView10(ByVal ds As DataSet)
        Dim row As DataRow
        Dim item As ListViewItem
        Dim COST As String = ""
        Dim PRICE As Double
        Dim PAYPRICE As Double
        Dim S_COST As Double
        Dim S_PRICE As Double
        Dim S_PAYPRICE As Double
        Dim SS_COST As Double
        Dim SS_PRICE As Double
        Dim SS_PAYPRICE As Double
        Dim NAME_RESULT As String = ""
        Dim PRICEITEM As String = ""
        Cursor.Current = Cursors.WaitCursor
        Try
            ListView10.Items.Clear()
            ListView10.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)

                COST = ""
                ' The name comes from SELECT_NAME_SERVICE_OTHER. A row without CHARGELIST gets "-"
                ' for both the code and the name.
                If Not IsDBNull(row.Item("CHARGELIST")) Then
                    With ListView10
                        item = .Items.Add(row("CHARGELIST"))
                    End With
                    item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_SERVICE_OTHER(CType(row("CHARGELIST"), String)))
                Else
                    item = ListView10.Items.Add("-")
                    item.SubItems.Add("-")
                End If


                If Not IsDBNull(row.Item("PRICE")) Then
                    If row.Item("PRICE") <> "" Then
                        item.SubItems.Add(row("PRICE"))
                    Else
                        item.SubItems.Add("0.00")
                    End If
                Else
                    item.SubItems.Add("0.00")
                End If

                If Not IsDBNull(row.Item("PAYPRICE")) Then
                    If row.Item("PAYPRICE") <> "" Then
                        item.SubItems.Add(row("PAYPRICE"))
                    Else
                        item.SubItems.Add("0.00")
                    End If
                Else
                    item.SubItems.Add("0.00")
                End If


                If Not IsDBNull(row.Item("COST")) Then
                    If row.Item("COST") <> "" Then
                        item.SubItems.Add(row("COST"))
                    Else
                        item.SubItems.Add("0.00")
                    End If
                Else
                    item.SubItems.Add("0.00")
                End If

                ' Unlike the lab list, this list has no result, unit or row id columns, so the
                ' charge group is the last column.
                If Not IsDBNull(row.Item("CHARGEITEM")) Then
                    item.SubItems.Add(row("CHARGEITEM"))
                Else
                    item.SubItems.Add("")
                End If

                If item.Index Mod 2 = 0 Then item.BackColor = Color.Ivory
            Next
            ListView10.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
        Dim SUM_COST As Double = 0
        ' The total is read back from the displayed items rather than from the DataSet. Null or
        ' empty prices therefore count as 0, because they were shown as "0.00".
        For i As Integer = 0 To ListView10.Items.Count - 1
            ' Column 2 is the price. Its text is converted to a Double when it is added. For
            ' example, prices of "100" and "25.50" give a total of 125.5, which is shown as
            ' "125.50".
            SUM_COST += ListView10.Items(i).SubItems(2).Text
        Next
        txtSumOtherPrice.Text = SUM_COST.ToString("#,##0.00")
        Cursor.Current = Cursors.Default
    End Sub

End Class
