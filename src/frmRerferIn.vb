''' <summary>
''' Edits an incoming-referral record made of a hospital code, a cause code and a referral number,
''' using shared variables for both input and output. On load the fields are filled from
''' sREFERINHOSP, sCAUSEIN and sREFERNO, and checkData runs at once. checkData runs again after
''' every edit, so the chkData flag and the pink field highlighting stay current. Save copies the
''' fields back and sets sREFERIN True, but only while chkData is True. Cancel clears all four
''' shared values instead.
''' </summary>
Public Class frmRerferIn
    ''' <summary>
    ''' True only when the latest checkData run found both the hospital code and the cause code
    ''' acceptable. cmdSave refuses to save while it is False.
    ''' </summary>
    Dim chkData As Boolean = False
    Private Sub frmRerferIn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtREFERINHOSP.Select()
        txtREFERINHOSP.Text = sREFERINHOSP
        txtCAUSEIN.Text = sCAUSEIN
        txtREFERNO.Text = sREFERNO
        Call checkData()
    End Sub
    Private Sub checkData()
        chkData = True
        ' Underscores are stripped, so a field holding only underscore characters counts as empty.
        ' VB's And does not short-circuit, so CheckHOSP is called even on an empty code.
        If txtREFERINHOSP.Text.Replace("_", "") <> "" And CheckHOSP(txtREFERINHOSP.Text) Then
            txtREFERINHOSP.BackColor = SystemColors.Window
            lblREFERINHOSP.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtREFERINHOSP.Text)
        Else
            txtREFERINHOSP.BackColor = Color.LightPink
            chkData = False
        End If
        ' Any non-empty cause passes. A value from 1 to 5 also ticks the matching option button,
        ' so "3" checks optCAUSEIN3, while other text leaves the buttons unchanged.
        If txtCAUSEIN.Text.Replace("_", "") <> "" Then
            Select Case txtCAUSEIN.Text
                Case "1"
                    optCAUSEIN1.Checked = True
                Case "2"
                    optCAUSEIN2.Checked = True
                Case "3"
                    optCAUSEIN3.Checked = True
                Case "4"
                    optCAUSEIN4.Checked = True
                Case "5"
                    optCAUSEIN5.Checked = True
            End Select
            txtCAUSEIN.BackColor = SystemColors.Window
        Else
            txtCAUSEIN.BackColor = Color.LightPink
            chkData = False
        End If
    End Sub
    Private Sub txtREFERINHOSP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtREFERINHOSP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call checkData()
                txtCAUSEIN.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtREFERINHOSP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtREFERINHOSP.Leave
        Call checkData()
    End Sub
    Private Sub cmdHospDeath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHospDeath.Click
        Dim frm As New frmHospSearch
        frm.ShowDialog()
        ' The code picked in the search dialog arrives through vTmpHcode. It is cleared right
        ' after reading, so a later search cannot reuse a stale code.
        txtREFERINHOSP.Text = vTmpHcode
        vTmpHcode = ""
        Call checkData()
    End Sub
    ''' <summary>
    ''' Enter revalidates and moves focus along the order hospital, cause, referral number, then
    ''' Save.
    ''' </summary>
    Private Sub txtCAUSEIN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCAUSEIN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call checkData()
                txtREFERNO.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtCAUSEIN_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCAUSEIN.Leave
        Call checkData()
    End Sub
    Private Sub optCAUSEIN1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCAUSEIN1.Click
        ' The option buttons only write their digit into txtCAUSEIN. That text, not the buttons,
        ' is what gets validated and saved.
        If optCAUSEIN1.Checked = True Then
            txtCAUSEIN.Text = "1"
        End If
        Call checkData()
    End Sub
    Private Sub optCAUSEIN2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCAUSEIN2.Click
        If optCAUSEIN2.Checked = True Then
            txtCAUSEIN.Text = "2"
        End If
        Call checkData()
    End Sub
    Private Sub optCAUSEIN3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCAUSEIN3.Click
        If optCAUSEIN3.Checked = True Then
            txtCAUSEIN.Text = "3"
        End If
        Call checkData()
    End Sub
    Private Sub optCAUSEIN4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCAUSEIN4.Click
        If optCAUSEIN4.Checked = True Then
            txtCAUSEIN.Text = "4"
        End If
        Call checkData()
    End Sub
    Private Sub optCAUSEIN5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCAUSEIN5.Click
        If optCAUSEIN5.Checked = True Then
            txtCAUSEIN.Text = "5"
        End If
        Call checkData()
    End Sub
    Private Sub cmdCancle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancle.Click
        ' Setting sREFERIN False along with the cleared values tells the caller that no referral
        ' was entered.
        sREFERINHOSP = ""
        sCAUSEIN = ""
        sREFERNO = ""
        sREFERIN = False
        Me.Close()
    End Sub
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' txtREFERNO is never validated, so an empty referral number can still be saved.
        If chkData = False Then
            MessageBox.Show("กรุณาบันทึกข้อมูลให้ครบถ้วนก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        sREFERINHOSP = txtREFERINHOSP.Text
        sCAUSEIN = txtCAUSEIN.Text
        sREFERNO = txtREFERNO.Text
        sREFERIN = True
        Me.Close()
    End Sub
    Private Sub txtREFERNO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtREFERNO.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call checkData()
                cmdSave.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
