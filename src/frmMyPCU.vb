''' <summary>
''' Shows which database versions have been applied (l_version), so the user sees which update
''' must be installed first when the setup refuses to update.
''' </summary>
Public Class frmMyPCU

    Private Sub frmMyPCU_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ListView1
            .Columns.Add("Version Code", 200, HorizontalAlignment.Center)
            .Columns.Add("Version", 230, HorizontalAlignment.Center)
        End With
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(VERSION_NAME,'') AS VERSION_NAME,IFNULL(VERSION,'') AS VERSION", "l_version", " ORDER BY VERSION_NAME")
        DialogFill(ListView1, ds.Tables(0), "")
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
