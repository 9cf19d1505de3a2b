' Adds an event-wired label and a private DataSet property to the form.
Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    Public WithEvents Label103 As System.Windows.Forms.Label

    Private Property ds As DataSet

End Class
