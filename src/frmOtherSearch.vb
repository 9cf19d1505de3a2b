' Shows a lookup list of the active rows of l_otherprice and hands back the one the user picks. On
' load, SELECT_TABLE fetches the rows and DisplayDataOther fills a four-column ListView. A
' double-click writes the chosen code into the shared sOTHER_CODE and closes the form.
Option Explicit On
Imports ClsBusiness.Lc_Business
Imports System.Data.SqlClient
Public Class frmOtherSearch

#Region "Form Load"

    Private Sub frmOtherSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ListView1
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("รายการ", 400, HorizontalAlignment.Left)
            .Columns.Add("ค่าบริการ", 100, HorizontalAlignment.Center)
            ' The COST column has zero width, so it is hidden but its value is still kept as
            ' subitem 3 of each row.
            .Columns.Add("COST", 0, HorizontalAlignment.Center)

        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        Dim ds As DataSet
        ' Only rows with STATUS '1' are fetched, sorted by OTHER_CODE, and only the first table of
        ' the result is read.
        ds = SELECT_TABLE("*", "l_otherprice", " WHERE STATUS = '1' ORDER BY OTHER_CODE")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayDataOther(ds)
        Else
            Me.ListView1.Items.Clear()
        End If

    End Sub
#End Region

#Region "Display Data"
    Private Sub DisplayDataOther(ByVal ds As DataSet)
        Dim lvItem As ListViewItem
        Dim strarr() As String = Nothing
        Dim row As DataRow

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            Me.ListView1.Items.Clear()
            ' BeginUpdate holds off redrawing until EndUpdate after the loop, so the list is not
            ' repainted once per row.
            Me.ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                Dim strdeseases As String = ""
                ' A null field is shown as "-", so every item keeps four columns and the subitem
                ' indexes stay aligned.
                If IsDBNull(row("OTHER_CODE")) = False Then
                    lvItem = Me.ListView1.Items.Add(row("OTHER_CODE"))
                Else
                    lvItem = Me.ListView1.Items.Add("-")

                End If

                If IsDBNull(row("OTHER_DESC")) = False Then
                    lvItem.SubItems.Add(row("OTHER_DESC"))
                Else
                    lvItem.SubItems.Add("-")

                End If

                If IsDBNull(row("OTHERPRICE")) = False Then
                    lvItem.SubItems.Add(row("OTHERPRICE"))
                Else
                    lvItem.SubItems.Add("-")

                End If
                If IsDBNull(row("OTHERCOST")) = False Then
                    lvItem.SubItems.Add(row("OTHERCOST"))
                Else
                    lvItem.SubItems.Add("-")

                End If

                ' Rows with an even index (0, 2, 4…) get the ivory stripe; the pink check runs
                ' after it, so it overrides the stripe.
                If lvItem.Index Mod 2 = 0 Then
                    lvItem.BackColor = Color.Ivory
                End If
                If row("STATUS") = "0" Then
                    lvItem.BackColor = Color.LightPink
                End If
            Next
            Me.ListView1.EndUpdate()
        Catch ex As Exception
            ' On an error the message is shown and the method returns early.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
#End Region

#Region "Double Click"
    Private Sub ListView1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        Dim lvi As ListViewItem
        Dim i As Integer
        ' If several items are selected, each one overwrites the last, so the final item wins:
        ' selecting A then B leaves sOTHER_CODE = B.
        For i = 0 To Me.ListView1.SelectedItems.Count - 1
            lvi = Me.ListView1.SelectedItems.Item(i)
            sOTHER_CODE = lvi.SubItems(0).Text
        Next
        ' The form closes on any double-click; with no selection, sOTHER_CODE is left unchanged.
        Me.Close()
    End Sub

#End Region
End Class
