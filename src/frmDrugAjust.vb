''' <summary>
''' Lists the drugs that have withdrawal records; picking one shows its lots, and the remaining
''' amount of a lot can be edited in place and written back to the database. Load builds the columns
''' of both lists and fills the drug list. Selecting a drug stores its ID in tmpDIDSTD and reloads
''' the lot list for it. Clicking a lot row stores its ROWID and current remaining amount. Clicking
''' the amount cell opens TextBox2 over that cell, and pressing Enter adjusts AMOUNT_ALL by the
''' difference between the new and the stored amount.
''' </summary>
Public Class frmDrugAjust
    Dim tmpDIDSTD As String = ""
    Dim tmpROWID As String = ""
    Dim tmpAMOUNT As String = ""
    Private bCancelEdit As Boolean
    Private CurrentSB As ListViewItem.ListViewSubItem
    Private CurrentItem As ListViewItem

    Private Shared Function SqlText(ByVal value As String) As String
        ' Doubles backslashes and single quotes so that the value can sit inside a single-quoted
        ' SQL literal built by string concatenation.
        Return Replace(Replace(value, "\", "\\"), "'", "''")
    End Function

    Private Sub frmDrugAjust_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With ListView1
            ' The zero-width first column holds the key while keeping it out of view. Other
            ' methods read the key back through SubItems(0).
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
            .Columns.Add("รายการยา/เวชภัณฑ์", 400, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("เลขที่ล๊อต (LOT_NO)", 150, HorizontalAlignment.Left)
            .Columns.Add("วันที่หมดอายุ", 150, HorizontalAlignment.Left)
            .Columns.Add("จำนวนที่เหลือ", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 100, HorizontalAlignment.Left)
            .Columns.Add("วันที่เบิก", 150, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ShowData()
    End Sub

    Private Sub ShowData()
        Dim StrField As String = ""
        Dim strTable As String = ""
        Dim strWhere As String = ""
        Dim ds As DataSet

        StrField = "DRUG_ID,DNAME"
        ' Only drugs that appear in d_drug_withdraw and whose price row has STATUS '1' are listed.
        ' The grouping gives one row per drug.
        strTable = " d_drug_withdraw A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD) "
        strWhere = " WHERE B.STATUS = '1' GROUP BY DRUG_ID,DNAME ORDER BY DNAME"
        ds = Lc_Business.SELECT_TABLE(StrField, strTable, strWhere)
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            Label14.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Label14.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim itm As String() = Nothing
        Dim lvitem As ListViewItem
        Dim tmpy As String = ""
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For iRow As Integer = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(iRow)
                    tmpy = (iRow + 1).ToString
                    lvitem = ListView1.Items.Add(.Item("DRUG_ID"))
                    If Not IsDBNull(.Item("DNAME")) Then
                        lvitem.SubItems.Add(.Item("DNAME"))
                    Else
                        lvitem.SubItems.Add("")
                    End If
                    ' Shades every other row, starting with the first row at index 0.
                    If lvitem.Index Mod 2 = 0 Then
                        lvitem.BackColor = Color.MintCream
                    End If
                End With
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListView1Action()
        For Each selItem As ListViewItem In ListView1.SelectedItems
            ' If several items are selected, the last one wins. If none is selected, tmpDIDSTD
            ' keeps its previous value, so the lot list reloads for the drug shown before.
            tmpDIDSTD = selItem.SubItems(0).Text
        Next
        Call ShowData2()

    End Sub
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click

        ListView1Action()

    End Sub

    Private Sub ShowData2()
        Dim StrField As String = ""
        Dim strTable As String = ""
        Dim strWhere As String = ""
        Dim ds As DataSet

        ' AMOUNT is computed as AMOUNT_ALL minus USED. The edit on Enter relies on this when it
        ' turns a new remaining amount into a change of AMOUNT_ALL.
        StrField = "A.ROWID,DRUG_ID,LOT_NO,DATE_EXPIRED,(AMOUNT_ALL - USED) AS AMOUNT,SUB_UNIT,DATE_OUT"
        strTable = " d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) "
        strWhere = " WHERE DRUG_ID = '" & SqlText(tmpDIDSTD) & "' ORDER BY ROWID DESC"
        ds = Lc_Business.SELECT_TABLE(StrField, strTable, strWhere)
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView2.Items.Clear()
            Label3.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim itm As String() = Nothing
        Dim lvitem As ListViewItem
        Dim tmpy As String = ""
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For iRow As Integer = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(iRow)
                    tmpy = (iRow + 1).ToString
                    lvitem = ListView2.Items.Add(.Item("ROWID"))
                    If Not IsDBNull(.Item("LOT_NO")) Then
                        lvitem.SubItems.Add(.Item("LOT_NO"))
                    Else
                        lvitem.SubItems.Add("-")
                    End If
                    If .Item("DATE_EXPIRED") <> "" Then
                        ' Adds 543 to the first four characters of the stored yyyyMMdd value and
                        ' keeps the month and day. For example, 20240315 becomes 25670315, which
                        ' is then parsed in the current culture and shown as "d MMM yyyy". An
                        ' empty string adds an empty cell, so the columns stay aligned.
                        lvitem.SubItems.Add(Date.ParseExact(.Item("DATE_EXPIRED").ToString.Substring(0, 4) + 543 & .Item("DATE_EXPIRED").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    Else
                        lvitem.SubItems.Add("")
                    End If
                    If Not IsDBNull(.Item("AMOUNT")) Then
                        lvitem.SubItems.Add(.Item("AMOUNT"))
                    Else
                        lvitem.SubItems.Add("0")
                    End If
                    If Not IsDBNull(.Item("SUB_UNIT")) Then
                        ' The unit code is turned into a display name with one lookup per row.
                        lvitem.SubItems.Add(Lc_Business.SELECT_NAME_UNIT(.Item("SUB_UNIT")))
                    Else
                        lvitem.SubItems.Add("")
                    End If
                    If .Item("DATE_OUT") <> "" Then
                        lvitem.SubItems.Add(Date.ParseExact(.Item("DATE_OUT").ToString.Substring(0, 4) + 543 & .Item("DATE_OUT").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    Else
                        lvitem.SubItems.Add("")
                    End If

                    If lvitem.Index Mod 2 = 0 Then
                        lvitem.BackColor = Color.MintCream
                    End If
                End With
            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub ListView2Action()
        For Each selItem As ListViewItem In ListView2.SelectedItems
            tmpROWID = selItem.SubItems(0).Text
            ' Column 3 is the remaining amount. The Enter handler subtracts this value from the
            ' number the user types.
            tmpAMOUNT = selItem.SubItems(3).Text
        Next
    End Sub

    Private Sub ListView2_MouseClick(sender As Object, e As MouseEventArgs) Handles ListView2.MouseClick

        Call ListView2Action()
        Dim column As Integer, xsb As Integer, ysb As Integer, cwsb As Integer
        CurrentItem = ListView2.GetItemAt(e.X, e.Y)

        ' A click on empty space below the rows does nothing. In that case the stored ROWID and
        ' amount come only from the current selection.
        If CurrentItem Is Nothing Then Exit Sub

        'หา Subitem ที่ผู้ใช้ 
        CurrentSB = CurrentItem.GetSubItemAt(e.X, e.Y)
        ' หาตำแหน่งของ Subitem 
        column = CurrentItem.SubItems.IndexOf(CurrentSB)
        ' Only the remaining-amount column (index 3) opens the editor. Clicks on the other cells
        ' only record the selection.
        Select Case column
            Case 3
            Case Else
                Exit Sub
        End Select

        'หาความกว้างของ Subitem
        xsb = CurrentSB.Bounds.Left + 2
        cwsb = CurrentSB.Bounds.Width
        TextBox2.Visible = True
        ' หาตำแหน่ง TextBox
        TextBox2.Text = CurrentSB.Text
        ' The subitem bounds are measured from the list itself. Adding the list's Left and Top
        ' places the text box over the clicked cell.
        TextBox2.SetBounds(xsb + ListView2.Left, CurrentSB.Bounds.Top + ListView2.Top, cwsb, CurrentSB.Bounds.Height)
        TextBox2.Focus()
        TextBox2.SelectAll()

    End Sub


    Private Sub TextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2.KeyPress

        Dim kc As Char
        kc = e.KeyChar
        ' Enter or Tab

        If kc = ChrW(Keys.Enter) Then       ' กด Enter      
            Try
                ' Accepts any text that CDbl can read and rounds it to a whole number, so "7.6"
                ' becomes "8". Text it cannot read shows an error and leaves the editor open for
                ' another try.
                Me.TextBox2.Text = CDbl(TextBox2.Text).ToString("0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                TextBox2.SelectAll()
                Exit Sub
            End Try

            bCancelEdit = False

            If bCancelEdit = False Then
                CurrentSB.Text = TextBox2.Text
                ' Subtracts 543 from the first four characters of the database time. The next ten
                ' characters are kept unchanged to build the D_UPDATE value.
                Dim tmpSysdate As String = (Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                ' Writes a delta rather than the new value. For example, if the shown amount was
                ' 10 and the user enters 7, AMOUNT_ALL gets + (-3), so AMOUNT_ALL minus USED
                ' becomes 7. Only the edited cell changes on screen; the list is not reloaded.
                Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "AMOUNT_ALL = AMOUNT_ALL +(" & CInt(TextBox2.Text) - CInt(tmpAMOUNT) & "),USER_REC = '" & SqlText(ModVariable.vUSERID) & "', D_UPDATE = '" & tmpSysdate & "'", "ROWID = '" & SqlText(tmpROWID) & "'")

            Else
                bCancelEdit = False

            End If
            e.Handled = True
            TextBox2.Hide()
        ElseIf kc = ChrW(Keys.Escape) Then ' กด Escape
            ' Escape closes the editor without writing anything, and the cell keeps its old text.
            bCancelEdit = True
            e.Handled = True
            TextBox2.Hide()
        End If

    End Sub

    Private Sub TextBox2_LostFocus(sender As Object, e As EventArgs) Handles TextBox2.LostFocus
        ' Leaving the text box hides it without saving. Only Enter writes the change.
        TextBox2.Hide()
        Me.ListView2.Focus()
    End Sub

    Private Sub ListView1_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        ' This event fires on both select and deselect. Together with the Click handler, one click
        ' can reload the lot list more than once.
        Call ListView1Action()

    End Sub

End Class
