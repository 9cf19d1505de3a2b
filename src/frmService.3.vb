Partial Public Class frmService
    Inherits System.Windows.Forms.Form
End Class
