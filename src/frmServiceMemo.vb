' Edits one free-text memo per person, stored in the MEMMO column of n_parent_name and keyed by
' pPID. Loading fills the text box. Saving updates an existing row, or inserts a new one with the
' name and phone fields blank. Clearing sets MEMMO to an empty string.
Imports MySql.Data.MySqlClient

Public Class frmServiceMemo

    Private Sub frmServiceMemo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' IFNULL turns a null memo into an empty string, so the assignment never receives DBNull.
        Dim rsMemmo As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(MEMMO,'') AS MEMMO", " n_parent_name ", " WHERE PID = '" & pPID & "' ")
        If rsMemmo.Tables(0).Rows.Count > 0 Then
            TextBox1.Text = rsMemmo.Tables(0).Rows(0)("MEMMO")
            ' Focus goes to the close button only when a row exists.
            Button2.Select()
            Button2.Focus()
        End If

    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim rs As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "n_parent_name", "WHERE PID = '" & pPID & "'")
        ' The insert path runs only when no row exists for pPID, so each person keeps a single
        ' row.
        If rs.Tables(0).Rows.Count > 0 Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_parent_name", " MEMMO = '" & MySqlHelper.EscapeString(TextBox1.Text) & "' ", " PID = '" & pPID & "'")
        Else
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_parent_name(PID,FATHER_NAME,MOTHER_NAME,COUPLE_NAME,TEL,MEMMO)", "'" & pPID & "','','','','','" & MySqlHelper.EscapeString(TextBox1.Text) & "' ")
        End If
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' This is only an update, so no row is created when none exists, yet the success message
        ' is still shown.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_parent_name", " MEMMO = ''", " PID = '" & pPID & "'")
        TextBox1.Text = ""
        MessageBox.Show("ลบข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

End Class
