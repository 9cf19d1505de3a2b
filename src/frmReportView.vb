''' <summary>
''' Shows the report that a caller prepared in ReportViewer1.LocalReport. Callers use the default instance
''' again and again, so the view is rebuilt each time the form is shown.
''' </summary>
Public Class frmReportView

    Private Sub frmReportView_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then ReportViewer1.RefreshReport()
    End Sub
End Class
