' Shows the lab test rows of the current visit (rows of m_lab matching sSEQ) in a list view and
' lets the user edit the result column in place. ShowData queries the rows and DisplayDataView9
' fills and colours the list. A click runs ListView1Action, which copies the selected row's ROWID,
' result type, lab type and code into form fields, then lays either a combo box or a text box over
' the result cell. The combo saves on SelectionChangeCommitted; the text box saves in LostFocus
' unless Escape set bCancelEdit. Each save writes LABRESULT for tmpROWID, so ListView1Action must
' run before any editor opens.
Imports System.IO.File
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Drawing
Imports Microsoft.Win32
Imports FenvaTro.VB6
Imports FenvaTro.ClsBusiness
Imports FenvaTro.ClsBusinessEntity
Public Class frmLabResult
    ''' <summary>
    ''' Row context captured by ListView1Action and read by the editors when they save; they keep
    ''' their old values until another row is picked.
    ''' </summary>
    Dim tmpROWID As String = ""
    Dim tmpRESULTTYPE As String = ""
    Dim tmpLabType As String = ""
    Dim tmpLabCode As String = ""
    Dim bCancelEdit As Boolean
    Dim CurrentSB As ListViewItem.ListViewSubItem
    Dim CurrentItem As ListViewItem
    Private Sub frmLabResult_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With ListView1
            ' The zero-width first column keeps ROWID out of sight while leaving it in
            ' SubItems(0); the later columns are subitems 1 to 5 (code, name, result, unit, type).
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("รหัส", 100, HorizontalAlignment.Center)
            .Columns.Add("รายการตรวจ", 250, HorizontalAlignment.Left)
            .Columns.Add("ผลการตรวจ", 280, HorizontalAlignment.Center)
            .Columns.Add("หน่วย", 80, HorizontalAlignment.Right)
            .Columns.Add("ประเภท", 80, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        Call ShowData()
    End Sub
    Private Sub ShowData()
        Dim ds As DataSet
        ' Rows with STATUS_AF '8' are left out; if no rows match, the list is only cleared.
        ds = Lc_Business.SELECT_TABLE("*", " m_lab ", " WHERE SEQ = '" & SqlText(sSEQ) & "' AND STATUS_AF <> '8' ORDER BY ROWID")
        With ds
            If .Tables(0).Rows.Count > 0 Then
                Call DisplayDataView9(ds)
            Else
                ListView1.Items.Clear()
            End If
        End With
    End Sub
    Private Sub DisplayDataView9(ByVal ds As DataSet)
        Dim Ln_Arr As String() = Nothing
        Dim x As Integer

        Cursor.Current = Cursors.WaitCursor
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            Dim item As ListViewItem = Nothing
            With ds
                For x = 0 To .Tables(0).Rows.Count - 1
                    Dim itempick0 As DataRow = .Tables(0).Rows(x)
                    Dim Namepick1 As String = ""
                    ' The item text becomes SubItems(0), so each row's index matches the column
                    ' order set in Load.
                    item = ListView1.Items.Add(itempick0.Item("ROWID"))
                    If IsDBNull(itempick0!LAB_CODE) = False Then
                        item.SubItems.Add(itempick0.Item("LAB_CODE"))
                        item.SubItems.Add(Lc_Business.SELECT_NAME_LAB(itempick0.Item("LAB_CODE")))
                    Else
                        item = ListView1.Items.Add("-")
                        item = ListView1.Items.Add("-")
                    End If
                    If IsDBNull(itempick0!LABRESULT) = False Then
                        item.SubItems.Add(itempick0.Item("LABRESULT"))
                    Else
                        item.SubItems.Add("")
                    End If

                    item.SubItems.Add(Lc_Business.SELECT_NAME_LAB_UNIT(itempick0.Item("LAB_CODE")))
                    item.SubItems.Add(itempick0.Item("LAB_TYPE"))

                    ' Colours are applied in order and a later rule overrides an earlier one; a
                    ' row at an even index with LAB_TYPE "2" and a non-empty LAB_PROFILE ends up
                    ' Azure, not Ivory or LightBlue.
                    If item.Index Mod 2 = 0 Then
                        item.BackColor = Color.Ivory
                    End If


                    If itempick0.Item("LAB_TYPE") = "2" Then
                        item.BackColor = Color.LightBlue
                    End If


                    If IsDBNull(itempick0!LAB_PROFILE) = False Then
                        If itempick0.Item("LAB_PROFILE") <> "" Then
                            item.BackColor = Color.Azure
                        End If
                    End If


                Next
                ListView1.EndUpdate()

            End With

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Error LAB", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' When several rows are selected the last one wins; with none selected the fields keep the
    ''' previous row's values.
    ''' </summary>
    Private Sub ListView1Action()
        Dim x As Integer
        Dim itempick As ListViewItem
        For x = 0 To ListView1.SelectedItems.Count - 1
            itempick = ListView1.SelectedItems(x)
            tmpROWID = itempick.SubItems(0).Text
            ' The result type is looked up by lab code; "1" later means choose from a list, and
            ' "0" means a number in the text box.
            tmpRESULTTYPE = Lc_Business.SELECT_LAB_RESULT_TYPE(itempick.SubItems(1).Text)
            tmpLabType = itempick.SubItems(5).Text
            tmpLabCode = itempick.SubItems(1).Text
        Next
    End Sub

    Private Sub ListView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseClick
        Call ListView1Action()
        ' Rows of LAB_TYPE "2" are never edited.
        If tmpLabType <> "2" Then
            CurrentItem = ListView1.GetItemAt(e.X, e.Y)
            If CurrentItem Is Nothing Then
                Return
            End If
            CurrentSB = CurrentItem.GetSubItemAt(e.X, e.Y)
            Dim iIndex As Integer = CurrentItem.SubItems.IndexOf(CurrentSB)
            ' Only a click on subitem 3, the result column, opens an editor; clicks on other
            ' columns return.
            Select Case iIndex
                Case 3
                Case Else
                    Return
            End Select
            If tmpRESULTTYPE = "1" Then
                Call LabResult()
                Dim iLeft As Integer = CurrentSB.Bounds.Left + 2
                Dim iWidth As Integer = CurrentSB.Bounds.Width
                cboLabResult.Visible = True
                cboLabResult.SelectedValue = CurrentSB.Text
                ' Cell bounds are relative to the list view, so the list's Left and Top are added
                ' to place the editor over the cell within the form; the +2 moves it just inside
                ' the cell's left edge.
                cboLabResult.SetBounds(iLeft + ListView1.Left, CurrentSB.Bounds.Top + ListView1.Top, iWidth, CurrentSB.Bounds.Height)
                cboLabResult.Focus()
            Else
                Dim iLeft As Integer = CurrentSB.Bounds.Left + 2
                Dim iWidth As Integer = CurrentSB.Bounds.Width
                TextBox2.Visible = True
                TextBox2.Text = CurrentSB.Text
                TextBox2.SetBounds(iLeft + ListView1.Left, CurrentSB.Bounds.Top + ListView1.Top, iWidth, CurrentSB.Bounds.Height)
                TextBox2.Focus()
                TextBox2.SelectAll()
            End If
        End If
    End Sub
    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        Select Case e.KeyChar
            ' Enter on type "0" accepts only a number and reformats it to two decimals, so "7.5"
            ' becomes "7.50"; invalid text shows a message and leaves the box open with the text
            ' selected.
            Case Chr(Keys.Enter)
                If tmpRESULTTYPE = "0" Then
                    Try
                        TextBox2.Text = CDbl(TextBox2.Text).ToString("###0.00")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        TextBox2.SelectAll()
                        Exit Sub
                    End Try
                Else
                    TextBox2.Text = TextBox2.Text
                End If

                bCancelEdit = False
                e.Handled = True
                ' Hiding the focused box moves focus away, which raises LostFocus, where the value
                ' is written to m_lab; ShowData then reloads the list.
                TextBox2.Hide()
                Call ShowData()
            Case Chr(Keys.Escape)
                ' Escape sets bCancelEdit so that LostFocus skips the save; LostFocus then resets
                ' the flag for the next edit.
                bCancelEdit = True
                e.Handled = True
                TextBox2.Hide()
        End Select
    End Sub
    Private Sub TextBox2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.LostFocus
        Dim strsysdate As String
        If bCancelEdit = False Then
            ' The visible cell is updated first, and then the database row for tmpROWID is
            ' updated.
            CurrentSB.Text = TextBox2.Text
            strsysdate = CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
            If bCancelEdit = False Then
                Lc_BusinessEntity.Updatem_table(" m_lab ", " LABRESULT = '" & SqlText(TextBox2.Text) & "'", " ROWID = '" & SqlText(tmpROWID) & "'")
                Call ListView1Action()

            Else
                bCancelEdit = False
            End If
        Else
            bCancelEdit = False
        End If
        ListView1.Focus()
    End Sub
    ''' <summary>
    ''' Fills the text box's suggestion list with the LAB_DESC values for a lab code; when the code
    ''' has no rows, the previous list is kept.
    ''' </summary>
    Private Sub AutoComplete(ByVal strLab As String)
        Dim ds As DataSet
        ds = Lc_Business.SELECT_DATA("l_lab_result", " WHERE LAB_CODE = '" & SqlText(strLab) & "'")
        With ds
            If .Tables(0).Rows.Count > 0 Then
                TextBox2.AutoCompleteCustomSource.Clear()
                For x As Integer = 0 To .Tables(0).Rows.Count - 1
                    TextBox2.AutoCompleteCustomSource.Add(.Tables(0).Rows(x).Item("LAB_DESC").ToString)
                Next
            End If
        End With

    End Sub
    Private Sub LabResult()
        Dim ds As DataSet
        ' Binds the combo to the allowed results for tmpLabCode, with LAB_DESC as both text and
        ' value, so the value saved is the text shown; with no rows, the old binding stays.
        ds = Lc_Business.SELECT_TABLE("*", "l_lab_result", " WHERE LAB_CODE = '" & SqlText(tmpLabCode) & "'")
        With ds
            If .Tables(0).Rows.Count > 0 Then
                With cboLabResult
                    .DataSource = ds.Tables(0)
                    .DisplayMember = "LAB_DESC"
                    .ValueMember = "LAB_DESC"
                    .SelectedIndex = 0
                End With
            End If
        End With
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only on a user's choice, not when code sets SelectedIndex or
    ''' SelectedValue, so binding the combo and preselecting the current result do not write to the
    ''' database.
    ''' </summary>
    Private Sub cboLabResult_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLabResult.SelectionChangeCommitted
        Lc_BusinessEntity.Updatem_table(" m_lab ", " LABRESULT = '" & SqlText(cboLabResult.SelectedValue) & "'", " ROWID = '" & SqlText(tmpROWID) & "'")
        cboLabResult.Hide()
        Call ShowData()
    End Sub

    ''' <summary>
    ''' Prepares text for a single-quoted SQL literal: backslashes and quotes are doubled, so O'Neil
    ''' becomes O''Neil and a\b becomes a\\b; Nothing gives "".
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
End Class
