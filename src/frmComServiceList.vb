''' <summary>
''' Code list for the community-service and special-PP screens. With ppspecialform set (and not
''' comservform) it lists l_ppspecial, otherwise l_comservice. A double-click hands one code back
''' through cCOMACTIVITY; ticking rows and pressing the button hands them back in gICD2 as a
''' quoted list ('A','B') for the caller's IN(...).
''' </summary>
Public Class frmComServiceList
    Private usePPspecial As Boolean

    Private Sub frmComServiceList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' comservform asks for the community-service list once; it is consumed here so a later
        ' opening from a special-PP screen is not affected.
        usePPspecial = ppspecialform And Not comservform
        comservform = False

        With ListView1
            .Columns.Add("รหัส", 90, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 460, HorizontalAlignment.Left)
        End With

        Dim ds As DataSet
        If usePPspecial Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("PPSPECIAL_CODE AS CODE,PPSPECIAL_DESC AS DESCR", "l_ppspecial", " WHERE STATUS = '1' ORDER BY PPSPECIAL_CODE")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("COMSERVICE_CODE AS CODE,COMSERVICE_DESC AS DESCR", "l_comservice", " WHERE STATUS = '1' ORDER BY COMSERVICE_CODE")
        End If
        DialogFill(ListView1, ds.Tables(0), "")
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        If ListView1.SelectedItems.Count > 0 Then
            cCOMACTIVITY = ListView1.SelectedItems(0).Text
            Me.Close()
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        For Each item As ListViewItem In ListView1.CheckedItems
            If gICD2 = "" Then
                gICD2 = "'" & item.Text & "'"
            Else
                gICD2 = gICD2 & ",'" & item.Text & "'"
            End If
        Next
        Me.Close()
    End Sub

    Private Sub frmComServiceList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
