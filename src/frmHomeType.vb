Public Class frmHomeType
    ''' <summary>
    ''' Name of the tree node selected last. It is set in TreeView1_AfterSelect and read by
    ''' searchData to limit a house search to that node.
    ''' </summary>
    Dim ID As String = ""
    ''' <summary>
    ''' HID picked by double-clicking ListView2, used only for deletion. It is kept apart from hHID
    ''' so that a delete does not replace the house chosen in ListView1.
    ''' </summary>
    Dim tmpHID As String = ""
    ''' <summary>
    ''' Prepares a value for splicing into a single-quoted SQL literal by doubling backslashes and
    ''' single quotes, so O'Neil becomes O''Neil. Nothing becomes an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
    Private Sub frmHomeType_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The whole province, district, subdistrict and village tree is built here, at load time.
        ' Every level runs its own grouped query, so the number of queries grows with the number
        ' of nodes.
        Call FillTreeFirst()
        With ListView1
            ' The zero-width HID column is hidden, but its text in SubItems(0) is what the click
            ' handlers read back.
            .Columns.Add("HID", 0, HorizontalAlignment.Center)
            .Columns.Add("บ้านเลขที่", 190, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        With ListView2
            .Columns.Add("HID", 0, HorizontalAlignment.Center)
            .Columns.Add("ประเภท", 150, HorizontalAlignment.Left)
            .Columns.Add("บ้านเลขที่", 300, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        ' Fills ListView2 with the homes that already have a type recorded.
        Call ShowData()
    End Sub
    Private Sub FillTreeFirst()
        Dim CHANGWAT As String = ""
        Dim PROVINCE_NAME As String = ""
        Dim xcount As String = ""
        Dim ds As DataSet
        ' Gives one row per province code with its home count. Homes with STATUS_AF '8' are left
        ' out of this query and of every tree level below it.
        ds = Lc_Business.SELECT_TABLE("CHANGWAT, COUNT(*) AS m_COUNT", " m_home", " WHERE STATUS_AF <> '8' GROUP BY CHANGWAT")

        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                CHANGWAT = ds.Tables(0).Rows(i)("CHANGWAT").ToString
                PROVINCE_NAME = Lc_Business.SELECT_NAME_PROVINCE(CHANGWAT)
                ' Adds the count in brackets with thousands separators, so 1234 becomes "
                ' [1,234]".
                xcount = " [" & CInt(ds.Tables(0).Rows(i)("M_COUNT")).ToString("#,##0") & "]"
                FillTree(CHANGWAT, (PROVINCE_NAME & xcount), Nothing)
            Next
        End If
        TreeView1.Refresh()
    End Sub
    Private Sub FillTree(ByVal Key As String, ByVal text As String, ByVal N As TreeNode)
        Dim n2 As TreeNode
        If N Is Nothing Then
            ' With no parent, the node goes at the root and is named by the province code alone.
            ' FillTree2 and FillTree3 add that code to each child node's name.
            n2 = TreeView1.Nodes.Add(Key, text, 0, 1)
        Else
            n2 = N.Nodes.Add(Key, text, 0, 1)
        End If
        Dim ds As DataSet
        Dim AMPUR As String = ""
        Dim AMPHUR_NAME As String = ""
        Dim xcount As String = ""

        ' Counts homes per district inside the province given by Key.
        ds = Lc_Business.SELECT_TABLE("CHANGWAT,AMPUR, COUNT(*) AS m_COUNT", " m_home", "WHERE CHANGWAT = '" & SqlText(Key) & "' AND STATUS_AF <> '8'  GROUP BY CHANGWAT,AMPUR ORDER BY CHANGWAT,AMPUR")
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                AMPUR = ds.Tables(0).Rows(i)("AMPUR").ToString
                AMPHUR_NAME = Lc_Business.SELECT_NAME_AMPHUR(Key, AMPUR)
                xcount = " [" & CInt(ds.Tables(0).Rows(i)("M_COUNT")).ToString("#,##0") & "]"
                FillTree2(Key, AMPUR, "อ." & AMPHUR_NAME & xcount, n2)
            Next
        End If
        TreeView1.Refresh()
    End Sub
    Private Sub FillTree2(ByVal Key As String, ByVal Key2 As String, ByVal text As String, ByVal N As TreeNode)
        Dim n2 As TreeNode
        If N Is Nothing Then
            n2 = TreeView1.Nodes.Add(Key, text, 0, 1)
        Else
            ' The child name joins province and district codes, so names stay unique across
            ' provinces that reuse a district code.
            n2 = N.Nodes.Add(Key & Key2, text, 0, 1)
        End If
        Dim ds As DataSet
        Dim TAMBON As String = ""
        Dim TAMBOL_NAME As String = ""
        Dim xcount As String = ""
        ' Counts homes per subdistrict inside the given province and district.
        ds = Lc_Business.SELECT_TABLE("CHANGWAT,AMPUR,TAMBON,COUNT(*) AS m_COUNT", " m_home", " WHERE CHANGWAT = '" & SqlText(Key) & "' AND AMPUR  = '" & SqlText(Key2) & "' AND STATUS_AF <> '8' GROUP BY CHANGWAT,AMPUR,TAMBON ORDER BY CHANGWAT,AMPUR,TAMBON")
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                TAMBON = ds.Tables(0).Rows(i)("TAMBON").ToString
                TAMBOL_NAME = Lc_Business.SELECT_NAME_TAMBOL(Key, Key2, TAMBON)
                xcount = " [" & CInt(ds.Tables(0).Rows(i)("M_COUNT")).ToString("#,##0") & "]"
                FillTree3(Key, Key2, TAMBON, ("ต." & TAMBOL_NAME & xcount), n2)
            Next
        End If
        TreeView1.Refresh()
    End Sub
    Private Sub FillTree3(ByVal Key As String, ByVal Key2 As String, ByVal Key3 As String, ByVal text As String, ByVal N As TreeNode)
        Dim n2 As TreeNode
        If N Is Nothing Then
            n2 = TreeView1.Nodes.Add(Key, text, 0, 1)
        Else
            ' On the first call from FillTree2 this names the subdistrict node. On the nested call
            ' below, Key already holds province plus district, so the village node's name becomes
            ' CHANGWAT & AMPUR & TAMBON & VILLAGE. TreeView1_AfterSelect compares that string
            ' against CONCAT in SQL.
            n2 = N.Nodes.Add(Key & Key2 & Key3, text, 0, 1)
        End If
        Dim ds As DataSet
        Dim VILLAGE As String = ""
        Dim xcount As String = ""
        ' VILLAGE+1 makes the text codes sort as numbers, so "10" comes after "9" instead of after
        ' "1".
        ds = Lc_Business.SELECT_TABLE("CHANGWAT,AMPUR,TAMBON,VILLAGE,COUNT(*) AS m_COUNT", " m_home", " WHERE CHANGWAT = '" & SqlText(Key) & "' AND AMPUR  = '" & SqlText(Key2) & "' AND TAMBON  = '" & SqlText(Key3) & "' AND STATUS_AF <> '8' GROUP BY CHANGWAT,AMPUR,TAMBON,VILLAGE ORDER BY CHANGWAT,AMPUR,TAMBON,VILLAGE+1")
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                VILLAGE = ds.Tables(0).Rows(i)("VILLAGE").ToString
                xcount = " [" & CInt(ds.Tables(0).Rows(i)("M_COUNT")).ToString("#,##0") & "]"
                ' FillTree3 is reused to create the village node, with its arguments shifted one
                ' level. Its own query then filters on the shifted values, and when that query
                ' returns no rows nothing further is added. CInt drops leading zeros, so "05" is
                ' shown as 5.
                FillTree3(Key & Key2, Key3, VILLAGE, ("ม." & CInt(VILLAGE).ToString("#0") & xcount), n2)
            Next
        End If
        TreeView1.Refresh()
    End Sub
    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        ID = TreeView1.SelectedNode.Name
        ' Only nodes whose name is longer than six characters can load houses, and only a name
        ' equal to the four joined codes matches rows. When there are no rows, ListView1 and
        ' Label1 keep their old contents.
        If ID.ToString().Length > 6 Then
            If chkHomeShow.Checked = True Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Dim ds As DataSet
                ' The join with l_cat adds the place names. HOUSE+1 sorts house numbers
                ' numerically.
                ds = Lc_Business.SELECT_TABLE("HID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME", " m_home A JOIN l_cat B On(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID)", " WHERE CONCAT(CHANGWAT,AMPUR,TAMBON,VILLAGE) = '" & SqlText(ID) & "' AND STATUS_AF <> '8' ORDER BY HOUSE+1")
                If ds.Tables(0).Rows.Count > 0 Then
                    DisplayData(ds)
                    Label1.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " หลัง"
                End If
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            End If
        End If
        ' Focus moves to the search box after any selection, even when no houses were loaded.
        txtHouseSearch.Select()
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim row2 As String() = Nothing
        Dim addr As String = ""
        Dim PROVINCE_NAME As String = ""
        Dim AMPHUR_NAME As String = ""
        Dim TAMBOL_NAME As String = ""
        Dim drow As DataRow
        Try
            Me.ListView1.Items.Clear()
            Me.ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                drow = ds.Tables(0).Rows(i)
                PROVINCE_NAME = drow("PROVINCE_NAME")
                AMPHUR_NAME = drow("AMPHUR_NAME")
                TAMBOL_NAME = drow("TAMBOL_NAME")
                ' The address shows house, village without leading zeros, subdistrict and
                ' district. The province name is read but not shown.
                addr = drow("HOUSE").ToString() & " ม." & CInt(drow("VILLAGE")).ToString("#0") & " ต." & TAMBOL_NAME & " อ." & AMPHUR_NAME
                ' HID fills column 0, which is the hidden column that the click handlers read.
                Dim lsvi As ListViewItem = ListView1.Items.Add(drow.Item("HID"))
                lsvi.SubItems.Add(addr)
                ' Even rows get a stripe first. The status checks below overwrite it, so STATUS
                ' "0" (pink) wins over STATUS_AF "0" (orange), which wins over the stripe.
                If lsvi.Index Mod 2 = 0 Then
                    lsvi.BackColor = Color.MintCream
                End If
                If drow("STATUS_AF").ToString = "0" Then
                    lsvi.BackColor = Color.Orange
                End If
                If drow("STATUS").ToString = "0" Then
                    lsvi.BackColor = Color.LightPink
                End If
            Next
            Me.ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtHouseSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtHouseSearch.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Pressing Enter in the search box runs the same search as the button.
                Call cmdSearch1_Click(cmdSearch1, New System.EventArgs)
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub cmdSearch1_Click(sender As Object, e As EventArgs) Handles cmdSearch1.Click
        Call searchData()
    End Sub
    Private Sub searchData()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim ds As DataSet
        ' This uses the same length test as AfterSelect. A selected node name longer than six
        ' characters limits the search to that village code; otherwise every home is searched.
        If ID.ToString.Length > 6 Then
            ' LIKE with a trailing % matches prefixes, so "12" finds "12", "12/3" and "120".
            ds = Lc_Business.SELECT_TABLE("HID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME", " m_home A JOIN l_cat B ON(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID)", " WHERE HOUSE LIKE '" & SqlText(txtHouseSearch.Text) & "%' AND CONCAT(CHANGWAT,AMPUR,TAMBON,VILLAGE) = '" & SqlText(ID) & "'  ORDER BY HOUSE+1")
        Else
            ds = Lc_Business.SELECT_TABLE("HID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME", " m_home A JOIN l_cat B ON(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID)", " WHERE HOUSE LIKE '" & SqlText(txtHouseSearch.Text) & "%'  ORDER BY HOUSE+1")
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label1.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " หลัง"
        Else
            ' Unlike AfterSelect, an empty result clears the list, but Label1 keeps its previous
            ' count.
            ListView1.Items.Clear()
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        ' When several items are selected, the last one's HID wins. hHID is what ShowHome and
        ' cmdDiagAdd_Click both read.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            With ListView1.SelectedItems.Item(i)
                hHID = .SubItems(0).Text
            End With
        Next
        Call ShowHome()
    End Sub
    Private Sub ShowHome()
        ' Copies the chosen home's location codes into hHOUSE, hVILLAGE, hTAMBON, hAMPUR and
        ' hCHANGWAT.
        Dim ds As DataSet = Lc_Business.SELECT_DATA("m_home", "WHERE HID = '" & SqlText(hHID) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            If Not IsDBNull(ds.Tables(0).Rows(0)("HOUSE")) Then
                hHOUSE = ds.Tables(0).Rows(0)("HOUSE").ToString
            Else
                ' Only HOUSE is reset on null. A null VILLAGE, TAMBON, AMPUR or CHANGWAT leaves
                ' the value from the previously shown home.
                hHOUSE = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("VILLAGE")) Then
                hVILLAGE = ds.Tables(0).Rows(0)("VILLAGE").ToString
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("TAMBON")) Then
                hTAMBON = ds.Tables(0).Rows(0)("TAMBON").ToString
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("AMPUR")) Then
                hAMPUR = ds.Tables(0).Rows(0)("AMPUR").ToString
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("CHANGWAT")) Then
                hCHANGWAT = ds.Tables(0).Rows(0)("CHANGWAT").ToString
            End If
            ' Each place name comes from a separate lookup call using the stored codes.
            TextBox1.Text = "บ้านเลขที่ " & hHOUSE & " หมู่ที่ " & CInt(hVILLAGE).ToString("#0") & " ต." & Lc_Business.SELECT_NAME_TAMBOL(hCHANGWAT, hAMPUR, hTAMBON) & " อ." & Lc_Business.SELECT_NAME_AMPHUR(hCHANGWAT, hAMPUR) & " จ." & Lc_Business.SELECT_NAME_PROVINCE(hCHANGWAT)
        End If
    End Sub
    Private Sub cmdDiagAdd_Click(sender As Object, e As EventArgs) Handles cmdDiagAdd.Click
        ' Index 0 (the first entry) and -1 (nothing selected) are both rejected. The saved HTYPE
        ' is the selected index itself, so combo order must match codes 1 to 5 as decoded in
        ' DisplayData2.
        If cboHTYPE.SelectedIndex <= 0 Then
            MessageBox.Show("กรุณาเลือกประเภทที่อยู่่อาศัยก่อน!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Each HID may have only one row in n_house_type; a second insert is refused here instead
        ' of replacing the first.
        Dim ds As DataSet = Lc_Business.SELECT_DATA("n_house_type", "WHERE HID = '" & SqlText(hHID) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("มีการบันทึกแล้วไม่สามารถบันทึกซ้ำได้อีก!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' hHID comes from the last ListView1 click, so a house must be picked there before adding.
        Lc_BusinessEntity.Insertm_table("n_house_type (HID,HTYPE)", "'" & SqlText(hHID) & "','" & cboHTYPE.SelectedIndex & "'")
        ' Reloads ListView2 so the new entry shows.
        Call ShowData()
    End Sub
    Private Sub ShowData()
        Dim ds As DataSet
        ' The inner join with n_house_type keeps only homes that already have a type, and HTYPE
        ' '0' rows are excluded. Unlike the tree queries, no STATUS_AF filter is applied.
        ds = Lc_Business.SELECT_TABLE("A.HID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME,HTYPE", " m_home A JOIN l_cat B ON(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID) JOIN n_house_type C ON(A.HID = C.HID)", " WHERE HTYPE <> '0'  ORDER BY HOUSE+1")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
        Else
            ListView2.Items.Clear()
        End If
    End Sub
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim row2 As String() = Nothing
        Dim addr As String = ""
        Dim PROVINCE_NAME As String = ""
        Dim AMPHUR_NAME As String = ""
        Dim TAMBOL_NAME As String = ""
        Dim drow As DataRow
        Try
            Me.ListView2.Items.Clear()
            Me.ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                drow = ds.Tables(0).Rows(i)
                PROVINCE_NAME = drow("PROVINCE_NAME")
                AMPHUR_NAME = drow("AMPHUR_NAME")
                TAMBOL_NAME = drow("TAMBOL_NAME")
                addr = drow("HOUSE").ToString() & " ม." & CInt(drow("VILLAGE")).ToString("#0") & " ต." & TAMBOL_NAME & " อ." & AMPHUR_NAME
                Dim lsvi As ListViewItem = ListView2.Items.Add(drow.Item("HID"))
                ' Codes 1 to 5 become labels. Any other code adds no type sub-item, so the address
                ' moves into the type column.
                If drow("HTYPE") = "1" Then
                    lsvi.SubItems.Add("วัด")
                ElseIf drow("HTYPE") = "2" Then
                    lsvi.SubItems.Add("โรงเรียน")
                ElseIf drow("HTYPE") = "3" Then
                    lsvi.SubItems.Add("อบต./ท้องถิ่น")
                ElseIf drow("HTYPE") = "4" Then
                    lsvi.SubItems.Add("รพ.สต./รพ.")
                ElseIf drow("HTYPE") = "5" Then
                    lsvi.SubItems.Add("หน่วยงานอื่นๆ")
                End If
                lsvi.SubItems.Add(addr)
                ' Uses the same colour precedence as DisplayData: LightPink over Orange over the
                ' stripe.
                If lsvi.Index Mod 2 = 0 Then
                    lsvi.BackColor = Color.MintCream
                End If
                If drow("STATUS_AF").ToString = "0" Then
                    lsvi.BackColor = Color.Orange
                End If
                If drow("STATUS").ToString = "0" Then
                    lsvi.BackColor = Color.LightPink
                End If
            Next
            Me.ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub ListView2_DoubleClick(sender As Object, e As EventArgs) Handles ListView2.DoubleClick
        ' With no selection the loop does nothing, and tmpHID keeps the value from the previous
        ' double-click.
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            With ListView2.SelectedItems.Item(i)
                tmpHID = .SubItems(0).Text
            End With
        Next
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        ' Deletes every n_house_type row for that HID, then reloads ListView2.
        Lc_BusinessEntity.Delete_table("n_house_type", " WHERE HID = '" & SqlText(tmpHID) & "'")
        Call ShowData()
    End Sub
End Class
