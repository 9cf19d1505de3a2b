''' <summary>
''' Lists the fields the master structure expects for the table in MyHospTable and marks those the
''' local structure (l_mypcu_table_field) lacks.
''' </summary>
Public Class frmCheckTableMyHospField

    Private Sub frmCheckTableMyHospField_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblTable.Text = "ตาราง : " & MyHospTable
        With ListView1
            .Columns.Add("ฟิลด์", 250, HorizontalAlignment.Left)
            .Columns.Add("ในฐานข้อมูล", 150, HorizontalAlignment.Center)
        End With
        Dim dt As DataTable = DialogQuery("SELECT am.M_FIELD,IFNULL(bm.M_FIELD,'') AS B_FIELD FROM l_mypcu_table_field_master am LEFT JOIN l_mypcu_table_field bm ON(am.M_TABLE = bm.M_TABLE AND am.M_FIELD = bm.M_FIELD) WHERE am.M_TABLE = @p0 ORDER BY am.M_FIELD", MyHospTable)
        For Each r As DataRow In dt.Rows
            Dim item As ListViewItem = ListView1.Items.Add(r("M_FIELD").ToString)
            If r("B_FIELD").ToString = "" Then
                item.SubItems.Add("ไม่มี")
                item.BackColor = Color.LightPink
            Else
                item.SubItems.Add("มี")
            End If
        Next
    End Sub
End Class
