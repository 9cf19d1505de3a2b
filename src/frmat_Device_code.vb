' Lets the user pick an active device code from a list and returns it through sat_DEVICE_CODE.
' Loading sets up the columns, fetches rows with STATUS '1' ordered by code through
' Lc_Business.SELECT_TABLE, and hands the DataSet to DisplayData, which adds one item per row. A
' double-click copies the selected code out and closes the form, so callers read sat_DEVICE_CODE
' afterwards.
Imports System.Data.OleDb
Imports System.Data

Public Class frmat_Device_code
    Private Sub frmat_Device_code_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With ListView1
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)

            .Columns.Add("ความหมาย", 550, HorizontalAlignment.Left)
            ' Width 0 keeps the English description in each item without showing it.
            .Columns.Add("ความหมาย", 0, HorizontalAlignment.Left)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        Dim ds As DataSet = Lc_Business.SELECT_TABLE("*", " l_at_device ", " WHERE STATUS = '1' ORDER BY at_DEVICE_CODE ")
        ' With no rows the list is just emptied and DisplayData is skipped.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim dr As DataRow

            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                Dim item As ListViewItem
                Dim pic As String = ""

                ' Null fields show as "-" so every item keeps three columns.
                If Not IsDBNull(dr("at_DEVICE_CODE")) Then
                    item = ListView1.Items.Add(dr("at_DEVICE_CODE"))
                Else
                    item = ListView1.Items.Add("-")
                End If
                If Not IsDBNull(dr("at_DEVICE_DESC_T")) Then item.SubItems.Add(dr("at_DEVICE_DESC_T")) Else item.SubItems.Add("-")

                If Not IsDBNull(dr("at_DEVICE_DESC_E")) Then item.SubItems.Add(dr("at_DEVICE_DESC_E")) Else item.SubItems.Add("-")
                ' Even-index rows get an ivory background for banding.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.Ivory
                End If
                If dr("STATUS") = "0" Then
                    item.BackColor = Color.LightPink
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        ' With several items selected, the last one's code is the value kept.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim item As ListViewItem = ListView1.SelectedItems.Item(i)
            sat_DEVICE_CODE = item.SubItems.Item(0).Text
        Next
        Me.Close()
    End Sub
End Class
