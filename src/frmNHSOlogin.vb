''' <summary>
''' Asks for the NHSO web user and password. They go back through nhsoUsername and nhsoPassword;
''' nhsoRem is "1" when they are to be kept for the session and "0" when the web form that asked
''' is to forget them on closing.
''' </summary>
Public Class frmNHSOlogin

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        nhsoUsername = txtUsername.Text.Trim
        nhsoPassword = txtPassword.Text
        nhsoRem = If(chkRemember.Checked, "1", "0")
        Me.Close()
    End Sub

    Private Sub txtPassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyDown
        If e.KeyCode = Keys.Enter Then cmdOK_Click(sender, e)
    End Sub
End Class
