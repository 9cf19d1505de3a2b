Partial Class frmHomeData
    Inherits System.Windows.Forms.Form

End Class
