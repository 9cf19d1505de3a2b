''' <summary>
''' Search dialog for service units (l_hospitals). The user types part of a code or name and
''' double-clicks a row, or presses Enter on it; the code goes back to the caller through
''' vTmpHcode. Closing without a pick leaves vTmpHcode as it was.
''' </summary>
Public Class frmHospSearch
    Private dtHosp As DataTable

    Private Sub frmHospSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ListView1
            .Columns.Add("รหัส", 80, HorizontalAlignment.Center)
            .Columns.Add("ชื่อสถานบริการ", 400, HorizontalAlignment.Left)
            .Columns.Add("จังหวัด", 160, HorizontalAlignment.Left)
        End With
        dtHosp = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,A.HOSPNAME,IFNULL(B.PROVINCE_NAME,'') AS PROVINCE_NAME", _
                                                      "l_hospitals A LEFT JOIN (SELECT PROVINCE_ID,MAX(PROVINCE_NAME) AS PROVINCE_NAME FROM l_catm GROUP BY PROVINCE_ID) B ON(A.PROVINCE_ID = B.PROVINCE_ID)", _
                                                      " ORDER BY A.HOSPCODE").Tables(0)
        DialogFill(ListView1, dtHosp, "")
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        DialogFill(ListView1, dtHosp, txtSearch.Text)
    End Sub

    Private Sub txtSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If ListView1.Items.Count > 0 Then
                ListView1.Items(0).Selected = True
                ListView1.Select()
            End If
        End If
    End Sub

    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        If e.KeyCode = Keys.Enter Then ListView1_DoubleClick(sender, e)
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        If ListView1.SelectedItems.Count > 0 Then
            vTmpHcode = ListView1.SelectedItems(0).Text
            Me.Close()
        End If
    End Sub

    Private Sub frmHospSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
