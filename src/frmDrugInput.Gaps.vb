Partial Public Class frmDrugInput
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Orders the received items of ListView1 as the chosen option says: RadioButton1 by drug
    ''' name, RadioButton2 in the order they were recorded (ROWID rising), RadioButton3 newest first.
    ''' </summary>
    Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click, RadioButton2.Click, RadioButton3.Click
        Dim items As New List(Of ListViewItem)
        For Each item As ListViewItem In ListView1.Items
            items.Add(item)
        Next
        If RadioButton1.Checked Then
            items.Sort(Function(a, b) String.Compare(a.SubItems(3).Text, b.SubItems(3).Text))
        Else
            items.Sort(Function(a, b) Val(a.Text).CompareTo(Val(b.Text)))
            If RadioButton3.Checked Then items.Reverse()
        End If
        ListView1.BeginUpdate()
        ListView1.Items.Clear()
        ListView1.Items.AddRange(items.ToArray)
        ListView1.EndUpdate()
    End Sub

    Private Sub cmdMyData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMyData.Click
        ' frmDrugFromMyData leaves the number of the delivery note picked in vStockID; it is this
        ' receipt's document number.
        vStockID = ""
        Dim f As New frmDrugFromMyData
        f.ShowDialog()
        If vStockID <> "" Then txtRegNo.Text = vStockID
    End Sub

End Class
