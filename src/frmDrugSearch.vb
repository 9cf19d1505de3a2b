''' <summary>
''' A drug lookup form: the user types a keyword and presses Enter or the search button, SearchData
''' queries drug records through ClsBusiness.Lc_Business.SELECT_DATA and hands the resulting DataSet
''' to DisplayData, which fills a nine-column ListView. Clicking a row while SearchForm is empty
''' copies that drug's code and name into dDIDSTD and dDNAME and closes the form, so the caller
''' reads those variables after the form closes.
''' </summary>
Public Class frmDrugSearch

    Private Sub frmDrugSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblAmount.Text = ""
        With ListView1
            ' The unlabeled first column holds only the group icon; the later columns follow the
            ' order in which DisplayData adds sub-items.
            .Columns.Add("", 30, HorizontalAlignment.Center)
            .Columns.Add("รหัสยา", 180, HorizontalAlignment.Center)
            .Columns.Add("ชื่อยา", 300, HorizontalAlignment.Left)
            .Columns.Add("ชื่อการค้า", 300, HorizontalAlignment.Left)
            .Columns.Add("ขนาด", 100, HorizontalAlignment.Left)
            .Columns.Add("รูปแบบ", 100, HorizontalAlignment.Left)
            .Columns.Add("หน่วย", 100, HorizontalAlignment.Left)
            .Columns.Add("ผู้ผลิด/ผู้นำเข้า", 150, HorizontalAlignment.Left)
            .Columns.Add("ทะเบียนยา", 100, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
    End Sub
    Private Sub SearchData()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        ' Backslashes and single quotes are doubled so the keyword fits inside the quoted SQL
        ' literals, e.g. O'Neil becomes O''Neil.
        Dim keyword As String = txtSearch.Text.Replace("\", "\\").Replace("'", "''")
        ' When checked, the inner join on DIDSTD = STD_CODE limits results to drugs that have rows
        ' in l_drugprice.
        If CheckBox1.Checked = True Then
            ' STD_CODE is matched only as a prefix, while the name, trade name and registration
            ' number match anywhere in the text.
            ds = ClsBusiness.Lc_Business.SELECT_DATA("l_drugprice A JOIN l_drugs B ON(A.DIDSTD = B.STD_CODE)", "WHERE STD_CODE LIKE '" & keyword & "%' OR DRUGNAME LIKE '%" & keyword & "%' OR TRADENAME LIKE '%" & keyword & "%' OR REGNO LIKE '%" & keyword & "%'  ")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_DATA("l_drugs", "WHERE STD_CODE LIKE '" & keyword & "%' OR DRUGNAME LIKE '%" & keyword & "%' OR TRADENAME LIKE '%" & keyword & "%' OR REGNO LIKE '%" & keyword & "%'  ")
        End If
        ' With no rows, the list and count label are cleared so stale results from an earlier
        ' search do not stay on screen.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            lblAmount.Text = "ผลการค้นหาจำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            lblAmount.Text = ""
        End If
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim values As String() = Nothing
        ' Image index 0 of ImageList1 marks rows whose GRPCODE is dr01; other rows get no icon.
        ListView1.SmallImageList = ImageList1

        Try
            ListView1.Items.Clear()
            ' BeginUpdate holds off repainting until EndUpdate, so adding many rows draws once.
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(i)
                Dim li As ListViewItem
                If Not IsDBNull(dr("GRPCODE")) Then
                    If dr("GRPCODE") = "dr01" Then
                        li = ListView1.Items.Add("", 0)
                    Else
                        li = ListView1.Items.Add("")
                    End If
                Else
                    li = ListView1.Items.Add("")
                End If

                ' Each column is checked for DBNull and replaced with an empty string, which keeps
                ' every row at the same number of sub-items as the headers.
                If Not IsDBNull(dr("STD_CODE")) Then
                    li.SubItems.Add(dr("STD_CODE"))
                Else
                    li.SubItems.Add("")
                End If

                If Not IsDBNull(dr("DRUGNAME")) Then
                    li.SubItems.Add(dr("DRUGNAME"))
                Else
                    li.SubItems.Add("")
                End If

                If Not IsDBNull(dr("TRADENAME")) Then
                    li.SubItems.Add(dr("TRADENAME"))
                Else
                    li.SubItems.Add("")
                End If

                If Not IsDBNull(dr("STRENGTH")) Then
                    li.SubItems.Add(dr("STRENGTH"))
                Else
                    li.SubItems.Add("")
                End If

                If Not IsDBNull(dr("DGDSFNM")) Then
                    li.SubItems.Add(dr("DGDSFNM"))
                Else
                    li.SubItems.Add("")
                End If

                If Not IsDBNull(dr("UNIT")) Then
                    li.SubItems.Add(dr("UNIT"))
                Else
                    li.SubItems.Add("")
                End If

                If Not IsDBNull(dr("COMP")) Then
                    li.SubItems.Add(dr("COMP"))
                Else
                    li.SubItems.Add("")
                End If

                If Not IsDBNull(dr("REGNO")) Then
                    li.SubItems.Add(dr("REGNO"))
                Else
                    li.SubItems.Add("")
                End If

                ' Even indexes (0, 2, 4…) get an ivory background, giving alternating row shading.
                If li.Index Mod 2 = 0 Then
                    li.BackColor = Color.Ivory
                End If
            Next i
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtSearch_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                SearchData()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtCancle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCancle.Click
        Me.Close()
    End Sub

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ListView1.Click
        ' Selection only returns a value when SearchForm is empty; otherwise clicking does
        ' nothing.
        If SearchForm = "" Then
            For i As Integer = 0 To ListView1.SelectedItems.Count - 1
                ' SubItems(1) is the drug code and SubItems(2) the drug name; if several rows are
                ' selected, the last one overwrites the earlier ones.
                dDIDSTD = ListView1.SelectedItems(i).SubItems(1).Text
                dDNAME = ListView1.SelectedItems(i).SubItems(2).Text
            Next
            Me.Close()
        End If
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        SearchData()
    End Sub
End Class
