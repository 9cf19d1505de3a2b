''' <summary>
''' Vaccine settings of l_vaccinetype: the ticked vaccines are in use (STATUS '1', the ones the
''' vaccine lists offer), the others are switched off (STATUS '0').
''' </summary>
Public Class frmSettingVaccine

    ''' <summary>
    ''' Columns are added in code, and the item order below must match them: the code, the Thai
    ''' name, then the English name.
    ''' </summary>
    Private Sub frmSettingVaccine_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ListView1
            .Columns.Add("รหัส", 90, HorizontalAlignment.Center)
            .Columns.Add("ชื่อวัคซีน", 250, HorizontalAlignment.Left)
            .Columns.Add("Vaccine", 250, HorizontalAlignment.Left)
        End With
        ' IFNULL turns a missing description or STATUS into an empty string, so such a row loads
        ' unticked and the next Save writes '0' for it.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("VACCINE_CODE,IFNULL(VACCINE_DESC_T,'') AS VACCINE_DESC_T,IFNULL(VACCINE_DESC_E,'') AS VACCINE_DESC_E,IFNULL(STATUS,'') AS STATUS", "l_vaccinetype", " ORDER BY VACCINE_CODE")
        For Each r As DataRow In ds.Tables(0).Rows
            ' The item text is the VACCINE_CODE, which Save reads back as the key of its UPDATE.
            Dim item As ListViewItem = ListView1.Items.Add(r("VACCINE_CODE").ToString)
            item.SubItems.Add(r("VACCINE_DESC_T").ToString)
            item.SubItems.Add(r("VACCINE_DESC_E").ToString)
            item.Checked = (r("STATUS").ToString = "1")
        Next
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        For Each item As ListViewItem In ListView1.Items
            ' Every listed row is rewritten, whether its tick changed or not: ticked gives '1' and
            ' unticked gives '0', with one UPDATE per item.
            DialogExec("UPDATE l_vaccinetype SET STATUS = @p0 WHERE VACCINE_CODE = @p1", If(item.Checked, "1", "0"), item.Text)
        Next
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Close()
    End Sub
End Class
