''' <summary>
''' Maintains appointment groups. A left list shows each group with its row count, and a right list
''' shows active appointment types with checkboxes. Load builds the columns and fills both lists.
''' Clicking a group copies its name into the text box and checks that group's codes. Saving deletes
''' the group's rows, inserts one row per checked type, then reloads both lists, which clears the
''' checks. Text placed in SQL fragments is passed through SqlText first.
''' </summary>
Public Class frmAppointGroup

    Private Sub frmAppointGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ListView1
            .Columns.Add("กลุ่มการนัดหมาย", 200, HorizontalAlignment.Center)
            .Columns.Add("จำนวน", 60, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            .Columns.Add("รหัส", 80, HorizontalAlignment.Center)
            .Columns.Add("รายการการนัดหมาย", 200, HorizontalAlignment.Left)
            .Columns.Add("รายการการนัดหมาย", 200, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        ShowGroup()
        ShowLAB()
    End Sub

    Private Function SqlText(ByVal value As String) As String
        ' Backslashes are doubled, then single quotes are doubled, so a'b\ becomes a''b\\ inside a
        ' quoted literal.
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub ShowLAB()
        Dim ds As DataSet
        ' Only types with STATUS '1' are listed, and the ORDER BY rides along in the same clause
        ' string passed to SELECT_TABLE.
        Dim vWhere As String = " WHERE STATUS = '1' ORDER BY APTYPE_CODE "
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_aptype ", vWhere)
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayDataLAB(ds)
        Else
            ListView2.Items.Clear()
        End If
    End Sub
    Private Sub DisplayDataLAB(ByVal ds As DataSet)
        Dim ArrItem() As String = Nothing
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(i)
                Dim sCID As String = ""
                Dim lvitem As ListViewItem
                ' Null columns become "-" so every row fills all three columns.
                If Not IsDBNull(dr("APTYPE_CODE")) Then
                    lvitem = ListView2.Items.Add(dr("APTYPE_CODE"))
                Else
                    lvitem = ListView2.Items.Add("-")
                End If
                If Not IsDBNull(dr("APTYPE_DESC_T")) Then
                    lvitem.SubItems.Add(dr("APTYPE_DESC_T"))
                Else
                    lvitem.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("APTYPE_DESC_E")) Then
                    lvitem.SubItems.Add(dr("APTYPE_DESC_E"))
                Else
                    lvitem.SubItems.Add("-")
                End If
            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub ShowGroup()
        Dim ds As DataSet

        ' Counts rows per APGROUP, giving the number of codes saved in each group.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("APGROUP,COUNT(*) AS C_COUNT", "l_appoint_group", " GROUP BY APGROUP ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim ArrItem() As String = Nothing
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(i)
                Dim sCID As String = ""
                Dim lvitem As ListViewItem
                ' The group name becomes the item text and the count becomes its second cell.
                If dr("APGROUP") <> "" Then
                    lvitem = ListView1.Items.Add(dr("APGROUP"))
                Else
                    lvitem = ListView1.Items.Add("")
                End If
                ' A null count is shown as "0".
                If Not IsDBNull(dr("C_COUNT")) Then
                    lvitem.SubItems.Add(dr("C_COUNT"))
                Else
                    lvitem.SubItems.Add("0")
                End If

            Next

            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Names made only of spaces are rejected before any delete runs.
        If txtLabGroup.Text.Replace(" ", "") = "" Then
            MessageBox.Show("กำหนดชื่อกลุ่มการนัดหมายก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtLabGroup.Select()
            Exit Sub
        End If
        ' Matching ignores spaces, so saving "A B" also removes rows stored as "AB". The inserts
        ' that follow keep the name exactly as typed.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("l_appoint_group", " WHERE REPLACE(APGROUP,' ','') = '" & SqlText(txtLabGroup.Text.Replace(" ", "")) & "'")
        For Each iItem As ListViewItem In ListView2.Items
            ' Only checked types are inserted, so saving with nothing checked leaves the group
            ' with no rows at all.
            If iItem.Checked Then
                ' SubItems(0) holds the APTYPE_CODE column shown in the right list.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_appoint_group (APGROUP,APCODE)", "'" & SqlText(txtLabGroup.Text) & "','" & SqlText(iItem.SubItems(0).Text) & "'")
            End If
        Next
        ' Reloading refreshes the counts and rebuilds the right list unchecked, ready for the next
        ' group.
        ShowGroup()
        ShowLAB()
        txtLabGroup.Text = ""
    End Sub

    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ' With several items selected, the last one's name is the one left in the text box.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim lvi As ListViewItem = ListView1.SelectedItems.Item(i)
            txtLabGroup.Text = lvi.SubItems(0).Text
        Next

        Dim ds As DataSet
        ' This lookup uses the exact name, unlike the space-insensitive delete in cmdSave_Click.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("APCODE", "l_appoint_group", " WHERE APGROUP = '" & SqlText(txtLabGroup.Text) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim vCode As String = ds.Tables(0).Rows(i).Item("APCODE")
                For Each lvi As ListViewItem In ListView2.Items
                    ' Each code returned for the group checks the matching row. Boxes that are
                    ' already checked stay checked.
                    If lvi.SubItems(0).Text = vCode Then
                        lvi.Checked = True
                    End If
                Next
            Next
        End If
    End Sub
End Class
