' Two dialog buttons: one runs a modal person search and fills the couple field with the selected
' ID and its looked-up name; the other opens the home map only when hHID is set.
Partial Public Class frmPersonAdd
    Inherits System.Windows.Forms.Form

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click


        Dim f As New frmSearchPerson
        f.ShowDialog()
            ' pROWID is read after the search dialog closes; an empty value leaves the couple
            ' fields unchanged.
            If pROWID <> "" Then
                txtCOUPLE.Text = pROWID
                lblCOUPLE.Text = ClsBusiness.Lc_Business.SELECT_NAME_CID(txtCOUPLE.Text)
                ' Clearing pROWID stops a later search from reusing this selection.
                pROWID = ""
            End If

    End Sub

    Private Sub cmdMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMap.Click
        If hHID <> "" Then
            Dim f As New frmHomeMap
            f.ShowDialog()
        End If
    End Sub

End Class
