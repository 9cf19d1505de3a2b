' When the form loads, it copies fourteen h-prefixed values into matching text boxes, runs three
' helper routines in a fixed order, and then focuses the toilet box.
Partial Public Class frmHomeData
    Inherits System.Windows.Forms.Form

    Private Sub frmHomeData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'ส้วม
        txtTOILET.Text = hTOILET
        txtWATER.Text = hWATER
        txtWATERTYPE.Text = hWATERTYPE
        txtGARBAGE.Text = hGARBAGE
        txtHOUSING.Text = hHOUSING
        txtDURABILITY.Text = hDURABILITY
        txtCLEANLINESS.Text = hCLEANLINESS
        txtVENTILATION.Text = hVENTILATION
        txtLIGHT.Text = hLIGHT
        txtWATERTM.Text = hWATERTM

        'รายการบ้านไม่ถูกสุขลักษณะ
        txtMFOOD.Text = hMFOOD
        txtBCONTROL.Text = hBCONTROL
        txtACONTROL.Text = hACONTROL
        txtCHEMICAL.Text = hCHEMICAL

        ' These calls come only after every box has been filled.
        chkText() 'สั่งเปิดกล่องข้อความ

        ChkOption()
        CheckData()
        ' Focus is set last, after the helpers have run.
        txtTOILET.Select()
    End Sub

End Class
