''' <summary>
''' Search dialog over all valid ICD-10 codes (l_icd10). The picked code goes back through dDiagCode; closing without a pick leaves it as it was.
''' </summary>
Public Class frmICD10Search
    ''' <summary>
    ''' Holds the whole valid list, loaded once in Load; each search filters this table instead of
    ''' querying again.
    ''' </summary>
    Private dtList As DataTable

    Private Sub frmICD10Search_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ListView1
            .Columns.Add("รหัส", 80, HorizontalAlignment.Center)
            .Columns.Add("คำอธิบาย (อังกฤษ)", 300, HorizontalAlignment.Left)
            .Columns.Add("คำอธิบาย (ไทย)", 280, HorizontalAlignment.Left)
        End With
        ' Only codes marked VALID = 'T' are offered.
        dtList = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THAI", "l_icd10", " WHERE VALID = 'T' ORDER BY CODE").Tables(0)
        DialogFill(ListView1, dtList, "")
    End Sub

    ''' <summary>
    ''' Refilters on every keystroke from the cached dtList.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        DialogFill(ListView1, dtList, txtSearch.Text)
    End Sub

    Private Sub txtSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown
        ' Enter or Down selects the first row and moves focus to the list, so the arrow keys carry
        ' on from there.
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) And ListView1.Items.Count > 0 Then
            ListView1.Items(0).Selected = True
            ListView1.Select()
        End If
    End Sub

    ''' <summary>
    ''' Enter on a row picks it the same way a double-click does.
    ''' </summary>
    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        If e.KeyCode = Keys.Enter Then ListView1_DoubleClick(sender, e)
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ' With nothing selected the dialog stays open; otherwise the first selected code is handed
        ' back and the form closes.
        If ListView1.SelectedItems.Count > 0 Then
            dDiagCode = ListView1.SelectedItems(0).Text
            Me.Close()
        End If
    End Sub

    Private Sub frmICD10Search_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
