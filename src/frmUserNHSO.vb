' Windows form for maintaining the n_user_nhso table of usernames, passwords, status flags and
' amounts. ShowData reads every row through SELECT_TABLE and DisplayData fills the ListView.
' Clicking a row copies its ROWID into tmpROWID and its credentials into the text boxes, and the
' delete and update buttons act on those values. Text values pass through SqlText before they are
' concatenated into SQL strings. After each change, ShowData reloads the list.
Imports ClsBusiness.Lc_Business
Imports System.IO

Public Class frmUserNHSO
    Dim tmpUpdate As Boolean = False
    ''' <summary>
    ''' ROWID of the last clicked row. An empty value means nothing is selected, which cmdDel_Click
    ''' checks. Delete and update both reset it.
    ''' </summary>
    Dim tmpROWID As String = ""

    Private Sub frmUserNHSO_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With ListView1
            ' Width 0 hides the ROWID column, but SubItems(0) still holds it for ListView1_Click.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("USERNAME", 120, HorizontalAlignment.Center)
            .Columns.Add("PASSWORD", 120, HorizontalAlignment.Center)
            .Columns.Add("จำนวนการตรวจสอบสิทธิ", 150, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        cboStatus.SelectedIndex = 0

        ShowData()
    End Sub

    Private Function SqlText(ByVal value As String) As String
        ' Backslashes are doubled first and then single quotes are doubled, so a'b\c becomes
        ' a''b\\c.
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub ShowData()
        Dim ds As DataSet
        ' An empty WHERE argument returns the whole table.
        ds = SELECT_TABLE("*", " n_user_nhso", "")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ' With zero rows DisplayData is skipped, so the list is cleared here.
            ListView1.Items.Clear()
        End If
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strRow() As String = Nothing
        Dim ColumnName As String = ""
        Try
            ListView1.Items.Clear()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim row As DataRow = ds.Tables(0).Rows(i)
                Dim lvItem As ListViewItem = ListView1.Items.Add(row.Item("ROWID"))
                lvItem.SubItems.Add(row.Item("USERNAME"))
                lvItem.SubItems.Add(row.Item("PASSWORD"))
                ' AMOUNT is formatted with thousands separators, so 12345 shows as "12,345". A
                ' value that CInt cannot convert jumps to the Catch and leaves the list partly
                ' filled.
                lvItem.SubItems.Add(CInt(row.Item("AMOUNT")).ToString("#,##0"))

                If lvItem.Index Mod 2 = 0 Then
                    lvItem.BackColor = Color.MintCream
                End If
                ' This runs after the even-row tint, so an inactive row is pink even on an even
                ' index.
                If row.Item("STATUS_AF") = "0" Then
                    lvItem.BackColor = Color.LightPink
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        If txtUsername.Text.Trim = "" Then
            MessageBox.Show("กรุณากำหนด Username ก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If txtPassword.Text.Trim = "" Then
            MessageBox.Show("กรุณากำหนด Password ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim Userid As String
        Dim Passwd As String
        Dim Status As String
        Dim myDate As String
        Dim ds As DataSet
        ' The duplicate check uses the untrimmed username, although the empty check above trims
        ' it.
        ds = SELECT_TABLE("*", " n_user_nhso", " WHERE USERNAME = '" & SqlText(txtUsername.Text) & "' ")
        If ds.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("มีการบันทึกไปแล้ว ไม่สามารถบันทึกได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Userid = txtUsername.Text
        Passwd = txtPassword.Text
        Status = ""
        ' Combo index 0 stores STATUS_AF "1", and any other index stores "0".
        If cboStatus.SelectedIndex = 0 Then
            Status = "1"
        Else
            Status = "0"
        End If
        ' MONTH_SERV takes the first six characters of MySQL_Sysdate's string form. A shorter
        ' string would throw.
        myDate = MySQL_Sysdate.ToString.Substring(0, 6)

        ' New rows always start with AMOUNT '0'.
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_user_nhso (USERNAME,PASSWORD,STATUS_AF,AMOUNT,MONTH_SERV)", "'" & SqlText(Userid) & "','" & SqlText(Passwd) & "','" & Status & "','0','" & myDate & "' ")

        ShowData()
        txtPassword.Text = ""
        txtUsername.Text = ""

        cboStatus.SelectedIndex = 0

    End Sub

    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        ' With several selected items the last one wins. tmpUpdate is set even when nothing is
        ' selected.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim item As ListViewItem = ListView1.SelectedItems.Item(i)
            tmpROWID = item.SubItems(0).Text

            txtUsername.Text = item.SubItems(1).Text
            txtPassword.Text = item.SubItems(2).Text
        Next
        tmpUpdate = True

    End Sub

    Private Sub cmdDel_Click(sender As Object, e As EventArgs) Handles cmdDel.Click
        If tmpROWID = "" Then
            MessageBox.Show("กรุณาเลือกรายการที่ต้องการลบก่อน!!!", vProgram, MessageBoxButtons.OK)
            Exit Sub
        End If
        ' Only OK deletes, but the fields and tmpROWID are cleared either way.
        If MessageBox.Show("ต้องการลบข้อมูลนี้ใช่หรือไม่?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.OK Then
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("n_user_nhso", " WHERE ROWID = '" & SqlText(tmpROWID) & "'")
        End If

        txtPassword.Text = ""
        txtUsername.Text = ""
        tmpROWID = ""
        ShowData()
    End Sub

    Private Sub cmdSave2_Click(sender As Object, e As EventArgs) Handles cmdSave2.Click

        If txtUsername.Text = "" Then
            MessageBox.Show("กรุณาเลือกรายการที่จะแก้ไขก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The update matches on USERNAME rather than tmpROWID, and it always sets STATUS_AF to '1'
        ' whatever cboStatus shows.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_user_nhso", " PASSWORD  = '" & SqlText(txtPassword.Text) & "',STATUS_AF = '1'", " USERNAME = '" & SqlText(txtUsername.Text) & "'")

        txtPassword.Text = ""
        txtUsername.Text = ""
        tmpROWID = ""
        ShowData()

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If PicProvider <> "" Then
            If File.Exists(PicProvider & "nhso_token.txt") = True Then
                Dim objReader As System.IO.StreamReader
                objReader = My.Computer.FileSystem.OpenTextFileReader(PicProvider & "nhso_token.txt")
                Dim xToken As String = objReader.ReadLine()
                ' The token line is split at fixed offsets. Characters 0–12 become the username,
                ' character 13 is skipped, and the rest becomes the password. A line under 14
                ' characters throws.
                txtUsername.Text = xToken.Substring(0, 13)
                txtPassword.Text = xToken.Substring(14)
            End If
        End If

        Dim ds1 As DataSet
        ' This check runs even when no token file was read, using whatever is in the username box.
        ' If the name exists, only update is enabled. Otherwise only insert is enabled. Delete
        ' stays disabled in both cases.
        ds1 = SELECT_TABLE("*", " n_user_nhso", " WHERE USERNAME = '" & SqlText(txtUsername.Text) & "' ")
        If ds1.Tables(0).Rows.Count > 0 Then
            cmdSave.Enabled = False
            cmdDel.Enabled = False
            cmdSave2.Enabled = True
        Else
            cmdSave.Enabled = True
            cmdDel.Enabled = False
            cmdSave2.Enabled = False
        End If

    End Sub
End Class
