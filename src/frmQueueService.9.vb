' Handles card insertion by setting the status text first, then starting the card read.
Partial Public Class frmQueueService
    Inherits System.Windows.Forms.Form

    Private Sub CardInsert()
        Status = "Card inserted."
        StartReadCard()
    End Sub

End Class
