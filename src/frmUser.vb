Public Class frmUser
    ' Adds a user of l_user for the provider that frmProvider hands over in vPROVIDER_ID, vPrename,
    ' vName, vLname and vCID, or sets a new password when the user ID stands already.
    Private Sub frmUser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblName.Text = vName & " " & vLname & "  " & vCID
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If Trim(txtUserID.Text) = "" Or txtPassword.Text = "" Then
            MessageBox.Show("กรุณาระบุชื่อผู้ใช้งานและรหัสผ่าน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If txtPassword.Text <> txtPassword2.Text Then
            MessageBox.Show("รหัสผ่านไม่ตรงกัน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim strCID As String = Encode(vCID.Replace("_", "").Replace(" ", ""))
        If DialogQuery("SELECT USER_ID FROM l_user WHERE USER_ID = @p0", Trim(txtUserID.Text)).Rows.Count > 0 Then
            DialogExec("UPDATE l_user SET PASSWORD = @p0, D_UPDATE = @p1 WHERE USER_ID = @p2", Encode(txtPassword.Text), DialogNow(), Trim(txtUserID.Text))
        Else
            DialogExec("INSERT INTO l_user (USER_ID,PASSWORD,CID,PRENAME,FNAME,LNAME,PROVIDER,STATUS,D_UPDATE) VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6,'1',@p7)", _
                       Trim(txtUserID.Text), Encode(txtPassword.Text), strCID, vPrename, vName, vLname, vPROVIDER_ID, DialogNow())
            ' The link is two-way, as frmProvider keeps it for a user that stands already.
            DialogExec("UPDATE m_provider SET USER_STATUS = @p0 WHERE PROVIDER = @p1", Trim(txtUserID.Text), vPROVIDER_ID)
        End If
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
