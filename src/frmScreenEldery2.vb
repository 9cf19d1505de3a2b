''' <summary>
''' Second elderly screening sheet (BGS-2): every elderly screening code of l_ppspecial (1B1...)
''' is listed, and the ticked ones are saved for the visit as special-PP services by the provider
''' in sPROVIDER, like the first sheet.
''' </summary>
Public Class frmScreenEldery2

    Private Sub frmScreenEldery2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblPerson.Text = sName & "  วันที่รับบริการ : " & sDATE_SERV
        DialogFillPPspecial(ListView1, "^1B1")
    End Sub

    Private Sub cmdSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSAVE.Click
        DialogSavePPspecial(ListView1, sPROVIDER)
        Me.Close()
    End Sub
End Class
