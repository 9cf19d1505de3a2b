Partial Public Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form

    ''' <summary>The patient's lab history (frmLabHx), as frmServiceDoctor's Button5 opens it.</summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        pPID = txtPID.Text
        Dim LABHX As New frmLabHx
        LABHX.ShowDialog()
        pPID = ""
    End Sub

    ''' <summary>The refer-out unit picked in frmHospSearch, shown with its name.</summary>
    Private Sub cmdHospDeath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHospDeath.Click
        Dim frmS As New frmHospSearch
        frmS.ShowDialog()
        txtREFEROUTHOSP.Text = vTmpHcode
        vTmpHcode = ""
        lblREFEROUTHOSP.Text = Lc_Business.SELECT_NAME_HOSPITAL(txtREFEROUTHOSP.Text)
    End Sub

    Private Sub cboCAUSEOUT_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCAUSEOUT.SelectionChangeCommitted
        txtCAUSEOUT.Text = cboCAUSEOUT.SelectedValue
        cmdSave.Focus()
    End Sub
End Class
