''' <summary>
''' Maintains lab groups, where each group is a set of l_lab_group rows that pair a LABGROUP name
''' with a LABCODE. On load, ListView1 gets one row per group name with its row count, and ListView2
''' gets the active lab items that have a price. Clicking a group copies its name into txtLabGroup
''' and checks that group's lab codes in ListView2. Saving then replaces the group's rows with
''' whichever items are checked at that moment. The two delete buttons remove either the groups
''' checked in ListView1 or the whole table, and each change ends by reloading ListView1 from the
''' database.
''' </summary>
Public Class frmLabGroup

    Private Sub frmLabGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '--------- Prepare All group
        With ListView1
            .Columns.Add("กลุ่มการตรวจทางห้องปฏิบัติการ", 200, HorizontalAlignment.Center)
            .Columns.Add("จำนวน", 60, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ' Display grid lines.
        ListView1.GridLines = True

        With ListView2
            .Columns.Add("", 20, HorizontalAlignment.Center)
            .Columns.Add("การตรวจทางห้องปฏิบัติการ", 500, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ' Display grid lines.
        ListView2.GridLines = True
        ' The columns must exist before these loads run, because each loaded row adds a subitem
        ' that lands in the second column.
        ShowGroup()
        ShowLAB()
    End Sub
    ''' <summary>
    ''' Escapes text before it is placed inside a quoted SQL literal. A quote is doubled, so O'Neil
    ''' becomes O''Neil, and a backslash is doubled for engines that treat it as an escape
    ''' character. Nothing is returned unchanged.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
    Private Sub ShowLAB()
        Dim ds As DataSet
        ' IFNULL turns a null price into 0, and +0 forces a numeric comparison, so items with a
        ' null, zero or negative price are left out.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND IFNULL(LABPRICE,0)+0 > 0 ORDER BY LABTYPE,LAB_DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayDataLAB(ds)
        Else
            ListView2.Items.Clear()
        End If
    End Sub
    Private Sub DisplayDataLAB(ByVal ds As DataSet)
        Dim astr() As String
        Dim dr As DataRow
        Dim itmx As ListViewItem
        Dim i As Integer
        Dim vColor As String
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                vColor = ""
                If Not IsDBNull(dr.Item("LAB_CODE")) Then
                    ' The item text holds LAB_CODE. ListView1_Click and cmdSave read it back
                    ' through SubItems(0) to match and store codes.
                    itmx = ListView2.Items.Add(dr.Item("LAB_CODE"))
                Else
                    itmx = ListView2.Items.Add("-")
                End If
                If Not IsDBNull(dr.Item("LAB_DESC")) Then
                    itmx.SubItems.Add(dr.Item("LAB_DESC"))
                Else
                    itmx.SubItems.Add("-")
                End If
                ' Even-indexed rows (0, 2, 4…) get alternate shading based on their position in
                ' the list.
                If itmx.Index Mod 2 = 0 Then
                    itmx.BackColor = Color.MintCream
                End If
                ' This runs after the shading, so a LABTYPE "2" row is LightBlue even at an even
                ' index. For example, a type 2 row at index 0 ends LightBlue, not MintCream.
                If dr.Item("LABTYPE") = "2" Then
                    itmx.BackColor = Color.LightBlue
                End If
            Next i
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub ShowGroup()
        Dim ds As DataSet
        ' C_COUNT is the number of lab codes stored under each group name.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("LABGROUP,COUNT(*) AS C_COUNT", "l_lab_group", " GROUP BY LABGROUP ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim astr() As String
        Dim dr As DataRow
        Dim itmx As ListViewItem
        Dim vColor As String = ""
        Dim j As Integer
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For j = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(j)
                ' Add data to grid
                If dr.Item("LABGROUP") <> "" Then
                    itmx = ListView1.Items.Add(dr.Item("LABGROUP"))
                Else
                    itmx = ListView1.Items.Add("")
                End If

                ' A missing count is shown as "0" so the second column is never left without a
                ' subitem.
                If Not IsDBNull(dr.Item("C_COUNT")) Then
                    itmx.SubItems.Add(dr.Item("C_COUNT"))
                Else
                    itmx.SubItems.Add("0")
                End If
            Next j
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim ds As DataSet
        Dim itmx As ListViewItem
        ' Only spaces are removed for this check, so a name made only of spaces is rejected.
        If txtLabGroup.Text.Replace(" ", "") = "" Then
            MessageBox.Show("กำหนดชื่อกลุ่มการตรวจทางห้องปฏิบัติการก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            txtLabGroup.Select()
            Exit Sub
        End If
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("LABGROUP,COUNT(*) AS C_COUNT", "l_lab_group", " GROUP BY LABGROUP ")
        ' Delete
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("l_lab_group", " WHERE LABGROUP = '" & SqlText(txtLabGroup.Text) & "'")

        For Each itmx In ListView2.Items
            If itmx.Checked Then
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_lab_group (LABGROUP,LABCODE)", "'" & SqlText(txtLabGroup.Text) & "','" & SqlText(itmx.SubItems(0).Text) & "'")
            End If
        Next
        ' ShowLAB rebuilds ListView2, which clears every check. The textbox is then cleared, so
        ' the next save needs a fresh selection.
        ShowGroup()
        ShowLAB()
        txtLabGroup.Text = ""
    End Sub

    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Dim i As Integer
        Dim itmx As ListViewItem
        ' If several groups are selected, the textbox ends up holding the last one.
        For i = 0 To ListView1.SelectedItems.Count - 1
            itmx = ListView1.SelectedItems(i)
            txtLabGroup.Text = itmx.SubItems(0).Text
        Next
        ' Checks from the previously clicked group are cleared first, so only the new group's
        ' codes stay checked.
        For i = 0 To ListView2.Items.Count - 1
            ListView2.Items(i).Checked = False
        Next
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("LABCODE", "l_lab_group", " WHERE LABGROUP = '" & SqlText(txtLabGroup.Text) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            Dim vLabCode As String
            Dim vItem As ListViewItem
            For i = 0 To ds.Tables(0).Rows.Count - 1
                vLabCode = ds.Tables(0).Rows(i).Item("LABCODE")
                For Each vItem In ListView2.Items
                    ' Each stored LABCODE is compared with every row's code text. Codes that have
                    ' no listed lab item are ignored.
                    If vItem.SubItems(0).Text = vLabCode Then
                        vItem.Checked = True
                        vItem.BackColor = Color.LightGreen
                    End If
                Next
            Next
        Else
            For i = 0 To ListView2.Items.Count - 1
                ListView2.Items(i).Checked = False
            Next
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim txt_date As String
        If MessageBox.Show("ต้องลบใช่หรือไม่? " & vbNewLine & "กด YES หากต้องการ กด No หากไม่ต้องการ ", ModVariable.vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then Exit Sub
        '====================================
        Dim vItem As ListViewItem
        Dim vLabCode As String
        Cursor.Current = Cursors.WaitCursor
        txt_date = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' Groups are chosen by their check boxes in ListView1, not by selection. Every row of each
        ' checked group name is deleted.
        For Each vItem In ListView1.Items
            If vItem.Checked = True Then
                vLabCode = ""
                vLabCode = vItem.SubItems(0).Text
                ClsBusinessEntity.Lc_BusinessEntity.Delete_table("l_lab_group ", " WHERE LABGROUP = '" & SqlText(vLabCode) & "' ")
            End If
        Next
        ShowGroup()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim txt_date As String
        If MessageBox.Show("ต้องลบทั้งหมดใช่หรือไม่? " & vbNewLine & "กด YES หากต้องการ กด No หากไม่ต้องการ ", ModVariable.vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then Exit Sub
        ' A second confirmation is required because the next step empties the whole table.
        If MessageBox.Show("ยืนยันการลบทั้งหมดใช่หรือไม่? " & vbNewLine & "กด YES หากต้องการ กด No หากไม่ต้องการ ", ModVariable.vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        txt_date = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' Removes every group at once. Only ListView1 is reloaded afterwards, since ListView2's
        ' items do not depend on l_lab_group.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("l_lab_group ")
        ShowGroup()
        Cursor.Current = Cursors.Default

    End Sub
End Class
