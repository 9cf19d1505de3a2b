Partial Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

End Class
