''' <summary>
''' Lists the records of one 43-file table (m_ + ckFile) that carry the error code in
''' ckErrorCode in their CODE_ID list, limited to the imported file iFileID when one is given.
''' CID, NAME and LNAME are shown decoded.
''' </summary>
Public Class frmDataError

    Private Sub frmDataError_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblError.Text = ckFile & " : " & ckErrorCode & " " & ClsBusiness.Lc_Business.SELECT_NAME_ERRORCODE(ckErrorCode)
        ' The table name cannot be a parameter, so only a plain file name is accepted.
        If Not System.Text.RegularExpressions.Regex.IsMatch(ckFile, "^[A-Za-z0-9_]+$") Then Exit Sub

        Cursor.Current = Cursors.WaitCursor
        Dim sql As String = "SELECT * FROM m_" & ckFile.ToLower & " WHERE CODE_ID LIKE @p0 AND STATUS_AF <> '8'"
        Dim dt As DataTable
        If iFileID <> "" Then
            dt = DialogQuery(sql & " AND FILE_ID = @p1", "%" & ckErrorCode & "%", iFileID)
        Else
            dt = DialogQuery(sql, "%" & ckErrorCode & "%")
        End If
        For Each col As String In New String() {"CID", "NAME", "LNAME"}
            If dt.Columns.Contains(col) Then
                dt.Columns(col).ReadOnly = False
                For Each r As DataRow In dt.Rows
                    If Not IsDBNull(r(col)) Then r(col) = ModEnCrypt.Decode(r(col).ToString)
                Next
            End If
        Next
        DataGridView1.DataSource = dt
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub frmDataError_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
