''' <summary>
''' Manages the lab result entries for the lab held in lLabCode. On load, rows from l_lab_result
''' fill a three-column ListView; the add and delete buttons change the table through the business
''' layer and then call ShowData to reload. Selecting, clicking or double-clicking a row stores its
''' ROWID in tmpRowID, which delete and in-place edit use as their key. Clicking the result column
''' places TextBox2 over that cell; Enter or Escape hides it, and its LostFocus handler writes the
''' text back unless Escape set bCancelEdit.
''' </summary>
Public Class frmLAB_Result
    ''' <summary>
    ''' Set to True by Escape in TextBox2_KeyPress, and read and reset by TextBox2_LostFocus.
    ''' </summary>
    Dim bCancelEdit As Boolean
    ''' <summary>
    ''' The cell and row under the last mouse click, set by ListView1_MouseClick; LostFocus copies
    ''' the edited text into CurrentSB.
    ''' </summary>
    Dim CurrentSB As ListViewItem.ListViewSubItem
    Dim CurrentItem As ListViewItem
    Private Sub frmLAB_Result_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Text = "ผลการตรวจทางห้องปฏิบัติการ : " & lLabName

        With ListView1
            ' A width of 0 hides this column, but each item's text, SubItems(0), still holds the
            ' ROWID that ListView1Action reads.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("ลำดับ", 100, HorizontalAlignment.Left)
            .Columns.Add("ผลการตรวจ", 350, HorizontalAlignment.Left)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        ' With no lab code, "xxx" is stored instead, and later queries and inserts use it as the
        ' code.
        If lLabCode <> "" Then
            ShowData()
        Else
            lLabCode = "xxx"
        End If

    End Sub
    ''' <summary>
    ''' Doubles backslashes and single quotes so a value can sit inside the quoted literals these
    ''' queries build, e.g. O'Neil becomes O''Neil. Nothing returns "".
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
    Private Sub ShowData()
        Dim DS As DataSet

        DS = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_lab_result", " WHERE LAB_CODE = '" & SqlText(lLabCode) & "'")
        ' Selecting the first row raises ItemSelectionChanged, so tmpRowID points at that row
        ' straight after a reload.
        If DS.Tables(0).Rows.Count > 0 Then
            DisplayData(DS)
            ListView1.Focus()
            ListView1.Items(0).Selected = True
        Else
            ListView1.Items.Clear()
        End If
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)

        Dim line As String() = Nothing
        Dim dr As DataRow
        Dim Item As ListViewItem
        Dim CountRows As String = ""
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                dr = ds.Tables(0).Rows(i)

                ' A 1-based position for display, separate from the ROWID key.
                CountRows = (i + 1).ToString
                ' The item's own text is the ROWID, so SubItems 0, 1 and 2 are ROWID, position and
                ' description.
                Item = ListView1.Items.Add(dr("ROWID"))
                Item.SubItems.Add(CountRows)

                If Not IsDBNull(dr("LAB_DESC")) Then
                    Item.SubItems.Add(dr("LAB_DESC"))
                Else
                    Item.SubItems.Add("")
                End If
                ' Rows at even indexes (the 1st, 3rd, and so on) are shaded.
                If Item.Index Mod 2 = 0 Then
                    Item.BackColor = Color.MintCream
                End If

            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub cmdOtherAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdOtherAdd.Click
        Dim Ds As DataSet
        Dim vValue As String = ""
        Dim vDesc As String = ""
        Dim pCode As Double
        If txtIndication.Text = "" Then
            MessageBox.Show("กำหนดผลการตรวจทางห้องปฏิบัติการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtIndication.Select()
            Exit Sub
        End If

        ' Rejects the entry if a row with this lab code and this exact text already exists.
        Ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_lab_result", " WHERE LAB_CODE = '" & SqlText(lLabCode) & "' AND LAB_DESC = '" & SqlText(txtIndication.Text) & "'")
        If Ds.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไปแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtIndication.Select()
            Exit Sub
        End If

        ' The radio choices give fixed values 0.00, 1.00 and 2.00. Free text instead gets the
        ' count of existing rows for this code, e.g. 3 rows give "3.00" and none gives "0.00".
        If RadioButton1.Checked = True Then
            txtIndication.Text = "Nagative"
            vValue = "0.00"
            vDesc = "Nagative"
        ElseIf RadioButton2.Checked = True Then
            txtIndication.Text = "Trace"
            vValue = "1.00"
            vDesc = "Trace"
        ElseIf RadioButton3.Checked = True Then
            txtIndication.Text = "Positive"
            vValue = "2.00"
            vDesc = "Positive"
        Else
            vDesc = txtIndication.Text
            Ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_lab_result", " WHERE LAB_CODE = '" & SqlText(lLabCode) & "'")
            If Ds.Tables(0).Rows.Count = 0 Then
                vValue = "0.00"
            Else
                pCode = Ds.Tables(0).Rows.Count
                vValue = pCode.ToString("0.00")
            End If
        End If
        Dim BuddishYear As String
        BuddishYear = ((ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ' Inserts txtIndication.Text, which the radio branches above overwrote, together with
        ' vValue.
        Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_lab_result (LAB_CODE,LAB_DESC,LAB_VALUE)", "'" & SqlText(lLabCode) & "','" & SqlText(txtIndication.Text) & "','" & vValue & "'")
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' Clears the text and radio choices before the reload, so the next entry starts empty.
        txtIndication.Text = ""
        RadioButton1.Checked = False
        RadioButton2.Checked = False
        RadioButton3.Checked = False
        ShowData()

    End Sub

    Private Sub cmdOtherDel_Click(sender As System.Object, e As System.EventArgs) Handles cmdOtherDel.Click
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        Dim BuddishYear As String
        BuddishYear = ((ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ' Deletes the row whose ROWID was last stored in tmpRowID by the selection handlers.
        Call ClsBusinessEntity.Lc_BusinessEntity.Delete_table("l_lab_result", " WHERE ROWID = '" & SqlText(tmpRowID) & "'")

        ShowData()

    End Sub

    Private Sub ListView1_Click(sender As System.Object, e As System.EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub
    Private Sub ListView1Action()
        Dim intCounter As Integer
        ' If several items are selected, the last one in the collection sets tmpRowID.
        For intCounter = 0 To ListView1.SelectedItems.Count - 1
            With ListView1.SelectedItems(intCounter)

                tmpRowID = .SubItems(0).Text


            End With
        Next
    End Sub
    Dim tmpRowID As String = ""
    Private Sub RadioButton1_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton1.Click
        txtIndication.Text = "Nagative"
    End Sub

    Private Sub RadioButton2_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton2.Click
        txtIndication.Text = "Trace"
    End Sub

    Private Sub RadioButton3_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton3.Click
        txtIndication.Text = "Positive"
    End Sub

    Private Sub ListView1_DoubleClick(sender As System.Object, e As System.EventArgs) Handles ListView1.DoubleClick
        ListView1Action()
    End Sub

    ''' <summary>
    ''' Also raised when an item is deselected; the loop reads only what is still selected.
    ''' </summary>
    Private Sub ListView1_ItemSelectionChanged(sender As System.Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        ListView1Action()
    End Sub

    Private Sub Listview1_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        Try
            ' Enter in the list closes the form.
            If e.KeyCode = Keys.Enter Then
                Me.Close()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ListView1_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseClick
        ListView1Action()
        ' The hit test returns Nothing when the click lands outside any row.
        CurrentItem = ListView1.GetItemAt(e.X, e.Y)
        If CurrentItem Is Nothing Then
            Exit Sub
        End If
        CurrentSB = CurrentItem.GetSubItemAt(e.X, e.Y)
        Dim ItemIndex As Integer = CurrentItem.SubItems.IndexOf(CurrentSB)
        ' Only index 2, the result column, can be edited; clicks on the other columns stop here.
        Select Case ItemIndex
            Case 2
            Case Else
                Exit Sub
        End Select
        Dim SBLeft As Integer = CurrentSB.Bounds.Left + 2
        Dim SBWidth As Integer = CurrentSB.Bounds.Width
        TextBox2.Visible = True
        TextBox2.Text = CurrentSB.Text
        ' Sub-item bounds are relative to the ListView, so adding its Left and Top places TextBox2
        ' over the cell in the form's coordinates. The +2 offset moves it slightly right.
        TextBox2.SetBounds(SBLeft + ListView1.Left, CurrentSB.Bounds.Top + ListView1.Top, SBWidth, CurrentSB.Bounds.Height)
        TextBox2.Focus()
        TextBox2.SelectAll()
    End Sub

    Private Sub TextBox2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        Select Case e.KeyChar
            ' Enter (13) commits and Escape (27) cancels. e.Handled keeps the key out of the box.
            ' Hiding the box moves focus, which raises LostFocus, where the save or discard
            ' happens.
            Case Chr(13)
                bCancelEdit = False
                e.Handled = True
                TextBox2.Hide()
            Case Chr(27)
                bCancelEdit = True
                e.Handled = True
                TextBox2.Hide()
        End Select
    End Sub

    Private Sub TextBox2_LostFocus(sender As Object, e As System.EventArgs) Handles TextBox2.LostFocus
        ' This also runs when focus leaves by a click elsewhere; bCancelEdit is False then, so the
        ' text is saved.
        If Not bCancelEdit Then
            CurrentSB.Text = TextBox2.Text
            Dim BuddishYear As String
            BuddishYear = ((ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

            ' Only LAB_DESC changes, keyed by tmpRowID, which the MouseClick handler's call to
            ' ListView1Action set to the clicked row. LAB_VALUE is not touched.
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_lab_result", "LAB_DESC = '" & SqlText(TextBox2.Text) & "'", "ROWID = '" & SqlText(tmpRowID) & "'")
        Else
            ' Reset so the next edit is not treated as cancelled.
            bCancelEdit = False
        End If
        ListView1.Focus()
    End Sub

End Class
