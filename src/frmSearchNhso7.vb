''' <summary>
''' Search dialog over the central-office billing item list (l_nhso_sev7), the list the claim
''' export checks CSMBS codes against. All its columns are shown with CODE first; the picked CODE
''' goes back through pROWID, which the callers put in their CSMBS box.
''' </summary>
Public Class frmSearchNhso7
    Private dtList As DataTable

    Private Sub frmSearchNhso7_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dtList = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_nhso_sev7", " ORDER BY CODE").Tables(0)
        dtList.Columns("CODE").SetOrdinal(0)
        For Each c As DataColumn In dtList.Columns
            ListView1.Columns.Add(c.ColumnName, If(c.Ordinal = 0, 100, 200), HorizontalAlignment.Left)
        Next
        DialogFill(ListView1, dtList, "")
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        DialogFill(ListView1, dtList, txtSearch.Text)
    End Sub

    Private Sub txtSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) And ListView1.Items.Count > 0 Then
            ListView1.Items(0).Selected = True
            ListView1.Select()
        End If
    End Sub

    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        If e.KeyCode = Keys.Enter Then ListView1_DoubleClick(sender, e)
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        If ListView1.SelectedItems.Count > 0 Then
            pROWID = ListView1.SelectedItems(0).Text
            Me.Close()
        End If
    End Sub

    Private Sub frmSearchNhso7_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
