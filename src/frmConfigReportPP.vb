''' <summary>
''' Edits the comma-separated list of diagnosis codes stored in DX_CODE of the r_pp_report_config
''' row whose PP_TYPE equals rPPreport. On load, a two-column list view is set up, and ShowData
''' reads that row, puts PP_DESC in Label1 and expands the codes into rows with looked-up
''' descriptions. The user types a code, presses Enter to fetch its description, then adds it, with
''' duplicates rejected, or removes selected rows. Save joins the codes back into one string and
''' writes it, inserting the row first if none exists.
''' </summary>
Public Class frmConfigReportPP


    Private Sub frmConfigReportPP_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        With Me.ListView1
            .Columns.Add("รหัสโรค", 80, HorizontalAlignment.Center)
            .Columns.Add("คำอธิบาย", 400, HorizontalAlignment.Left)
        End With
        Me.ListView1.View = View.Details
        Me.ListView1.GridLines = True

        Call ShowData()

    End Sub

    Sub ShowData()
        Dim ds As DataSet

        ' If no row matches, nothing is changed, so Label1 and the list keep their current
        ' contents.
        ds = Lc_Business.SELECT_TABLE("*", "r_pp_report_config", " WHERE PP_TYPE = '" & rPPreport & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            Label1.Text = ds.Tables(0).Rows(0)("PP_DESC")
            If IsDBNull(ds.Tables(0).Rows(0)("DX_CODE")) = False Then
                LoadValidateResult(ds.Tables(0).Rows(0)("DX_CODE"))
            Else
                ListView1.Items.Clear()
            End If
        End If

    End Sub

    Private Sub LoadValidateResult(ByVal strVal As String)
        Try
            Dim strSplit() As String
            Dim strItem As String
            Dim lvItem As ListViewItem

            ListView1.Items.Clear()
            ' Without this early exit, an empty string would split into one blank code row.
            If strVal = "" Then Exit Sub

            ' Each comma-separated piece becomes one row exactly as stored, with no trimming.
            strSplit = strVal.Split(",")
            For Each strItem In strSplit
                lvItem = New ListViewItem()
                lvItem.UseItemStyleForSubItems = False

                lvItem.Text = strItem
                lvItem.SubItems.Add(Lc_Business.SELECT_NAME_ICD10(strItem, vICD10TH))
                ListView1.Items.Add(lvItem)
            Next

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtDIAGCODE_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDIAGCODE.KeyDown
        Try
            ' The description is fetched only on Enter, so adding without pressing Enter stores
            ' whatever text is already in the description box.
            If e.KeyCode = 13 Then '-- Enter
                txtDIAGCODE_DESC.Text = Lc_Business.SELECT_NAME_ICD10(txtDIAGCODE.Text, vICD10TH)
                cmdAdd.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Dim lvItem As ListViewItem
        Dim i As Integer

        ' The comparison is exact and case-sensitive, so "a01" is not treated as a duplicate of
        ' "A01".
        For i = 0 To ListView1.Items.Count - 1
            If ListView1.Items(i).Text = txtDIAGCODE.Text Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไปแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDIAGCODE.SelectAll()
                Exit Sub
            End If
        Next

        lvItem = New ListViewItem()
        lvItem.UseItemStyleForSubItems = False

        lvItem.Text = txtDIAGCODE.Text
        lvItem.SubItems.Add(txtDIAGCODE_DESC.Text)
        ListView1.Items.Add(lvItem)

        txtDIAGCODE.Text = ""
        txtDIAGCODE_DESC.Text = ""

        txtDIAGCODE.Select()
    End Sub

    Private Sub cmdDiagDel_Click(sender As Object, e As EventArgs) Handles cmdDiagDel.Click
        Dim i As Integer

        ' Walking backwards means removing an item does not shift the indexes of items not yet
        ' checked.
        For i = ListView1.Items.Count - 1 To 0 Step -1
            If ListView1.Items(i).Selected = True Then
                ListView1.Items.RemoveAt(i)
            End If
        Next


    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

        Dim diagcode As String, i As Integer, ds As DataSet
        diagcode = ""
        ' For example, codes A01 and B02 give "A01,B02". An empty list gives "", which ShowData
        ' later shows as an empty list.
        For i = 0 To ListView1.Items.Count - 1
            If i = 0 Then
                diagcode = ListView1.Items(i).SubItems(0).Text
            Else
                diagcode = diagcode & "," & ListView1.Items(i).SubItems(0).Text
            End If
        Next
        ' Backslashes and single quotes are doubled so the joined string can sit inside the quoted
        ' SQL literal below.
        diagcode = diagcode.Replace("\", "\\").Replace("'", "''")

        ds = Lc_Business.SELECT_TABLE("*", "r_pp_report_config", " WHERE PP_TYPE = '" & rPPreport & "'")
        ' A missing row is inserted with an empty DX_CODE so that the update that follows has a
        ' row to target.
        If ds.Tables(0).Rows.Count = 0 Then
            Lc_BusinessEntity.Insertm_table("r_pp_report_config (PP_TYPE,PP_DESC,DX_CODE)", "'" & rPPreport & "','คัดกรองมะเร็งปากมดลูก','' ")
        End If
        Lc_BusinessEntity.Updatem_table("r_pp_report_config", "DX_CODE = '" & diagcode & "'", "PP_TYPE = '" & rPPreport & "'")
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

End Class
