Imports ClsBusiness
Imports System.Windows.Forms

Public Class frmDrugPO


    ''' <summary>
    ''' Builds a PO-number column and a date column in details view before loading, so DisplayData's
    ''' sub-items land under the right headers.
    ''' </summary>
    Private Sub frmDrugPO_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        With ListView1
            .Columns.Add("เลขที่ PO", 100, HorizontalAlignment.Center)
            .Columns.Add("วันที่", 200, HorizontalAlignment.Center)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True
        ShowData()

    End Sub
    Private Sub ShowData()

        Dim ds As DataSet = Lc_Business.SELECT_TABLE("*", " d_drug_po_no ", "ORDER BY PO DESC")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            ' The count uses thousands separators, so 1234 rows shows as "1,234"; an empty result
            ' leaves the list unfilled and shows zero.
            Label14.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            Label14.Text = "จำนวน 0 รายการ"
        End If
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim arr_Str() As String = Nothing
        Dim dr As DataRow
        Dim LVitem As ListViewItem
        Dim SQL As String = ""
        Dim i As Integer
        Try

            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1

                dr = ds.Tables(0).Rows(i)

                SQL = (i + 1).ToString

                LVitem = ListView1.Items.Add(dr("PO"))

                ' An empty date still adds a blank sub-item so the date column stays aligned.
                If dr("DATE_PO") <> "" Then

                    ' DATE_PO is read as yyyyMMdd and 543 is added to its year before parsing with
                    ' the current culture: "20240115" becomes "25670115". A parse failure jumps to
                    ' the Catch, skipping the remaining rows.
                    Dim sd As DateTime = Date.ParseExact(CStr(CDbl(dr("DATE_PO").ToString.Substring(0, 4)) + 543) & dr("DATE_PO").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    LVitem.SubItems.Add(sd.ToString("d MMM yyyy"))
                Else
                    LVitem.SubItems.Add("")
                End If

                ' Rows at index 0, 2, 4 and so on are shaded, giving alternating row colours.
                If LVitem.Index Mod 2 = 0 Then '***** ตรวจสอนหาเลขคู่ เลขคี่ ****
                    LVitem.BackColor = Color.MintCream
                End If

            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click

        Dim i As Integer
        Dim item As ListViewItem
        ' If several rows are selected, the last one's PO number is kept. With none selected,
        ' dRegisNO keeps its old value and the form still closes.
        For i = 0 To ListView1.SelectedItems.Count - 1

            item = ListView1.SelectedItems(i)
            dRegisNO = item.SubItems(0).Text

        Next

        Me.Close()

    End Sub
End Class
