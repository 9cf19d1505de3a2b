''' <summary>
''' Keeps the list l_fp_report of drug codes (DIDSTD) and lab codes that the family-planning report
''' counts: the drug amount and the Pap test of each FP visit are taken from the items listed here.
''' </summary>
Public Class frmFPreportConfig

    ''' <summary>
    ''' Two columns: the listed code and the drug or lab name found for it.
    ''' </summary>
    Private Sub frmFPreportConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ListView1
            .Columns.Add("รหัส", 120, HorizontalAlignment.Center)
            .Columns.Add("รายการ", 390, HorizontalAlignment.Left)
        End With
        ShowData()
    End Sub

    Private Sub ShowData()
        ' Each code is named from l_drugprice first and from l_labprice only if that fails, so a
        ' code found in both shows the drug name; GROUP BY keeps one row per code even when a join
        ' matches several rows.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.ID_CODE,IFNULL(B.DNAME,IFNULL(C.LAB_DESC,'')) AS ITEM_NAME", _
                                                                 "l_fp_report A LEFT JOIN l_drugprice B ON(A.ID_CODE = B.DIDSTD) LEFT JOIN l_labprice C ON(A.ID_CODE = C.LAB_CODE)", _
                                                                 " GROUP BY A.ID_CODE ORDER BY A.ID_CODE")
        DialogFill(ListView1, ds.Tables(0), "")
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim code As String = txtCODE.Text.Trim
        If code = "" Then Exit Sub
        ' A code is accepted only if it exists as a drug code or a lab code; @p0 fills both halves
        ' of the UNION.
        If DialogQuery("SELECT DIDSTD FROM l_drugprice WHERE DIDSTD = @p0 UNION ALL SELECT LAB_CODE FROM l_labprice WHERE LAB_CODE = @p0", code).Rows.Count = 0 Then
            MessageBox.Show("ไม่พบรหัสยาหรือรหัสแลปนี้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Inserted only when not yet listed, so each code appears once.
        If DialogQuery("SELECT ID_CODE FROM l_fp_report WHERE ID_CODE = @p0", code).Rows.Count = 0 Then
            DialogExec("INSERT INTO l_fp_report (ID_CODE) VALUES (@p0)", code)
        End If
        txtCODE.Clear()
        ShowData()
    End Sub

    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        ' Every selected code is deleted before the list is reloaded once.
        For Each item As ListViewItem In ListView1.SelectedItems
            DialogExec("DELETE FROM l_fp_report WHERE ID_CODE = @p0", item.Text)
        Next
        ShowData()
    End Sub
End Class
