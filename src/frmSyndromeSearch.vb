''' <summary>
''' Loading the form builds a two-column details list and fills it with every row of l_syndrome,
''' ordered by SYNDROME_CODE. Selecting, clicking or double-clicking an item copies its code into
''' SurveilSyndrome, which is declared outside this class, and shows the code and its looked-up name
''' in two labels. A double-click or the save button then closes the form, and the last chosen code
''' stays in SurveilSyndrome.
''' </summary>
Public Class frmSyndromeSearch

    Private Sub frmSyndromeSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ListView1
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 700, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        Call SearchData()
    End Sub

    Private Sub SearchData()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim ds As DataSet

        ds = ClsBusiness.Lc_Business.SELECT_DATA("l_syndrome", " ORDER BY SYNDROME_CODE ")

        ' DisplayData is reached only when the query returned rows; an empty result just clears
        ' the list.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
        Else : ListView1.Items.Clear()
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)

        Dim list() As String
        list = Nothing
        Try
            Dim row As DataRow
            Dim i As Integer

            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                ' The first column holds the code, which ListView1Action later reads back through
                ' SubItems(0).
                Dim item As ListViewItem = ListView1.Items.Add(row("SYNDROME_CODE"))

                ' A null description becomes an empty string, so every item has both columns.
                If Not IsDBNull(row("SYNDROME_DESC")) Then
                    item.SubItems.Add(row("SYNDROME_DESC"))
                Else
                    item.SubItems.Add("")
                End If

                'สร้าง . รายการสลับสี
                If item.Index Mod 2 = 0 Then
                    ' Items at index 0, 2 and 4 turn ivory, while items 1 and 3 keep the default
                    ' colour.
                    item.BackColor = Color.Ivory
                End If

            Next i
            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub ListView1Action()
        ' If several items are selected, the last one wins. If none are, SurveilSyndrome keeps its
        ' earlier value and the labels show that value again.
        For i = 0 To ListView1.SelectedItems.Count - 1
            Dim item As ListViewItem = ListView1.SelectedItems(i)
            SurveilSyndrome = item.SubItems(0).Text
        Next

        lblSYNDROME.Text = SurveilSyndrome
        ' The description comes from a separate query by code, not from the list row.
        lblSYNDROME_DESC.Text = ClsBusiness.Lc_Business.SELECT_NAME_SYNDROME_NAME(lblSYNDROME.Text)

    End Sub

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Call ListView1Action()
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        Call ListView1Action()
        Me.Close()
    End Sub

    Private Sub cmdSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSAVE.Click
        ' No saving happens here, because each selection has already stored the code.
        Me.Close()
    End Sub

    Private Sub ListView1_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        Call ListView1Action()
    End Sub
End Class
