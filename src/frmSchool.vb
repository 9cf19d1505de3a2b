''' <summary>
''' Maintains school records tied to houses: a tree of house counts grouped by CHANGWAT, AMPUR,
''' TAMBON and village lets the user pick a village, whose houses fill ListView1, and clicking a
''' house there sets the shared hHID and shows its address. cmdDiagAdd creates an n_school row for
''' hHID. ListView2 lists every n_school row, and picking one stores its HID in tmpHID and loads its
''' type's classes into ListView3, with the saved ones checked. cmdCardSave renames the school,
''' moves it to hHID when that differs from tmpHID, and rewrites its checked classes; cmdDel removes
''' it unless n_school_class rows still exist. The school type lives in two controls, txtSCHOOLTYPE
''' and cboSCHOOLTYPE, which the key, leave and combo handlers copy into each other.
''' </summary>
Public Class frmSchool
    ''' <summary>
    ''' Name of the last selected tree node, which is the joined location codes of that node.
    ''' AfterSelect sets it and searchData reads it; while it is still empty, searchData searches
    ''' houses in every location.
    ''' </summary>
    Private ID As String = ""
    ''' <summary>
    ''' HID of the school row last picked in ListView2. The save and delete handlers use it to find
    ''' that row, and the buttons are only enabled once it is non-empty.
    ''' </summary>
    Private tmpHID As String = ""

    Private Sub frmSchool_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The tree is filled before the list views get their columns, and each tree level runs its
        ' own query per node, so load time grows with the number of locations.
        FillTreeFirst()
        Label1.Text = ""
        cmdCardSave.Enabled = False
        cmdDel.Enabled = False
        With ListView1
            ' The zero-width first column holds HID, which ListView1_Click reads back as
            ' SubItems(0).
            .Columns.Add("HID", 0, HorizontalAlignment.Center)
            .Columns.Add("บ้านเลขที่", 190, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' Columns 0 and 3 are zero-width: column 0 holds HID and column 3 the raw SCHOOL_TYPE
            ' code, which ListView2_Click reads back by index. Column 2 shows the type's looked-up
            ' name.
            .Columns.Add("HID", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อสถานศึกษา", 250, HorizontalAlignment.Left)
            .Columns.Add("ประเภท", 150, HorizontalAlignment.Left)
            .Columns.Add("ประเภท", 0, HorizontalAlignment.Left)
            .Columns.Add("ที่ตั้ง", 300, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        With ListView3
            .Columns.Add("ชั้นเรียน", 200, HorizontalAlignment.Left)
            ' Hidden column holding CLASS_CODE, which cmdCardSave reads as SubItems(1) when it
            ' saves checked classes.
            .Columns.Add("class", 0, HorizontalAlignment.Right)
        End With
        ListView3.View = View.Details
        ListView3.GridLines = True

        ' Only types with STATUS '1' are offered. The display text joins code and description,
        ' while ValueMember stays the bare code, so SelectedValue can be set from and compared
        ' with txtSCHOOLTYPE.Text.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SCHOOLTYPE_CODE,CONCAT(SCHOOLTYPE_CODE,' : ',SCHOOLTYPE_DESC) AS SCHOOLTYPE_DESC", "l_schooltype ", " WHERE STATUS = '1' ORDER BY SCHOOLTYPE_CODE")
        ' With no active types the combo is left unbound and nothing is selected.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboSCHOOLTYPE
                .DataSource = ds.Tables(0)
                .DisplayMember = "SCHOOLTYPE_DESC"
                .ValueMember = "SCHOOLTYPE_CODE"
                .SelectedIndex = 0
            End With
        End If
        ' ShowData lists existing schools regardless of any tree selection.
        ShowData()
    End Sub

    Private Sub FillTreeFirst()
        Dim ds As DataSet
        Dim N1, N2, N3 As String
        N1 = ""
        N2 = ""
        N3 = ""
        ' Root level: one row per CHANGWAT with its count of houses whose STATUS_AF is not '8'.
        ' The same exclusion is repeated in each deeper query and in AfterSelect.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CHANGWAT, COUNT(*) AS m_COUNT", " m_home", " WHERE STATUS_AF <> '8' GROUP BY CHANGWAT")
        If ds.Tables(0).Rows.Count > 0 Then
            For intI As Integer = 0 To ds.Tables(0).Rows.Count - 1
                N1 = ds.Tables(0).Rows(intI)("CHANGWAT").ToString
                N2 = ClsBusiness.Lc_Business.SELECT_NAME_PROVINCE(N1)
                ' The count gets thousands separators, so 1234 becomes " [1,234]" after the name.
                N3 = " [" & CInt(ds.Tables(0).Rows(intI)("M_COUNT")).ToString("#,##0") & "]"
                ' The CHANGWAT code itself becomes the node key, and FillTree builds this
                ' province's whole subtree before the next province is added.
                FillTree(N1, N2 + N3, Nothing)
            Next intI

        End If
        TreeView1.Refresh()
    End Sub

    ''' <summary>
    ''' Adds one province node (at the root when N is Nothing) keyed by Key. It then queries the
    ''' AMPUR groups of that CHANGWAT and hands each to FillTree2 with the new node as parent.
    ''' </summary>
    Private Sub FillTree(ByVal Key As String, ByVal text As String, ByVal N As TreeNode)
        Dim TNode As TreeNode
        If N Is Nothing Then
            TNode = TreeView1.Nodes.Add(Key, text, 0, 1)
        Else
            TNode = N.Nodes.Add(Key, text, 0, 1)
        End If

        Dim N1, N2, N3 As String
        N1 = ""
        N2 = ""
        N3 = ""
        Dim ds As DataSet
        ' Key is passed through SqlText because it is spliced into the quoted WHERE text.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CHANGWAT,AMPUR, COUNT(*) AS m_COUNT", " m_home", "WHERE CHANGWAT = '" & SqlText(Key) & "' AND STATUS_AF <> '8'  GROUP BY CHANGWAT,AMPUR ORDER BY CHANGWAT,AMPUR")
        If ds.Tables(0).Rows.Count > 0 Then
            For intI As Integer = 0 To ds.Tables(0).Rows.Count - 1
                N1 = ds.Tables(0).Rows(intI)("AMPUR").ToString
                N2 = ClsBusiness.Lc_Business.SELECT_NAME_AMPHUR(Key, N1)
                N3 = " [" & CInt(ds.Tables(0).Rows(intI)("M_COUNT")).ToString("#,##0") & "]"
                ' The child's label gets a prefix and a count, but it is identified by the
                ' CHANGWAT and AMPUR codes, which FillTree2 joins for its node name.
                FillTree2(Key, N1, "อ." & N2 + N3, TNode)
            Next
        End If
        TreeView1.Refresh()
    End Sub

    ''' <summary>
    ''' Same pattern one level down. The node name is Key &amp; Key2, the province code followed by
    ''' the district code, and each TAMBON group is passed to FillTree3.
    ''' </summary>
    Private Sub FillTree2(ByVal Key As String, ByVal Key2 As String, ByVal text As String, ByVal N As TreeNode)
        Dim TNode As TreeNode
        If N Is Nothing Then
            TNode = TreeView1.Nodes.Add(Key, text, 0, 1)
        Else
            ' The N Is Nothing branch keys by Key alone; every caller here passes a parent, so the
            ' joined key is used.
            TNode = N.Nodes.Add(Key & Key2, text, 0, 1)
        End If

        Dim N1, N2, N3 As String
        N1 = ""
        N2 = ""
        N3 = ""
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CHANGWAT,AMPUR,TAMBON,COUNT(*) AS m_COUNT", " m_home",
                                      " WHERE CHANGWAT = '" & SqlText(Key) & "' AND AMPUR  = '" & SqlText(Key2) & "' AND STATUS_AF <> '8' GROUP BY CHANGWAT,AMPUR,TAMBON ORDER BY CHANGWAT,AMPUR,TAMBON")

        If ds.Tables(0).Rows.Count > 0 Then
            For intI As Integer = 0 To ds.Tables(0).Rows.Count - 1
                N1 = ds.Tables(0).Rows(intI)("TAMBON").ToString
                N2 = ClsBusiness.Lc_Business.SELECT_NAME_TAMBOL(Key, Key2, N1)
                N3 = " [" & CInt(ds.Tables(0).Rows(intI)("M_COUNT")).ToString("#,##0") & "]"
                FillTree3(Key, Key2, N1, "ต." & N2 + N3, TNode)
            Next
        End If
        TreeView1.Refresh()
    End Sub

    ''' <summary>
    ''' Builds a TAMBON node named Key &amp; Key2 &amp; Key3, then its villages. Villages with a
    ''' real code (not '00') are listed by VILLAGE. Only when a tambon has none of those are its
    ''' '00' houses grouped by VILLANAME instead, so a tambon shows either numbered or named
    ''' villages.
    ''' </summary>
    Private Sub FillTree3(ByVal Key As String, ByVal Key2 As String, ByVal Key3 As String, ByVal text As String, ByVal N As TreeNode)
        Dim TNode As TreeNode
        If N Is Nothing Then
            TNode = TreeView1.Nodes.Add(Key, text, 0, 1)
        Else
            TNode = N.Nodes.Add(Key & Key2 & Key3, text, 0, 1)
        End If

        Dim N2, N3 As String
        N2 = ""
        N3 = ""
        Dim ds, ds1 As DataSet
        ' VILLAGE+1 makes the database order villages by numeric value rather than text, so '10'
        ' follows '9' instead of '1'.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CHANGWAT,AMPUR,TAMBON,VILLAGE,COUNT(*) AS m_COUNT", " m_home",
                                      " WHERE CHANGWAT = '" & SqlText(Key) & "' AND AMPUR  = '" & SqlText(Key2) & "' AND TAMBON  = '" & SqlText(Key3) & "' AND  VILLAGE <> '00' AND STATUS_AF <> '8' GROUP BY CHANGWAT,AMPUR,TAMBON,VILLAGE ORDER BY CHANGWAT,AMPUR,TAMBON,VILLAGE+1")
        If ds.Tables(0).Rows.Count > 0 Then
            For intI As Integer = 0 To ds.Tables(0).Rows.Count - 1
                N2 = ds.Tables(0).Rows(intI)("VILLAGE").ToString
                N3 = " [" & CInt(ds.Tables(0).Rows(intI)("M_COUNT")).ToString("#,##0") & "]"
                ' The recursive call creates the village node. Passing Key & Key2 as its Key and
                ' the tambon code as Key2 makes the child's name the four codes joined: with codes
                ' '10', '01', '02', '03' it is '10010203'. The label shows the code as a number,
                ' '03' as 3. That call then runs its own village queries with the joined value as
                ' the CHANGWAT filter.
                FillTree3(Key & Key2, Key3, N2, "ม." & CInt(N2).ToString("#0") + N3, TNode)
            Next
        Else
            ' Fallback for a tambon with no numbered villages: houses whose VILLAGE is '00',
            ' grouped by VILLANAME.
            ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("CHANGWAT,AMPUR,TAMBON,VILLANAME,COUNT(*) AS m_COUNT", " m_home",
                                           " WHERE CHANGWAT = '" & SqlText(Key) & "' AND AMPUR  = '" & SqlText(Key2) & "' AND TAMBON  = '" & SqlText(Key3) & "' AND STATUS_AF <> '8' AND  VILLAGE = '00' GROUP BY CHANGWAT,AMPUR,TAMBON,VILLANAME ORDER BY CHANGWAT,AMPUR,TAMBON,VILLANAME+1")
            If ds1.Tables(0).Rows.Count > 0 Then
                For intI As Integer = 0 To ds1.Tables(0).Rows.Count - 1
                    N2 = ds1.Tables(0).Rows(intI)("VILLANAME").ToString
                    N3 = " [" & CInt(ds1.Tables(0).Rows(intI)("M_COUNT")).ToString("#,##0") & "]"
                    ' A named village uses its name both as label and as the last key part, so its
                    ' node name is usually longer than a numbered village's; AfterSelect tells the
                    ' two apart by length.
                    FillTree3(Key & Key2, Key3, N2, N2 + N3, TNode)
                Next
            End If
        End If

        TreeView1.Refresh()
    End Sub

    ''' <summary>
    ''' Loads the houses of the selected village node into ListView1, but only while chkHomeShow is
    ''' checked; otherwise the selection just updates ID.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        ID = TreeView1.SelectedNode.Name
        ' Only names longer than 6 characters trigger a load, which with two-character codes means
        ' village nodes. Province, district and tambon nodes leave ListView1 as it was.
        If ID.ToString.Length > 6 Then
            If chkHomeShow.Checked = True Then
                Dim ds As DataSet
                Dim intI As Integer
                Cursor.Current = Cursors.WaitCursor
                ' Names longer than 8 characters come from named villages, so the match joins
                ' VILLANAME instead of VILLAGE. With two-character codes, a numbered village such
                ' as '10010203' has exactly 8 and takes the VILLAGE branch.
                If ID.ToString.Length > 8 Then ''''''''''' 3ระดับ
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("HID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,VILLANAME,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,LATITUDE,LONGITUDE,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME",
                                                  " m_home A JOIN l_cat B On(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID)",
                                                  " WHERE CONCAT(CHANGWAT,AMPUR,TAMBON,VILLANAME) = '" & SqlText(ID) & "' AND STATUS_AF <> '8' ORDER BY HOUSE+0")
                Else
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("HID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,VILLANAME,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,LATITUDE,LONGITUDE,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME",
                                                  " m_home A JOIN l_cat B On(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID)",
                                                  " WHERE CONCAT(CHANGWAT,AMPUR,TAMBON,VILLAGE) = '" & SqlText(ID) & "' AND STATUS_AF <> '8' ORDER BY HOUSE+0")
                End If

                ' When no house matches, ListView1 and Label1 keep what they showed before.
                If ds.Tables(0).Rows.Count > 0 Then
                    DisplayData(ds)
                    Label1.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " หลัง"
                End If
                Cursor.Current = Cursors.Default
            End If
        End If
        ' Focus moves to the house search box after every selection, even when nothing was loaded.
        txtHouseSearch.Select()
    End Sub

    ''' <summary>
    ''' Fills ListView1 from a house result set, one item per row, with HID as the item text and a
    ''' short address as its sub-item. The set must carry the columns read below.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim ROW As DataRow
        Dim Litem As ListViewItem
        Dim Pname, Aname, Tname, Add As String
        Pname = ""
        Aname = ""
        Tname = ""
        Add = ""
        Dim strData As String() = Nothing
        Try
            Dim intI As Integer
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For intI = 0 To ds.Tables(0).Rows.Count - 1
                ROW = ds.Tables(0).Rows(intI)
                Pname = ROW("PROVINCE_NAME")
                Aname = ROW("AMPHUR_NAME")
                Tname = ROW("TAMBOL_NAME")
                ' VILLAGE '00' marks a house without a numbered village, so the address uses
                ' VILLANAME. Otherwise the code is shown as a number, e.g. '07' becomes 7.
                If ROW("VILLAGE") = "00" Then
                    Add = ROW("HOUSE").ToString & " " & ROW("VILLANAME") & " ต." & Tname & " อ." & Aname
                Else
                    strData = New String() {ROW("HOUSE").ToString, " ม.", CInt(ROW("VILLAGE")).ToString("#0"), " ต.", Tname, " อ.", Aname}
                    Add = String.Concat(strData)
                End If

                With Litem
                    Litem = ListView1.Items.Add(ROW("HID"))
                    Litem.SubItems.Add(Add)
                    ' Colour precedence follows statement order: even rows get MintCream,
                    ' STATUS_AF '0' overrides that with orange, and STATUS '0' overrides both with
                    ' pink.
                    If Litem.Index Mod 2 = 0 Then Litem.BackColor = Color.MintCream
                    If ROW("STATUS_AF").ToString = "0" Then Litem.BackColor = Color.Orange ' สีส้ม
                    If ROW("STATUS").ToString = "0" Then Litem.BackColor = Color.LightPink
                End With
            Next intI
            ListView1.EndUpdate()
        Catch ex As Exception
            ' A failure on any row stops the fill and shows the message; rows added before it stay
            ' in the list.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Enter in the search box runs the same search as the button; other keys do nothing.
    ''' </summary>
    Private Sub txtHouseSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtHouseSearch.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                cmdSearch1_Click(cmdSearch1, New System.EventArgs())
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdSearch1_Click(sender As Object, e As EventArgs) Handles cmdSearch1.Click
        searchData()
    End Sub

    ''' <summary>
    ''' Searches houses whose HOUSE starts with the typed text. Once a village node has been chosen
    ''' (ID longer than 6), the search is limited to that village by joining CHANGWAT, AMPUR, TAMBON
    ''' and VILLAGE; otherwise it covers all houses. Unlike the tree queries, no STATUS_AF condition
    ''' is applied.
    ''' </summary>
    Private Sub searchData()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet

        If ID.ToString.Length > 6 Then
            ' LIKE with a trailing % matches by prefix, so '12' finds '12', '12/3' and '120', and
            ' empty text matches every house. HOUSE+1 orders by the numeric value of HOUSE.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("HID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME",
                                          " m_home A JOIN l_cat B ON(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID)",
                                          " WHERE HOUSE LIKE '" & SqlText(txtHouseSearch.Text) & "%' AND CONCAT(CHANGWAT,AMPUR,TAMBON,VILLAGE) = '" & SqlText(ID) & "'  ORDER BY HOUSE+1")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("HID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME",
                                          " m_home A JOIN l_cat B ON(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID)",
                                          " WHERE HOUSE LIKE '" & SqlText(txtHouseSearch.Text) & "%'  ORDER BY HOUSE+1")
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label1.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " หลัง"
        Else
            ' On no match the list is cleared, but Label1 keeps the previous count.
            ListView1.Items.Clear()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reloads every n_school row into ListView2. It runs on load and after each add, save or
    ''' delete, so the list follows the table.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " n_school", " ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
        Else
            ListView2.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' For each school row it makes two further lookups, the type name from SCHOOL_TYPE and the
    ''' address from HID. The sub-item order must match the headers set in the load handler, because
    ''' ListView2_Click reads sub-items 1 and 3 by position.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim ROW As DataRow
        Dim Litem As ListViewItem
        Dim Pname, Aname, Tname, Add As String
        Pname = ""
        Aname = ""
        Tname = ""
        Add = ""
        Dim strData As String() = Nothing
        Try
            Dim intI As Integer
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For intI = 0 To ds.Tables(0).Rows.Count - 1
                ROW = ds.Tables(0).Rows(intI)

                With Litem
                    Litem = ListView2.Items.Add(ROW("HID"))
                    Litem.SubItems.Add(ROW("SCHOOL_NAME"))
                    Litem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_SCHOOL_TYPE(CStr(ROW("SCHOOL_TYPE"))))
                    Litem.SubItems.Add(ROW("SCHOOL_TYPE"))
                    Litem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_HID(CStr(ROW("HID"))))

                    If Litem.Index Mod 2 = 0 Then Litem.BackColor = Color.MintCream

                End With
            Next intI
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Copies HID from the hidden first column of the selection into the shared hHID. If several
    ''' items are selected the last one wins; with none selected hHID keeps its old value. ShowHome
    ''' runs either way.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        Dim Litem As ListViewItem

        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Litem = ListView1.SelectedItems.Item(i)
            hHID = Litem.SubItems(0).Text

        Next
        ShowHome()
    End Sub

    ''' <summary>
    ''' Reads the m_home row for hHID into the shared h-prefixed location values and writes a full
    ''' address into TextBox1. HOUSE falls back to "" when null, but a null VILLAGE, TAMBON, AMPUR
    ''' or CHANGWAT leaves the value from the previous house in place. The names come from three
    ''' separate lookups on those codes.
    ''' </summary>
    Private Sub ShowHome()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_home", "WHERE HID = '" & SqlText(hHID) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            If Not (IsDBNull(ds.Tables(0).Rows(0).Item("HOUSE"))) Then
                hHOUSE = ds.Tables(0).Rows(0).Item("HOUSE").ToString
            Else
                hHOUSE = ""
            End If
            If Not (IsDBNull(ds.Tables(0).Rows(0).Item("VILLAGE"))) Then
                hVILLAGE = ds.Tables(0).Rows(0).Item("VILLAGE").ToString
            End If
            If Not (IsDBNull(ds.Tables(0).Rows(0).Item("TAMBON"))) Then
                hTAMBON = ds.Tables(0).Rows(0).Item("TAMBON").ToString
            End If
            If Not (IsDBNull(ds.Tables(0).Rows(0).Item("AMPUR"))) Then
                hAMPUR = ds.Tables(0).Rows(0).Item("AMPUR").ToString
            End If
            If Not (IsDBNull(ds.Tables(0).Rows(0).Item("CHANGWAT"))) Then
                hCHANGWAT = ds.Tables(0).Rows(0).Item("CHANGWAT").ToString
            End If

            ' '00' selects the VILLANAME form; otherwise VILLAGE is shown as a number, '05' as 5.
            If hVILLAGE = "00" Then
                TextBox1.Text = "บ้านเลขที่ " & hHOUSE & " " & ds.Tables(0).Rows(0).Item("VILLANAME") & " ต." & ClsBusiness.Lc_Business.SELECT_NAME_TAMBOL(hCHANGWAT, hAMPUR, hTAMBON) & " อ." & ClsBusiness.Lc_Business.SELECT_NAME_AMPHUR(hCHANGWAT, hAMPUR) & " จ." &
               ClsBusiness.Lc_Business.SELECT_NAME_PROVINCE(hCHANGWAT)
            Else
                TextBox1.Text = "บ้านเลขที่ " + hHOUSE & " หมู่ที่ " & CInt(hVILLAGE).ToString("#0") & " ต." & ClsBusiness.Lc_Business.SELECT_NAME_TAMBOL(hCHANGWAT, hAMPUR, hTAMBON) & " อ." & ClsBusiness.Lc_Business.SELECT_NAME_AMPHUR(hCHANGWAT, hAMPUR) & " จ." &
               ClsBusiness.Lc_Business.SELECT_NAME_PROVINCE(hCHANGWAT)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds a school at the house in hHID. Both input checks run before any query. The '_'
    ''' characters are stripped first, so an input made only of them counts as empty.
    ''' </summary>
    Private Sub cmdDiagAdd_Click(sender As Object, e As EventArgs) Handles cmdDiagAdd.Click

        If txtSCHOOLTYPE.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณาเลือกประเภทสถานศึกษาก่อน!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If txtScoolName.Text = "" Then
            MessageBox.Show("กรุณาใส่ชื่อสถานศึกษาก่อน!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim ds, ds1 As DataSet
        ' The duplicate check keys on HID plus the combo's SelectedValue, while the insert stores
        ' txtSCHOOLTYPE.Text; the handlers below keep the two in step. As checked here, a house
        ' holds at most one n_school row per type.
        ds = ClsBusiness.Lc_Business.SELECT_DATA("n_school", "WHERE HID = '" & SqlText(hHID) & "' AND SCHOOL_TYPE = '" &
                                        SqlText(Convert.ToString(cboSCHOOLTYPE.SelectedValue)) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("มีการบันทึกแล้วไม่สามารถบันทึกซ้ำได้อีก!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_school (HID,SCHOOL_NAME,SCHOOL_TYPE)", "'" & SqlText(hHID) & "','" & SqlText(txtScoolName.Text) & "','" &
                                                SqlText(txtSCHOOLTYPE.Text) & "'")
            ' A house without an n_house_type row also gets one with HTYPE '2'; an existing row
            ' for the HID is left as is.
            ds1 = ClsBusiness.Lc_Business.SELECT_DATA("n_house_type", "WHERE HID = '" & SqlText(hHID) & "'")
            If ds1.Tables(0).Rows.Count = 0 Then
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_house_type (HID,HTYPE)", "'" & SqlText(hHID) & "','2'")
            End If

            ' hHID is not cleared, so a further add targets the same house.
            txtSCHOOLTYPE.Text = ""
            TextBox1.Text = ""
            txtScoolName.Text = ""
            ShowData()
        End If
    End Sub

    ''' <summary>
    ''' On Enter, a non-empty type code is checked with CheckSCHOOLTYPE and, if it passes, selects
    ''' the matching combo entry. An invalid code shows an error and returns focus to the box.
    ''' Exceptions from the check are swallowed.
    ''' </summary>
    Private Sub txtSCHOOLTYPE_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSCHOOLTYPE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtSCHOOLTYPE.Text.Replace("_", "") <> "" Then
                    Try
                        If CheckSCHOOLTYPE(txtSCHOOLTYPE.Text) = True Then
                            cboSCHOOLTYPE.SelectedValue = txtSCHOOLTYPE.Text
                        Else

                            MessageBox.Show("บันทึกสถานศึกษาไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtSCHOOLTYPE.Select()
                            Exit Sub
                        End If
                    Catch ex As Exception

                    End Try
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same check when focus leaves the box, except that an invalid code is selected in full for
    ''' retyping.
    ''' </summary>
    Private Sub txtSCHOOLTYPE_Leave(sender As Object, e As EventArgs) Handles txtSCHOOLTYPE.Leave
        If txtSCHOOLTYPE.Text.Replace("_", "") <> "" Then
            If txtSCHOOLTYPE.Text <> "" Then
                If CheckSCHOOLTYPE(txtSCHOOLTYPE.Text) = True Then
                    cboSCHOOLTYPE.SelectedValue = txtSCHOOLTYPE.Text
                Else
                    MessageBox.Show("บันทึกสถานศึกษาไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSCHOOLTYPE.SelectAll()
                End If
            Else
            End If
        Else
        End If
    End Sub

    ''' <summary>
    ''' Picking in the combo writes the bare code into the text box, since ValueMember is
    ''' SCHOOLTYPE_CODE.
    ''' </summary>
    Private Sub cboSCHOOLTYPE_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboSCHOOLTYPE.SelectionChangeCommitted
        txtSCHOOLTYPE.Text = cboSCHOOLTYPE.SelectedValue
    End Sub

    ''' <summary>
    ''' Loads the picked school for editing: its HID into tmpHID and hHID, and its name and raw type
    ''' code into the inputs. Making hHID equal tmpHID lets cmdCardSave detect a move, which happens
    ''' only if a house is clicked in ListView1 afterwards.
    ''' </summary>
    Private Sub ListView2_Click(sender As Object, e As EventArgs) Handles ListView2.Click
        Dim Litem As ListViewItem


        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            Litem = ListView2.SelectedItems.Item(i)
            tmpHID = Litem.SubItems(0).Text
            txtScoolName.Text = Litem.SubItems(1).Text
            txtSCHOOLTYPE.Text = Litem.SubItems(3).Text
            cboSCHOOLTYPE.SelectedValue = txtSCHOOLTYPE.Text
        Next

        ' The buttons stay disabled until a school has been picked at least once, because tmpHID
        ' starts empty and only this handler sets it.
        If Not tmpHID = "" Then
            cmdCardSave.Enabled = True
            cmdDel.Enabled = True
            hHID = tmpHID
            TextBox1.Text = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_HID(tmpHID)
            ' The LEFT JOIN keeps every class defined for the school's type in l_schooltype_class.
            ' CLASS is null for classes with no n_school_type row, and DisplayData3 shows those
            ' unchecked.
            Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CLASS_DESC,CLASS,CLASS_CODE",
                                                          " n_school A JOIN l_schooltype_class B ON(A.SCHOOL_TYPE = B.SCHOOLTYPE_CODE) LEFT JOIN n_school_type C ON(A.HID = C.HID AND A.SCHOOL_TYPE = C.SCHOOL_TYPE AND B.CLASS_CODE = C.CLASS) ",
                                                          " WHERE A.HID = '" & SqlText(tmpHID) & "' AND A.SCHOOL_TYPE = '" & SqlText(txtSCHOOLTYPE.Text) & "'")
            If ds1.Tables(0).Rows.Count > 0 Then
                DisplayData3(ds1)
            Else
                ListView3.Items.Clear()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refuses deletion while any n_school_class row exists for the school's HID and type, then
    ''' asks for confirmation before deleting the n_school row for tmpHID and the type.
    ''' </summary>
    Private Sub cmdDel_Click(sender As Object, e As EventArgs) Handles cmdDel.Click
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "n_school_class", " WHERE HID = '" & SqlText(tmpHID) & "' AND SCHOOL_TYPE = '" & SqlText(txtSCHOOLTYPE.Text) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถลบได้ เนื่องจากยังมีข้อมูลนักเรียนอยู่!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim dialog As DialogResult
        dialog = MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        ' Only an explicit No cancels; with a YesNo box the other result is Yes.
        If dialog = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("n_school", " WHERE HID = '" & SqlText(tmpHID) & "' AND SCHOOL_TYPE = '" & SqlText(txtSCHOOLTYPE.Text) & "'")
        ' Disabling both buttons forces a fresh pick in ListView2 before the next save or delete,
        ' because tmpHID itself is not cleared.
        cmdDel.Enabled = False
        cmdCardSave.Enabled = False
        txtSCHOOLTYPE.Text = ""
        TextBox1.Text = ""
        txtScoolName.Text = ""
        ListView3.Items.Clear()
        ShowData()
    End Sub

    ''' <summary>
    ''' Saves edits to the school picked in ListView2, identified by tmpHID and its type.
    ''' </summary>
    Private Sub cmdCardSave_Click(sender As Object, e As EventArgs) Handles cmdCardSave.Click
        If txtSCHOOLTYPE.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณาเลือกประเภทสถานศึกษาก่อน!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If txtScoolName.Text = "" Then
            MessageBox.Show("กรุณาใส่ชื่อสถานศึกษาก่อน!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If


        ' hHID differs from tmpHID only when a house was clicked in ListView1 after the school was
        ' picked. The school then moves to that house, which is refused if the house already has a
        ' school of this type. The n_school_class rows of tmpHID are re-pointed to the new HID and
        ' the current type.
        If Not hHID = tmpHID Then
            Dim ds1 As DataSet
            ds1 = ClsBusiness.Lc_Business.SELECT_DATA("n_school", "WHERE HID = '" & SqlText(hHID) & "' AND SCHOOL_TYPE = '" &
                                        SqlText(Convert.ToString(cboSCHOOLTYPE.SelectedValue)) & "'")
            If ds1.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("มีการบันทึกแล้วไม่สามารถบันทึกซ้ำได้อีก!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_school", "HID = '" & SqlText(hHID) & "',SCHOOL_NAME = '" & SqlText(txtScoolName.Text) & "'", "HID = '" & SqlText(tmpHID) & "' AND SCHOOL_TYPE = '" &
                                                SqlText(Convert.ToString(cboSCHOOLTYPE.SelectedValue)) & "'")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_school_class", "HID = '" & SqlText(hHID) & "',SCHOOL_TYPE = '" &
                                                SqlText(Convert.ToString(cboSCHOOLTYPE.SelectedValue)) & "'", "HID = '" & SqlText(tmpHID) & "'")

            End If

        Else
            ' Same house: only the name changes.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_school", "SCHOOL_NAME = '" & SqlText(txtScoolName.Text) & "'", "HID = '" & SqlText(tmpHID) & "' AND SCHOOL_TYPE = '" &
                                            SqlText(Convert.ToString(cboSCHOOLTYPE.SelectedValue)) & "'")
        End If
        ' Replaces the class list wholesale. Every n_school_type row for tmpHID and the type is
        ' deleted, then one row is inserted per checked ListView3 item, using the class code from
        ' its hidden second column. With nothing checked, the school ends with no classes.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("n_school_type", " WHERE HID = '" & SqlText(tmpHID) & "' AND SCHOOL_TYPE = '" & SqlText(txtSCHOOLTYPE.Text) & "'")
        For intI As Integer = 0 To ListView3.Items.Count - 1
            If ListView3.Items(intI).Checked = True Then
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_school_type (HID,SCHOOL_TYPE,CLASS)", "'" & SqlText(tmpHID) & "','" & SqlText(txtSCHOOLTYPE.Text) & "','" &
                                                    SqlText(ListView3.Items(intI).SubItems(1).Text) & "'")
            End If
        Next intI

        ' The reset matches cmdDel, so the next edit starts from a new pick.
        txtSCHOOLTYPE.Text = ""
        TextBox1.Text = ""
        txtScoolName.Text = ""
        cmdDel.Enabled = False
        cmdCardSave.Enabled = False
        ListView3.Items.Clear()
        ShowData()

    End Sub

    ''' <summary>
    ''' Fills ListView3 with one item per class, checked when the LEFT JOIN found a saved
    ''' n_school_type row (CLASS not null). Items(intI) is the item just added, because the list is
    ''' cleared first.
    ''' </summary>
    Private Sub DisplayData3(ByVal ds As DataSet)
        Dim ROW As DataRow
        Dim Litem As ListViewItem
        Dim strData As String() = Nothing
        Try
            Dim intI As Integer
            ListView3.Items.Clear()
            ListView3.BeginUpdate()
            For intI = 0 To ds.Tables(0).Rows.Count - 1
                ROW = ds.Tables(0).Rows(intI)

                With Litem
                    Litem = ListView3.Items.Add(ROW("CLASS_DESC"))
                    Litem.SubItems.Add(ROW("CLASS_CODE"))
                    If Not (IsDBNull(ROW("CLASS"))) Then
                        ListView3.Items(intI).Checked = True
                    End If
                    If Litem.Index Mod 2 = 0 Then Litem.BackColor = Color.MintCream
                End With
            Next intI
            ListView3.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Escapes a value for the quoted SQL literals used throughout. Nothing becomes "", backslashes
    ''' are doubled, then each single quote is doubled, so a'b\c becomes a''b\\c.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

End Class
