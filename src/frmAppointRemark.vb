' Maintains a list of remark texts stored in the at_ap_remark table. Rows whose STATUS_AF is not
' '8' are loaded into ListView1, new text is inserted with STATUS_AF '1', and deleting marks a row
' with '8' rather than removing it. Selecting, clicking or double-clicking a row copies its ROWID
' into dDrugDoseID, which both the in-place edit and the delete use as their WHERE key. Clicking
' the text column overlays TextBox2 on the cell. Enter or Escape hides it, and its LostFocus
' handler then either writes the new text back or discards it, depending on bCancelEdit.
Imports MySql.Data.MySqlClient

Public Class frmAppointRemark

    ''' <summary>
    ''' Set by TextBox2_KeyPress before the editor is hidden: True means Escape was pressed, so
    ''' LostFocus skips the save, and LostFocus resets it to False after a cancel.
    ''' </summary>
    Private bCancelEdit As Boolean
    Private CurrentSB As ListViewItem.ListViewSubItem
    Private CurrentItem As ListViewItem
    Private Sub frmAppointRemark_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        With ListView1
            ' Zero width hides the ROWID column but keeps it as SubItems(0), which ListView1Action
            ' reads as the row key.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("คำแนะนำ", 450, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        Call ShowData()
    End Sub
    Private Sub ShowData()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE( _
                             "ROWID,DATA_TEXT", _
                             "at_ap_remark", _
                             " WHERE STATUS_AF <> '8'" & _
                             " ORDER BY DATA_TEXT ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            ListView1.Focus()
            ' Selecting the first item raises ItemSelectionChanged, so dDrugDoseID holds the first
            ' row's ROWID after every reload that finds rows.
            ListView1.Items(0).Selected = True
        Else
            ListView1.Items.Clear()
        End If
    End Sub
    Private Sub DisplayData(ByVal ds As Data.DataSet)
        Dim item As ListViewItem
        Dim strarray() As String
        Dim drow As DataRow
        Dim index As String = ""
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For intloop As Integer = 0 To ds.Tables(0).Rows.Count - 1
                drow = ds.Tables(0).Rows(intloop)
                index = (intloop + 1).ToString
                With drow
                    item = ListView1.Items.Add(.Item("ROWID"))
                    ' A NULL DATA_TEXT becomes an empty cell, so every item has exactly two
                    ' subitems for the editor to address.
                    If Not IsDBNull(.Item("DATA_TEXT")) Then
                        item.SubItems.Add(.Item("DATA_TEXT"))
                    Else
                        item.SubItems.Add("")
                    End If
                    ' Even-indexed rows are tinted: with five rows, indexes 0, 2 and 4 get
                    ' MintCream, which gives alternating stripes.
                    If item.Index Mod 2 = 0 Then
                        'Change the color
                        item.BackColor = Color.MintCream
                    End If
                End With
            Next intloop
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub ListView1Action()
        ' When several items are selected, the last one in SelectedItems wins, because each pass
        ' overwrites dDrugDoseID.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim item As ListViewItem = ListView1.SelectedItems(i)
            dDrugDoseID = item.SubItems(0).Text
        Next
    End Sub
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        Call ListView1Action()
        Me.Close()
    End Sub
    Private Sub ListView1_ItemSelectionChanged(sender As Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        Call ListView1Action()
    End Sub
    Private Sub Listview1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        Try
            ' Enter only closes the form, because the selected ROWID is already in dDrugDoseID
            ' from the selection handlers.
            If e.KeyCode = Keys.Enter Then
                Me.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ListView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseClick
        ' Runs first so that dDrugDoseID matches the clicked row before the editor opens, since
        ' the later save uses it as its key.
        Call ListView1Action()

        CurrentItem = ListView1.GetItemAt(e.X, e.Y)
        If CurrentItem Is Nothing Then Return

        CurrentSB = CurrentItem.GetSubItemAt(e.X, e.Y)
        Dim index As Integer = CurrentItem.SubItems.IndexOf(CurrentSB)
        Dim iLeft As Integer, iColWidth As Integer
        ' Only the visible text column (index 1) is editable. Clicks on the hidden ROWID column or
        ' outside any subitem do nothing.
        Select Case index
            Case 1   ''By my setting
                iLeft = CurrentSB.Bounds.Left + 2
                iColWidth = CurrentSB.Bounds.Width
                TextBox2.Visible = True
                TextBox2.Text = CurrentSB.Text
                ' Subitem bounds are relative to the list, so ListView1's Left and Top are added
                ' to place the box over the cell on the form.
                TextBox2.SetBounds(iLeft + ListView1.Left, _
                  CurrentSB.Bounds.Top + ListView1.Top, iColWidth, CurrentSB.Bounds.Height)
                TextBox2.Focus()
                TextBox2.SelectAll()
        End Select
    End Sub
    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TextBox2.KeyPress
        Select Case e.KeyChar
            Case ChrW(Keys.Return)
                bCancelEdit = False
                e.Handled = True
                ' Hiding the focused box moves focus away, which raises LostFocus, where the save
                ' or cancel actually happens.
                TextBox2.Hide()
            Case ChrW(Keys.Escape)
                bCancelEdit = True
                e.Handled = True
                TextBox2.Hide()
            Case Else
        End Select
    End Sub
    Private Sub TextBox2_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox2.LostFocus
        If Not bCancelEdit Then
            ' Writes to the cell first, then to the database row keyed by dDrugDoseID. The text is
            ' escaped before it goes into the SQL literal.
            CurrentSB.Text = TextBox2.Text
            Dim DATE_SOUND As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & _
                                    ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("at_ap_remark", _
                "DATA_TEXT = '" & MySqlHelper.EscapeString(TextBox2.Text) & "'", _
                "ROWID = '" & dDrugDoseID & "'")
        Else
            ' Cleared so that the next edit saves unless Escape is pressed again.
            bCancelEdit = False
        End If
        ListView1.Focus()
    End Sub
    Private Sub cmdOtherAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdOtherAdd.Click
        Dim DATE_SOUND As String
        ' Empty input is rejected before any insert.
        If txtIndication.Text = "" Then
            MessageBox.Show("กำหนดคำแนะนำก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtIndication.Select()
            Exit Sub
        End If
        DATE_SOUND = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & _
                    ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table( _
            "at_ap_remark (DATA_TEXT,STATUS_AF)", _
            "'" & MySqlHelper.EscapeString(txtIndication.Text) & "','1'")
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        txtIndication.Text = ""
        ' The reload shows the new row in its sorted position and reselects the first item.
        Call ShowData()
    End Sub

    Private Sub cmdOtherDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOtherDel.Click
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then Exit Sub
        Dim DATE_SOUND As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & _
                            ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' Marks the row with STATUS_AF '8' instead of deleting it, which is the value ShowData
        ' filters out.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("at_ap_remark", _
                                        " STATUS_AF = '8'", _
                                        "ROWID = '" & dDrugDoseID & "'")
        ' Closes any open in-place editor before the list is rebuilt.
        TextBox2.Hide()
        Call ShowData()
    End Sub
End Class
