''' <summary>
''' Asks for the receipt book and number of a paid visit. They go back through sBILL_BOOK and
''' sBILL_NO, which the visit save writes to n_service_remark.
''' </summary>
Public Class frmBill

    Private Sub frmBill_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtBILL_BOOK.Text = "" & sBILL_BOOK
        txtBILL_NO.Text = "" & sBILL_NO
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        sBILL_BOOK = txtBILL_BOOK.Text.Trim
        sBILL_NO = txtBILL_NO.Text.Trim
        Me.Close()
    End Sub

    Private Sub txtBILL_BOOK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBILL_BOOK.KeyDown
        If e.KeyCode = Keys.Enter Then txtBILL_NO.Select()
    End Sub

    Private Sub txtBILL_NO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBILL_NO.KeyDown
        If e.KeyCode = Keys.Enter Then cmdOK_Click(sender, e)
    End Sub
End Class
