''' <summary>
''' Edits which lab tests belong to one lab profile, whose code and name come from lLabCode and
''' lLabName when the form loads. ListView2 shows active type '1' tests from l_labprice, and
''' ListView1 shows the tests already listed in l_lab_profile for the profile code. Checking items
''' and pressing Button1 inserts them into l_lab_profile, and Button3 deletes them. After either
''' change, ShowLAB and ShowLAB_PROFILE both run again so the two lists reflect the table. The
''' search box reloads ListView2 by matching the test description.
''' </summary>
Public Class frmLabProfile
    Private Sub frmLabProfile_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "กำหนดรายการ Lab Profile : " & lLabName

        With ListView1
            .Columns.Add("รหัส", 80, HorizontalAlignment.Center)
            .Columns.Add("การตรวจ", 400, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True


        With ListView2
            .Columns.Add("รหัส", 80, HorizontalAlignment.Center)
            .Columns.Add("การตรวจ", 400, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' Every query and insert below reads txtPROCEDCODE, so it must be filled before ShowLAB
        ' and ShowLAB_PROFILE run.
        Me.txtPROCEDCODE.Text = lLabCode
        Me.txtProcedDesc.Text = lLabName
        Call ShowLAB()
        Call ShowLAB_PROFILE()
    End Sub
    ''' <summary>
    ''' Backslashes are doubled first and then single quotes, so "a'b\c" becomes "a''b\\c" and can
    ''' sit inside a single-quoted SQL literal. Nothing becomes an empty string.
    ''' </summary>
    Private Function SqlText(value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
    Private Sub ShowLAB()
        ' The NOT IN subquery leaves out tests already in this profile.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '1' AND LAB_CODE NOT IN(SELECT LAB_CODE FROM l_lab_profile WHERE PROFILE = '" & SqlText(Me.txtPROCEDCODE.Text) & "') ORDER BY LAB_DESC ")
        ' An empty result only clears ListView2, so DisplayDataLAB never sees a table with no
        ' rows.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayDataLAB(ds)
        Else
            ListView2.Items.Clear()
        End If

    End Sub
    Private Sub DisplayDataLAB(ds As DataSet)
        Dim aryItem As String() = Nothing
        Dim dr As DataRow
        Dim lvItem As ListViewItem
        Dim nRows As Integer
        Dim sLABType As String
        Try
            ' Each row becomes one item whose text is LAB_CODE and whose single subitem is
            ' LAB_DESC. A DBNull in either column is shown as "-".
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For nRows = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(nRows)
                sLABType = ""
                If Not IsDBNull(dr("LAB_CODE")) Then
                    lvItem = ListView2.Items.Add(dr("LAB_CODE"))
                Else
                    lvItem = ListView2.Items.Add("-")
                End If
                If Not IsDBNull(dr("LAB_DESC")) Then
                    lvItem.SubItems.Add(dr("LAB_DESC"))
                Else
                    lvItem.SubItems.Add("-")
                End If

                ' Items at indexes 0, 2, 4 and so on are shaded, which gives alternating row
                ' colours.
                If lvItem.Index Mod 2 = 0 Then
                    lvItem.BackColor = Color.MistyRose
                End If
            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub ShowLAB_PROFILE()
        ' Unlike ShowLAB, there is no LABTYPE filter here, so any active test linked to the
        ' profile is listed.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LAB_CODE IN(SELECT LAB_CODE FROM l_lab_profile WHERE PROFILE = '" & SqlText(Me.txtPROCEDCODE.Text) & "') ORDER BY LAB_DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayDataLAB2(ds)
        Else
            ListView1.Items.Clear()
        End If

    End Sub
    Private Sub DisplayDataLAB2(ds As DataSet)
        Dim aryItem As String() = Nothing
        Dim dr As DataRow
        Dim lvItem As ListViewItem
        Dim nRows As Integer
        Dim sLABType As String
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For nRows = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(nRows)
                sLABType = ""
                If Not IsDBNull(dr("LAB_CODE")) Then
                    lvItem = ListView1.Items.Add(dr("LAB_CODE"))
                Else
                    lvItem = ListView1.Items.Add("-")
                End If
                If Not IsDBNull(dr("LAB_DESC")) Then
                    lvItem.SubItems.Add(dr("LAB_DESC"))
                Else
                    lvItem.SubItems.Add("-")
                End If

                ' LightBlue marks this list apart from the MistyRose candidate list.
                If lvItem.Index Mod 2 = 0 Then
                    lvItem.BackColor = Color.LightBlue
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Call SearchData()
    End Sub
    Private Sub SearchData()
        ' Lists any active type '1' test whose description contains the search text, for example
        ' "glu" matches "Glucose". Matches are not filtered against the profile, and an empty box
        ' lists every such test.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '1' AND LAB_DESC LIKE '%" & SqlText(Me.txtSearch.Text) & "%' ORDER BY LAB_DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayDataLAB(ds)
        Else
            ListView2.Items.Clear()
        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' SubItems(0) is the item's own text, which is the LAB_CODE. Each checked item inserts one
        ' row carrying the profile code and name from the two text boxes.
        For Each lstItems As ListViewItem In ListView2.Items
            If lstItems.Checked Then
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_lab_profile (PROFILE,PROFILE_NAME,LAB_CODE)", "'" & SqlText(Me.txtPROCEDCODE.Text) & "','" & SqlText(Me.txtProcedDesc.Text) & "','" & SqlText(lstItems.SubItems(0).Text) & "'")
            End If
        Next
        ' Reloading both lists moves the inserted tests from ListView2 to ListView1.
        Call ShowLAB()
        Call ShowLAB_PROFILE()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        For Each lstItems As ListViewItem In ListView1.Items
            If lstItems.Checked Then
                ' Matching on both LAB_CODE and PROFILE removes the test from this profile only,
                ' so other profiles that use it keep their rows.
                ClsBusinessEntity.Lc_BusinessEntity.Delete_table("l_lab_profile", " WHERE LAB_CODE = '" & SqlText(lstItems.SubItems(0).Text) & "' AND PROFILE = '" & SqlText(Me.txtPROCEDCODE.Text) & "'")
            End If
        Next
        Call ShowLAB()
        Call ShowLAB_PROFILE()
    End Sub

    Private Sub txtSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearch.KeyDown
        Try
            ' Enter runs the same search as cmdSearch. Any exception from the search is caught and
            ' ignored.
            If e.KeyCode = Keys.Enter Then
                Call SearchData()
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
