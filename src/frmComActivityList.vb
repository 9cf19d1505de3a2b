''' <summary>
''' Shows the active rows of l_comactivity in a two-column details grid when the form loads, and on
''' double-click stores the selected row's code in cCOMACTIVITY and closes the form. Load creates
''' the columns, then ShowData runs the query and either passes the DataSet to DisplayData or clears
''' the list.
''' </summary>
Public Class frmComActivityList

    Private Sub frmComActivityList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set view and Grid line
        With ListView1
            .Columns.Add("รหัส", 100, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 400, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        ShowData()
    End Sub

    Private Sub ShowData()

        ' Only rows with STATUS '1' are returned, sorted by code.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_comactivity ", " WHERE STATUS = '1' ORDER BY COMACTIVITY_CODE ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim arr As String() = Nothing
        Dim Code As String = ""
        Try
            Dim item As ListViewItem = Nothing
            Dim row As DataRow
            ListView1.Items.Clear()

            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                If row("COMACTIVITY_CODE") <> "" Then
                    item = ListView1.Items.Add(row("COMACTIVITY_CODE"))
                Else
                    item = ListView1.Items.Add("")
                End If
                If row("COMACTIVITY_DESC") <> "" Then
                    item.SubItems.Add(row("COMACTIVITY_DESC"))
                Else
                    item.SubItems.Add("")
                End If
                ' Rows with an even Index (0, 2, 4…) are shaded, so the first row and every second
                ' row after it are tinted.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream

                End If

            Next

            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ' If several items are selected, the last one's code is kept. If none is selected,
        ' cCOMACTIVITY is left unchanged but the form still closes.
        For i = 0 To ListView1.SelectedItems.Count - 1
            Dim LV As System.Windows.Forms.ListViewItem = ListView1.SelectedItems.Item(i)
            ' SubItems(0) is the item's own text, which is the code column.
            cCOMACTIVITY = LV.SubItems(0).Text
        Next


        Me.Close()
    End Sub

End Class
