''' <summary>
''' Shows the rows of at_chiefcomp in a two-column details list sorted by DATA_TEXT, with the ROWID
''' in the narrow first column and the text in the second. Selecting, clicking or double-clicking an
''' item copies its ROWID into ModVariable.dDrugDoseID, and the in-place edit uses that value as the
''' row key. Clicking the text column places TextBox2 over the cell. Enter or Escape hides the box,
''' and its LostFocus handler then saves or discards the edit according to bCancelEdit. Add,
''' delete-checked and delete-all each change the table and then call ShowData to rebuild the list.
''' </summary>
Public Class frmChiefComEdit
    ''' <summary>
    ''' Set by TextBox2_KeyPress just before the box is hidden, then read and reset to False in
    ''' TextBox2_LostFocus, so an edit saves unless Escape was pressed.
    ''' </summary>
    Dim bCancelEdit As Boolean ' flag ว่ากดปุ่ม Esc เพื่อยกเลิกการแก้ข้อความใน Listview
    ''' <summary>
    ''' Set on each mouse click over an item; TextBox2_LostFocus writes the edited text back into
    ''' it.
    ''' </summary>
    Dim CurrentSB As ListViewItem.ListViewSubItem 'Subitem ปัจจุบัน
    Dim CurrentItem As ListViewItem 'Item ปัจจุบัน
    Private Sub frmChiefComEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With Me.ListView1
            .Columns.Add("", 20, HorizontalAlignment.Center)
            .Columns.Add("อาการสำคัญ", 450, HorizontalAlignment.Left)
        End With
        Me.ListView1.View = View.Details
        Me.ListView1.GridLines = True
        ShowData()
    End Sub
    Private Sub ShowData()
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,DATA_TEXT", "at_chiefcomp", " ORDER BY DATA_TEXT ")
        ' With no rows the list is only cleared, because selecting Items(0) would fail on an empty
        ' list.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Me.ListView1.Focus()
            ' Selecting the first item raises ItemSelectionChanged, so dDrugDoseID starts as the
            ' first ROWID in sort order.
            Me.ListView1.Items(0).Selected = True
        Else
            Me.ListView1.Items.Clear()
        End If
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim dRow As DataRow, lvw As ListViewItem
        Dim values As String() = Nothing
        Dim sTemp As String = ""
        Try
            Me.ListView1.Items.Clear()

            'start
            Me.ListView1.BeginUpdate()

            Dim intI As Integer
            For intI = 0 To ds.Tables(0).Rows.Count - 1
                dRow = ds.Tables(0).Rows(intI)

                sTemp = (intI + 1).ToString

                ' The ROWID becomes the item text, which is SubItems(0), and that is where
                ' ListView1Action and the delete loop read it back.
                lvw = Me.ListView1.Items.Add(dRow("ROWID"))
                ' A null text still adds an empty sub-item, so column 1 always exists for the
                ' click editor.
                If Not IsDBNull(dRow.Item("DATA_TEXT")) Then
                    lvw.SubItems.Add(dRow("DATA_TEXT"))
                Else
                    lvw.SubItems.Add("")
                End If

                ' Items at even indices 0, 2, 4 and so on are tinted, giving alternating row
                ' colours.
                If lvw.Index Mod 2 = 0 Then
                    lvw.BackColor = Color.MintCream
                End If
            Next
            Me.ListView1.EndUpdate()
            ' stop 

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub ListView1Action()
        Dim i As Integer
        Dim lvItem As ListViewItem
        ' If several items are selected, the last one wins; with items 2 and 5 selected,
        ' dDrugDoseID ends as item 5's ROWID.
        For i = 0 To Me.ListView1.SelectedItems.Count - 1
            lvItem = Me.ListView1.SelectedItems(i)
            ModVariable.dDrugDoseID = lvItem.SubItems(0).Text
        Next
    End Sub
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ListView1Action()
        Me.Close()
    End Sub

    Private Sub ListView1_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        ListView1Action()
    End Sub

    Private Sub Listview1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        Try
            ' Enter closes the form, leaving dDrugDoseID as the last selected ROWID.
            If e.KeyCode = Keys.Enter Then
                Me.Close()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ListView1_MouseClick(sender As Object, e As MouseEventArgs) Handles ListView1.MouseClick
        Call ListView1Action()
        CurrentItem = ListView1.GetItemAt(e.X, e.Y)
        ' A click on empty space below the rows hits no item, so nothing is edited.
        If CurrentItem Is Nothing Then
            Exit Sub
        End If
        CurrentSB = CurrentItem.GetSubItemAt(e.X, e.Y)
        Dim idx As Integer = CurrentItem.SubItems.IndexOf(CurrentSB)
        ' Index 0 is the ROWID column and is not editable; only the text column (index 1) opens
        ' the editor.
        Select Case idx
            Case 1
                Dim x As Integer = CurrentSB.Bounds.Left + 2  ' Address จุดเริ่มต้นของตำแหน่ง Subitem เพื่อแสดง Texbox 
                Dim w As Integer = CurrentSB.Bounds.Width     ' ความกว้าง textbox จะเท่าใบของ SubItem
                TextBox2.Visible = True
                TextBox2.Text = CurrentSB.Text
                ' Sub-item bounds are relative to ListView1, so its Left and Top are added to
                ' place TextBox2 on the form; a cell at left 20 in a list at left 10 gives x = 22
                ' and a box left of 32.
                TextBox2.SetBounds(x + ListView1.Left, CurrentSB.Bounds.Top + ListView1.Top, w, CurrentSB.Bounds.Height)
                TextBox2.Focus() 'ให้คลิกตรง textbox
                TextBox2.SelectAll()
            Case Else
                Exit Sub
        End Select
    End Sub

    Private Sub TextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2.KeyPress
        ' The character code is compared with Keys values: carriage return is 13 (Keys.Enter) and
        ' ESC is 27 (Keys.Escape). Setting Handled stops the key from reaching the box, and hiding
        ' the box raises LostFocus.
        Select Case Microsoft.VisualBasic.AscW(e.KeyChar)
            Case Keys.Enter
                bCancelEdit = False
                e.Handled = True
                TextBox2.Hide()
            Case Keys.Escape
                bCancelEdit = True
                e.Handled = True
                TextBox2.Hide()
        End Select
    End Sub

    Private Sub TextBox2_LostFocus(sender As Object, e As EventArgs) Handles TextBox2.LostFocus
        If bCancelEdit = False Then
            ' The row updated is the one whose ROWID is in dDrugDoseID, which the mouse click that
            ' opened the editor set through ListView1Action.
            CurrentSB.Text = TextBox2.Text
            Dim sDateS As String

            sDateS = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(4, 10)
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("at_chiefcomp", "DATA_TEXT = '" & SqlText(TextBox2.Text) & "'", "ROWID = '" & SqlText(ModVariable.dDrugDoseID) & "'")
        Else
            ' Reset here so the next edit saves by default.
            bCancelEdit = False
        End If
        ListView1.Focus()
    End Sub

    Private Sub cmdOtherAdd_Click(sender As Object, e As EventArgs) Handles cmdOtherAdd.Click
        ' Empty text is rejected and focus returns to the input box.
        If txtIndication.Text = "" Then
            MessageBox.Show("กำหนดอาการสำคัญก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtIndication.Select()
            Exit Sub
        End If
        Dim sDateS As String
        sDateS = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(4, 10)
        ' Only DATA_TEXT is supplied; the list is reloaded afterwards, so the new row appears in
        ' its sorted place.
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("at_chiefcomp (DATA_TEXT)", "'" & SqlText(txtIndication.Text) & "'")
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        txtIndication.Text = ""
        ShowData()
    End Sub

    Private Sub cmdOtherDel_Click(sender As Object, e As EventArgs) Handles cmdOtherDel.Click
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", ModVariable.vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        Else
            ' Checked items, not selected ones, are deleted one by one by ROWID; dDrugDoseID is
            ' left holding the last checked item's ROWID.
            For Each item As ListViewItem In ListView1.Items()
                If item.Checked = True Then
                    ModVariable.dDrugDoseID = item.SubItems(0).Text
                    ClsBusinessEntity.Lc_BusinessEntity.Delete_table("at_chiefcomp", " WHERE ROWID = '" & SqlText(ModVariable.dDrugDoseID) & "'")
                End If
            Next
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("at_chiefcomp", " WHERE ROWID = '" & SqlText(ModVariable.dDrugDoseID) & "'")
            ' The editor is hidden because the cell it covered may no longer exist after the
            ' reload.
            TextBox2.Hide()
            ShowData()
        End If
    End Sub

    Private Sub cmdDeleteAll_Click(sender As Object, e As EventArgs) Handles cmdDeleteAll.Click
        ' Both prompts must be answered Yes before the table is cleared.
        If (MessageBox.Show("ต้องการลบข้อมูลทั้งหมดใช่หรือไม่?", "ยืนยันการลบข้อมูลทั้งหมด", MessageBoxButtons.YesNo, MessageBoxIcon.Question)) = System.Windows.Forms.DialogResult.Yes Then
            If MessageBox.Show("ยืนยันอีกครั้งเพื่อลบข้อมูลทั้งหมด", "ยืนยันการลบข้อมูลทั้งหมด", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                ' The wait cursor is shown only for the duration of the Turncate_table call;
                ' ShowData then clears the list when no rows remain.
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("at_chiefcomp")
                Cursor.Current = System.Windows.Forms.Cursors.Default
                ShowData()
            End If
        End If
    End Sub

    ' ป้องกันอักขระพิเศษในข้อความที่ใส่ลงในคำสั่ง SQL
    Private Function SqlText(ByVal s As String) As String
        ' Backslashes are doubled first and then single quotes, so the text a'b\c becomes a''b\\c
        ' inside the quoted SQL literals built above.
        Return Replace(Replace(s, "\", "\\"), "'", "''")
    End Function
End Class
