''' <summary>
''' Lets the user define named groups of Specialpp or Community Service items, with the
''' ppspecialform flag choosing which table pair every query here uses (l_ppspecial with
''' l_spcailpp_group, or l_comservice with l_comserv_group). ListView1 lists existing groups with
''' member counts, ListView2 lists all active items with checkboxes, and ListView3 shows the members
''' of the group last clicked. Clicking a group copies its name into txtLabGroup and ticks its
''' members in ListView2. Saving replaces that group's rows with the ticked items and reloads both
''' lists. Text spliced into SQL goes through SqlText first.
''' </summary>
Public Class frmPPgroup

    Private Sub frmPPgroup_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Label4.Text = ""

        ' The flag only changes captions and the first column header here; both modes share the
        ' same two-column layout for ListView1.
        If ppspecialform = True Then
            Me.Text = "กำหนดกลุ่ม SpecailPP"
            Label2.Text = "ชื่อกลุ่มรายการ Specialpp"
            Label1.Text = "กำหนดชื่อกลุ่ม Specialpp"
            With ListView1
                .Columns.Add("กลุ่ม Specialpp", 200, HorizontalAlignment.Center)
                .Columns.Add("จำนวน", 60, HorizontalAlignment.Right)
            End With
        Else
            Me.Text = "กำหนดกลุ่ม Community Service"
            Label2.Text = "ชื่อกลุ่มรายการ Community Service"
            Label1.Text = "กำหนดชื่อกลุ่ม Community Service"
            With ListView1
                .Columns.Add("กลุ่ม Community Service", 200, HorizontalAlignment.Center)
                .Columns.Add("จำนวน", 60, HorizontalAlignment.Right)
            End With
        End If

        ' Details view is needed for the columns and subitems added by the display methods to be
        ' visible at all.
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            .Columns.Add("รหัส", 80, HorizontalAlignment.Center)
            .Columns.Add("รายการ", 800, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        With ListView3
            .Columns.Add("รหัส", 80, HorizontalAlignment.Center)
            .Columns.Add("รายการ", 800, HorizontalAlignment.Left)
        End With
        ListView3.View = View.Details
        ListView3.GridLines = True

        ' Columns must already exist before these fill calls, since each row adds a subitem into
        ' the second column.
        Call ShowGroup()
        Call ShowLAB()

    End Sub

    ''' <summary>
    ''' Loads every item with STATUS '1', ordered by code, into ListView2; these rows are the
    ''' checkbox choices that cmdSave_Click reads.
    ''' </summary>
    Private Sub ShowLAB()
        Dim ds As DataSet

        If ppspecialform = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_ppspecial ", " WHERE STATUS = '1' ORDER BY PPSPECIAL_CODE ")

            If ds.Tables(0).Rows.Count > 0 Then
                Call DisplayDataPP(ds)
            Else
                ListView2.Items.Clear()
            End If
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_comservice ", " WHERE STATUS = '1' ORDER BY COMSERVICE_CODE ")

            If ds.Tables(0).Rows.Count > 0 Then
                Call DisplayDataCOM(ds)
            Else
                ListView2.Items.Clear()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds one ListView2 row per record: the code becomes the item text (SubItems(0)) and the
    ''' description the second column, with "-" standing in for a null field.
    ''' </summary>
    Private Sub DisplayDataPP(ds As DataSet)
        Dim vLine As String
        Dim vField() As String = Nothing
        Dim dr As DataRow
        Dim lvm As ListViewItem
        Dim i As Integer

        ' BeginUpdate holds off repainting while all rows are added; EndUpdate redraws once at the
        ' end.
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)

                vLine = ""
                If Not IsDBNull(dr("PPSPECIAL_CODE")) Then
                    ' The code text stored here is what cmdSave_Click inserts as PPCODE and what
                    ' ListView1_Click matches against when ticking members.
                    lvm = ListView2.Items.Add(dr("PPSPECIAL_CODE"))
                Else
                    lvm = ListView2.Items.Add("-")
                End If
                If Not IsDBNull(dr("PPSPECIAL_DESC")) Then
                    lvm.SubItems.Add(dr("PPSPECIAL_DESC"))
                Else
                    lvm.SubItems.Add("-")
                End If
            Next
            ListView2.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Same as DisplayDataPP but reads the COMSERVICE_CODE and COMSERVICE_DESC columns of
    ''' l_comservice.
    ''' </summary>
    Private Sub DisplayDataCOM(ds As DataSet)
        Dim vLine As String
        Dim vField() As String = Nothing
        Dim dr As DataRow
        Dim lvm As ListViewItem
        Dim i As Integer

        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)

                vLine = ""
                If Not IsDBNull(dr("COMSERVICE_CODE")) Then
                    lvm = ListView2.Items.Add(dr("COMSERVICE_CODE"))
                Else
                    lvm = ListView2.Items.Add("-")
                End If
                If Not IsDBNull(dr("COMSERVICE_DESC")) Then
                    lvm.SubItems.Add(dr("COMSERVICE_DESC"))
                Else
                    lvm.SubItems.Add("-")
                End If
            Next
            ListView2.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Builds the group list by grouping the membership table on PPGROUP, so a group appears only
    ''' while it has at least one member row; a group saved with three ticked codes shows a count of
    ''' 3.
    ''' </summary>
    Private Sub ShowGroup()
        Dim ds As DataSet

        If ppspecialform = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("PPGROUP,COUNT(*) AS C_COUNT", "l_spcailpp_group", " GROUP BY PPGROUP ")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("PPGROUP,COUNT(*) AS C_COUNT", "l_comserv_group", " GROUP BY PPGROUP ")
        End If

        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Fills ListView1 with one row per group: the name as the item text and the C_COUNT total in
    ''' the second column, or "0" when the count is null.
    ''' </summary>
    Private Sub DisplayData(ds As DataSet)
        Dim vLine As String = ""
        Dim vField() As String = Nothing
        Dim dr As DataRow
        Dim lvm As ListViewItem
        Dim i As Integer

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)

                ' A non-empty name is shown as is; an empty name still gets a row, with blank
                ' text.
                If dr("PPGROUP") <> "" Then
                    lvm = ListView1.Items.Add(dr("PPGROUP"))
                Else
                    lvm = ListView1.Items.Add("")
                End If

                If Not IsDBNull(dr("C_COUNT")) Then
                    lvm.SubItems.Add(dr("C_COUNT"))
                Else
                    lvm.SubItems.Add("0")
                End If


            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Replaces the membership of the group named in txtLabGroup with the items currently ticked in
    ''' ListView2, then refreshes the lists.
    ''' </summary>
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        Dim dr As DataRow
        Dim vField() As String

        ' Removing every space before the test means a name made only of spaces is rejected the
        ' same way as an empty one.
        If txtLabGroup.Text.Replace(" ", "") = "" Then
            MessageBox.Show("กำหนดชื่อกลุ่มก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtLabGroup.Select()

        Else
            If ppspecialform = True Then
                ' Old rows are matched with all spaces stripped from both sides, so "Group A" also
                ' deletes rows stored as "GroupA"; the new rows are then inserted with the name
                ' exactly as typed.
                ClsBusinessEntity.Lc_BusinessEntity.Delete_table("l_spcailpp_group", " WHERE REPLACE(PPGROUP,' ','') = '" & SqlText(txtLabGroup.Text.Replace(" ", "")) & "'")

                'บันทึกใหม่
                For Each lvm As ListViewItem In ListView2.Items
                    'ถ้ารายการเยี่ยม ที่เลือกไว้ หมอจะ TICK ไว้

                    If lvm.Checked = True Then
                        ' SubItems(0) is the item text, i.e. the code column; if nothing is
                        ' ticked, no rows are inserted and the group disappears from ListView1
                        ' after the refresh.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_spcailpp_group (PPGROUP,PPCODE)", "'" & SqlText(txtLabGroup.Text) & "','" & SqlText(lvm.SubItems(0).Text) & "'")

                    End If
                Next
            Else
                ClsBusinessEntity.Lc_BusinessEntity.Delete_table("l_comserv_group", " WHERE REPLACE(PPGROUP,' ','') = '" & SqlText(txtLabGroup.Text.Replace(" ", "")) & "'")

                'บันทึกใหม่
                For Each lvm As ListViewItem In ListView2.Items
                    'ถ้ารายการเยี่ยม ที่เลือกไว้ หมอจะ TICK ไว้

                    If lvm.Checked = True Then
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_comserv_group (PPGROUP,PPCODE)", "'" & SqlText(txtLabGroup.Text) & "','" & SqlText(lvm.SubItems(0).Text) & "'")

                    End If
                Next
            End If


            ' ShowLAB rebuilds ListView2 from the database, so every tick and blue highlight is
            ' cleared after a save.
            Call ShowGroup()
            Call ShowLAB()

            txtLabGroup.Text = ""

        End If
    End Sub

    ''' <summary>
    ''' Loads the clicked group into the editor: sets txtLabGroup and Label4 to its name, ticks its
    ''' members in ListView2 and lists them in ListView3.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As System.EventArgs) Handles ListView1.Click
        Dim dr As ListViewItem
        Dim i As Integer
        Dim ds As DataSet

        ' When several rows are selected, each pass overwrites txtLabGroup, so the last selected
        ' group is the one loaded.
        For i = 0 To ListView1.SelectedItems.Count - 1
            dr = ListView1.SelectedItems(i)
            txtLabGroup.Text = dr.SubItems(0).Text
        Next

        Label4.Text = txtLabGroup.Text

        If ppspecialform = True Then
            ' The join keeps only membership rows whose PPCODE still matches an item, giving each
            ' member's code and description.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("PPSPECIAL_CODE,PPSPECIAL_DESC", "l_spcailpp_group A JOIN l_ppspecial B ON(A.PPCODE = B.PPSPECIAL_CODE)", " WHERE PPGROUP = '" & SqlText(txtLabGroup.Text) & "'")

            If ds.Tables(0).Rows.Count > 0 Then
                Dim vCode As String
                Dim vrow As ListViewItem

                ' Each member code is compared with the text of every ListView2 row; a match is
                ' ticked and turned blue, so the next save keeps it unless the user unticks it.
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    vCode = ds.Tables(0).Rows(i).Item("PPSPECIAL_CODE")
                    For Each vrow In ListView2.Items
                        If vrow.SubItems(0).Text = vCode Then
                            vrow.Checked = True
                            vrow.ForeColor = Color.Blue
                        End If
                    Next
                Next

                Call DisplayData3(ds)
            Else
                ' No joined rows means the group has no matching items, so the member list and the
                ' name label are both blanked.
                ListView3.Items.Clear()
                Label4.Text = ""

            End If
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("COMSERVICE_CODE,COMSERVICE_DESC", "l_comserv_group A JOIN l_comservice B ON(A.PPCODE = B.COMSERVICE_CODE)", " WHERE PPGROUP = '" & SqlText(txtLabGroup.Text) & "'")

            If ds.Tables(0).Rows.Count > 0 Then
                Dim vCode As String
                Dim vrow As ListViewItem

                For i = 0 To ds.Tables(0).Rows.Count - 1
                    vCode = ds.Tables(0).Rows(i).Item("COMSERVICE_CODE")
                    For Each vrow In ListView2.Items
                        If vrow.SubItems(0).Text = vCode Then
                            vrow.Checked = True
                            vrow.ForeColor = Color.Blue
                        End If
                    Next
                Next

                Call DisplayData3(ds)
            Else
                ListView3.Items.Clear()
                Label4.Text = ""

            End If
        End If

    End Sub

    ''' <summary>
    ''' Reloads ListView3 from the group name in txtLabGroup, sending Specialpp results to
    ''' DisplayData3 and Community Service results to DisplayData3A.
    ''' </summary>
    Private Sub ShowData3()
        Dim ds As DataSet

        If ppspecialform = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("PPSPECIAL_CODE,PPSPECIAL_DESC", "l_spcailpp_group A JOIN l_ppspecial B ON(A.PPCODE = B.PPSPECIAL_CODE) ", " WHERE PPGROUP = '" & SqlText(txtLabGroup.Text) & "'")

            If ds.Tables(0).Rows.Count > 0 Then
                Call DisplayData3(ds)
            Else
                ListView3.Items.Clear()
            End If
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("COMSERVICE_CODE,PPSPECIAL_DESC", "l_comserv_group A JOIN l_comservice B ON(A.PPCODE = B.COMSERVICE_CODE) ", " WHERE PPGROUP = '" & SqlText(txtLabGroup.Text) & "'")

            If ds.Tables(0).Rows.Count > 0 Then
                Call DisplayData3A(ds)
            Else
                ListView3.Items.Clear()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills ListView3 with code and description for each member row, choosing the column names by
    ''' ppspecialform, so the DataSet must come from the table pair that matches the current mode.
    ''' </summary>
    Private Sub DisplayData3(ds As DataSet)
        Dim vLine As String
        Dim vField() As String = Nothing
        Dim dr As DataRow
        Dim lvm As ListViewItem
        Dim i As Integer

        Try
            ListView3.Items.Clear()
            ListView3.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)

                vLine = ""
                ' The flag is checked again for each row; it picks both the code and the
                ' description columns, and a null field becomes "-".
                If ppspecialform = True Then
                    If Not IsDBNull(dr("PPSPECIAL_CODE")) Then
                        lvm = ListView3.Items.Add(dr("PPSPECIAL_CODE"))
                    Else
                        lvm = ListView3.Items.Add("-")
                    End If
                    If Not IsDBNull(dr("PPSPECIAL_DESC")) Then
                        lvm.SubItems.Add(dr("PPSPECIAL_DESC"))
                    Else
                        lvm.SubItems.Add("-")
                    End If
                Else
                    If Not IsDBNull(dr("COMSERVICE_CODE")) Then
                        lvm = ListView3.Items.Add(dr("COMSERVICE_CODE"))
                    Else
                        lvm = ListView3.Items.Add("-")
                    End If
                    If Not IsDBNull(dr("COMSERVICE_DESC")) Then
                        lvm.SubItems.Add(dr("COMSERVICE_DESC"))
                    Else
                        lvm.SubItems.Add("-")
                    End If
                End If
            Next
            ListView3.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Community Service version of DisplayData3, always reading COMSERVICE_CODE and
    ''' COMSERVICE_DESC whatever the flag is.
    ''' </summary>
    Private Sub DisplayData3A(ds As DataSet)
        Dim vLine As String
        Dim vField() As String = Nothing
        Dim dr As DataRow
        Dim lvm As ListViewItem
        Dim i As Integer

        Try
            ListView3.Items.Clear()
            ListView3.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)

                vLine = ""
                If Not IsDBNull(dr("COMSERVICE_CODE")) Then
                    lvm = ListView3.Items.Add(dr("COMSERVICE_CODE"))
                Else
                    lvm = ListView3.Items.Add("-")
                End If
                If Not IsDBNull(dr("COMSERVICE_DESC")) Then
                    lvm.SubItems.Add(dr("COMSERVICE_DESC"))
                Else
                    lvm.SubItems.Add("-")
                End If

            Next
            ListView3.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Prepares text for a single-quoted SQL literal by doubling backslashes and then single
    ''' quotes; "O'Neil" becomes "O''Neil" and "a\b" becomes "a\\b", while Nothing returns an empty
    ''' string.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

End Class
