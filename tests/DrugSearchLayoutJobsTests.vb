Imports System.Drawing

''' <summary>The drug search dialog (frmDrugSearch) under Mono, opened as its callers open it.</summary>
Public Class DrugSearchLayoutJobsTests
    Public Sub New()
        Db.Ready()
    End Sub

    ''' <summary>
    ''' frmDrugConfig2's search opens frmDrugSearch; its "ออก" button lies inside the dialog and the screen, and a
    ''' click on it closes the dialog.
    ''' </summary>
    <Fact>
    Public Sub DrugSearchClosesWithItsOwnButton()
        dD_ID = ""
        Dim place, client As Rectangle
        Dim open As Boolean = True
        DrugJobsTests.OnDialog(Of frmDrugSearch)(
            Sub(s)
                place = s.txtCancle.RectangleToScreen(s.txtCancle.ClientRectangle)
                client = s.RectangleToScreen(s.ClientRectangle)
                s.txtCancle.PerformClick()
                open = s.Visible
            End Sub)
        Dim d As New frmDrugConfig2
        d.Show()
        d.cmdDrugSearch.PerformClick()
        d.Close()
        Assert.True(client.Contains(place) AndAlso Screen.PrimaryScreen.Bounds.Contains(place), place.ToString() & " outside " & client.ToString())
        Assert.False(open)
        Assert.Empty(Faults)
    End Sub
End Class
