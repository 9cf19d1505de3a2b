' Rebuilds the form's four report sections each time the user commits a month in the combo box.
Imports System.Data.OleDb
Partial Public Class frmRpt0110
    Inherits System.Windows.Forms.Form

    Private Sub cboMonthServ_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboMonthServ.SelectionChangeCommitted
        ' The month is saved before the four Show calls run.
        Me.tmpMonth = CStr(cboMonthServ.SelectedValue)
        ShowPart1()
        ShowPart2()
        ShowPart3()
        ShowPart4()
    End Sub

End Class
