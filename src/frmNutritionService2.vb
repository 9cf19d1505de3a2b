''' <summary>
''' Standard child-development screening (the choice when DAIM is not used): the developmental
''' screening codes of l_ppspecial (1B2 + domain 0-4 + result 0-2) are listed, and the ticked ones
''' are saved for the visit as special-PP services by the provider in vPROVIDER_ID_SEND.
''' </summary>
Public Class frmNutritionService2

    Private Sub frmNutritionService2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblPerson.Text = "PID : " & pPID & "  วันที่รับบริการ : " & sDATE_SERV
        DialogFillPPspecial(ListView1, "^1B2[0-4][0-2]$")
    End Sub

    Private Sub cmdSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSAVE.Click
        If vPROVIDER_ID_SEND = "" Then
            MessageBox.Show("ไม่สามารถบันทึกได้ เนื่องจากไม่มีข้อมูลผู้ให้บริการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        DialogSavePPspecial(ListView1, vPROVIDER_ID_SEND)
        Me.Close()
    End Sub
End Class
