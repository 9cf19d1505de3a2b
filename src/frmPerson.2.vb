' Sets up the person form. On load it resets labels and buttons, defines the columns of the house
' list and the person grid, fills the lookup combo boxes from code tables, and then builds the
' location tree. The tree is built top-down by a chain of calls. FillTreeFirst adds one root per
' province, FillTree adds districts under it, FillTree2 adds subdistricts, and FillTree3 adds
' villages, each level running its own grouped query through ClsBusiness.Lc_Business. Each code
' placed into a WHERE clause passes through SqlValue first, and each node key joins the codes of
' all levels above it.
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Text.RegularExpressions

Partial Public Class frmPerson
  Inherits System.Windows.Forms.Form

  Private Sub frmPerson_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Label1.Text = ""
    Label5.Text = ""
    lblUpdate.Text = ""

    ' The add and save buttons and GroupBox1 start disabled, so nothing can be edited until
    ' something later enables them.
    cmdAddPerson2.Enabled = False
    cmdSave.Enabled = False
    lblCIDError.Visible = False

    GroupBox1.Enabled = False
    cmdAddPerson.Enabled = False

    Panel5.Visible = False

    lblErrorCode.Text = ""

    Dim ds As DataSet
    With ListView1
      ' HID and VHID have width 0, so they stay hidden and only carry the house identifiers
      ' alongside the visible house number.
      .Columns.Add("HID", 0, HorizontalAlignment.Center)
      .Columns.Add("บ้านเลขที่", 190, HorizontalAlignment.Left)
      .Columns.Add("VHID", 0, HorizontalAlignment.Left)
    End With
    ListView1.View = View.Details
    ListView1.GridLines = True

    With ListView2
      ' This column order decides which subitem index holds each field in the person grid,
      ' starting with an unnamed 30-pixel column.
      .Columns.Add("", 30, HorizontalAlignment.Center)
      .Columns.Add("PID", 100, HorizontalAlignment.Center)
      .Columns.Add("HN", 100, HorizontalAlignment.Center)
      .Columns.Add("CID", 120, HorizontalAlignment.Center)
      .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
      .Columns.Add("เพศ", 60, HorizontalAlignment.Center)
      .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
      .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
      .Columns.Add("หมู่เลือด", 90, HorizontalAlignment.Center)
      .Columns.Add("สถานะสมรส", 90, HorizontalAlignment.Center)
      .Columns.Add("เชื้อชาติ", 90, HorizontalAlignment.Center)
      .Columns.Add("สัญชาติ", 90, HorizontalAlignment.Center)
      .Columns.Add("ศาสนา", 90, HorizontalAlignment.Center)
      .Columns.Add("การศึกษา", 90, HorizontalAlignment.Center)
      .Columns.Add("อาชีพ", 90, HorizontalAlignment.Center)
      .Columns.Add("สิทธิ", 90, HorizontalAlignment.Center)
      .Columns.Add("การแพ้ยา", 90, HorizontalAlignment.Center)
      .Columns.Add("สถานะการอยู่อาศัย", 90, HorizontalAlignment.Center)
      .Columns.Add("สถานะบุคคล", 90, HorizontalAlignment.Center)
      .Columns.Add("สถานะในบ้าน", 90, HorizontalAlignment.Center)
      .Columns.Add("สถานะในชุมชน", 90, HorizontalAlignment.Center)
      .Columns.Add("การสูบบุหรี่", 90, HorizontalAlignment.Center)
      .Columns.Add("การดื่มสุรา", 90, HorizontalAlignment.Center)
      .Columns.Add("การออกกำลังกาย", 90, HorizontalAlignment.Center)
      .Columns.Add("วันที่ย้ายเข้า", 90, HorizontalAlignment.Center)
    End With
    ListView2.View = View.Details
    ListView2.GridLines = True


    ' Each combo is bound only when its query returns rows. An empty table leaves the combo
    ' unbound, so SelectedIndex = 0 is never set on an empty list.
    ds = ClsBusiness.Lc_Business.SELECT_PRENAME("")
    If ds.Tables(0).Rows.Count > 0 Then
      With cboPrename
        .DataSource = ds.Tables(0)
        .DisplayMember = "PRENAME"
        .ValueMember = "PRENAME_CODE"
        .SelectedIndex = 0
      End With
    End If

    ' The display text is "description : code" and the value is the bare code. Occupations are
    ' sorted by that display text, while the other lookups come in the database's own order.
    ds = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(TRIM(OCCUPATION_DESC),' : ',OCCUPATION_CODE) AS OCCUPATION_DESC,OCCUPATION_CODE", " l_occupation", "ORDER BY OCCUPATION_DESC")
    If ds.Tables(0).Rows.Count > 0 Then
      With cboOCCUPATION_NEW
        .DataSource = ds.Tables(0)
        .DisplayMember = "OCCUPATION_DESC"
        .ValueMember = "OCCUPATION_CODE"
        .SelectedIndex = 0
      End With
    End If

    ds = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(RELIGION_CODE,' : ',RELIGION_DESC) AS RELIGION_DESC,RELIGION_CODE", "l_religion", "")
    If ds.Tables(0).Rows.Count > 0 Then
      With cboRELIGION
        .DataSource = ds.Tables(0)
        .DisplayMember = "RELIGION_DESC"
        .ValueMember = "RELIGION_CODE"
        .SelectedIndex = 0
      End With
    End If

    ds = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(EDUCATION_CODE,' : ',EDUCATION_DESC) AS EDUCATION_DESC,EDUCATION_CODE", "l_education", "")
    If ds.Tables(0).Rows.Count > 0 Then
      With cboEDUCATION
        .DataSource = ds.Tables(0)
        .DisplayMember = "EDUCATION_DESC"
        .ValueMember = "EDUCATION_CODE"
        .SelectedIndex = 0
      End With
    End If

    ds = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(NATION_CODE,' : ',NATION_DESC) AS NATION_DESC,NATION_CODE", "l_nation", "")
    If ds.Tables(0).Rows.Count > 0 Then
      With cboNATION
        .DataSource = ds.Tables(0)
        .DisplayMember = "NATION_DESC"
        .ValueMember = "NATION_CODE"
        .SelectedIndex = 0
      End With
    End If

    ' cboRACE is filled from the same l_nation query as cboNATION, so both offer identical
    ' choices.
    ds = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(NATION_CODE,' : ',NATION_DESC) AS NATION_DESC,NATION_CODE", "l_nation", "")
    If ds.Tables(0).Rows.Count > 0 Then
      With cboRACE
        .DataSource = ds.Tables(0)
        .DisplayMember = "NATION_DESC"
        .ValueMember = "NATION_CODE"
        .SelectedIndex = 0
      End With
    End If

    ds = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(TYPEAREA_CODE,' : ',TYPEAREA_DESC) AS TYPEAREA_DESC,TYPEAREA_CODE", "l_typearea", "")
    If ds.Tables(0).Rows.Count > 0 Then
      With cboTYPEAREA
        .DataSource = ds.Tables(0)
        .DisplayMember = "TYPEAREA_DESC"
        .ValueMember = "TYPEAREA_CODE"
        .SelectedIndex = 0
      End With
    End If

    ' The tree is built after all combos are bound, and focus then moves to the house search box.
    FillTreeFirst()

    txtHouseSearch.Select()

  End Sub

#Region "Tree"

  ''' <summary>
  ''' Doubles backslashes and single quotes so a value can sit inside a quoted SQL literal; for
  ''' example O'Neil\x becomes O''Neil\\x.
  ''' </summary>
  Private Shared Function SqlValue(ByVal value As String) As String
    Return Replace(Replace(value, "\", "\\"), "'", "''")
  End Function

  Private Sub FillTreeFirst()
    Dim ds As DataSet
    Dim Key, Key2, Key3 As String
    Dim A As Integer

    Key = ""
    Key2 = ""
    Key3 = ""

    ' Counts persons per province in homes whose STATUS is not '0' (NULL passes through IFNULL)
    ' and whose STATUS_AF is not '8', and only persons whose DISCHARGE is '9'. The district and
    ' subdistrict queries repeat this filter, so their counts nest under these totals.
    ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.CHANGWAT, COUNT(CID) AS m_COUNT" _
                                    , " m_home A INNER JOIN m_person B ON(A.HID = B.HID)" _
                                    , "WHERE IFNULL(A.STATUS,'') <> '0' AND A.STATUS_AF <> '8' AND IFNULL(B.DISCHARGE,'') = '9' GROUP BY A.CHANGWAT")
    If ds.Tables(0).Rows.Count > 0 Then
      For A = 0 To ds.Tables(0).Rows.Count - 1
        Key = ds.Tables(0).Rows(A).Item("CHANGWAT").ToString
        Key2 = ClsBusiness.Lc_Business.SELECT_NAME_PROVINCE(Key)
        ' The count is shown with thousands separators, so 1234 becomes " [1,234]" after the
        ' province name.
        Key3 = " [" & CInt(ds.Tables(0).Rows(A).Item("M_COUNT")).ToString("#,##0") & "]"
        ' Passing Nothing as the parent makes FillTree add a root node keyed by the province code.
        FillTree(Key, Key2 & Key3, Nothing)
      Next A
    End If
    Me.TreeView1.Refresh()
  End Sub

  Private Sub FillTree(ByVal Key As String, ByVal text As String, ByVal N As TreeNode)
    Dim ds As DataSet
    Dim Key2, Key3, Key4 As String
    Dim A As Integer
    Dim C As Integer
    Dim D As TreeNode

    ' Without a parent the node goes at the tree root. Image indices 0 and 1 are the normal and
    ' selected images.
    If N Is Nothing Then
      D = TreeView1.Nodes.Add(Key, text, 0, 1)
    Else
      D = N.Nodes.Add(Key, text, 0, 1)
    End If

    Key2 = ""
    Key3 = ""
    Key4 = ""
    ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.CHANGWAT,A.AMPUR, COUNT(CID) AS m_COUNT" _
                                  , " m_home A INNER JOIN m_person B ON(A.HID = B.HID)" _
                                  , "WHERE A.CHANGWAT = '" & SqlValue(Key) & "' AND (IFNULL(A.STATUS,'') <> '0' AND A.STATUS_AF <> '8' AND IFNULL(B.DISCHARGE,'') = '9') GROUP BY A.CHANGWAT,A.AMPUR ORDER BY A.CHANGWAT,A.AMPUR")
    If ds.Tables(0).Rows.Count > 0 Then
      For A = 0 To ds.Tables(0).Rows.Count - 1
        Key2 = ds.Tables(0).Rows(A).Item("AMPUR").ToString
        Key3 = ClsBusiness.Lc_Business.SELECT_NAME_AMPHUR(Key, Key2)
        Key4 = " [" & CInt(ds.Tables(0).Rows(A).Item("M_COUNT")).ToString("#,##0") & "]"
        ' The district code is passed separately so FillTree2 can key its node as province code
        ' plus district code.
        FillTree2(Key, Key2, "อ." & Key3 & Key4, D)
      Next A
    End If

    Me.TreeView1.Refresh()
  End Sub

  Private Sub FillTree2(ByVal Key As String, ByVal Key2 As String, ByVal text As String, ByVal N As TreeNode)
    Dim ds As DataSet
    Dim Key3, Key4, Key5 As String
    Dim A As Integer
    Dim B As Integer
    Dim C As Integer
    Dim D As TreeNode

    If N Is Nothing Then
      D = TreeView1.Nodes.Add(Key, text, 0, 1)
    Else
      ' The key joins the province and district codes, so districts with equal codes in different
      ' provinces get distinct keys.
      D = N.Nodes.Add(Key & Key2, text, 0, 1)
    End If

    Key3 = ""
    Key4 = ""
    Key5 = ""
    ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.CHANGWAT,A.AMPUR,A.TAMBON,COUNT(*) AS m_COUNT" _
                                        , " m_home A INNER JOIN m_person B ON(A.HID = B.HID)" _
                                        , " WHERE A.CHANGWAT = '" & SqlValue(Key) & "' AND A.AMPUR  = '" & SqlValue(Key2) & "' AND (IFNULL(A.STATUS,'') <> '0' AND A.STATUS_AF <> '8' AND IFNULL(B.DISCHARGE,'') = '9') GROUP BY A.CHANGWAT,A.AMPUR,A.TAMBON ORDER BY A.CHANGWAT,A.AMPUR,A.TAMBON")
    If ds.Tables(0).Rows.Count > 0 Then
      For B = 0 To ds.Tables(0).Rows.Count - 1
        Key3 = ds.Tables(0).Rows(B).Item("TAMBON").ToString
        Key4 = ClsBusiness.Lc_Business.SELECT_NAME_TAMBOL(Key, Key2, Key3)
        Key5 = " [" & CInt(ds.Tables(0).Rows(B).Item("M_COUNT")).ToString("#,##0") & "]"
        ' The subdistrict code is passed on so FillTree3 can both key its node and filter the
        ' village query by all three codes.
        FillTree3(Key, Key2, Key3, "ต." & Key4 & Key5, D)
      Next
    End If

    TreeView1.Refresh()
  End Sub


  Private Sub FillTree3(ByVal Key As String, ByVal Key2 As String, ByVal Key3 As String, ByVal text As String, ByVal N As TreeNode)

    Dim ds As DataSet
    Dim Key4, Key5 As String
    Dim A As Integer
    Dim C As Integer
    Dim D As TreeNode

    If N Is Nothing Then
      D = TreeView1.Nodes.Add(Key, text, 0, 1)
    Else
      D = N.Nodes.Add(Key & Key2 & Key3, text, 0, 1)
    End If

    Key4 = ""
    Key5 = ""
    ' The village level reads m_home alone, so the bracketed number counts homes rather than
    ' persons, and only STATUS_AF filters them. VILLAGE+1 in the ORDER BY makes the codes compare
    ' as numbers, so "10" comes after "9".
    ds = ClsBusiness.Lc_Business.SELECT_TABLE("CHANGWAT,AMPUR,TAMBON,VILLAGE,COUNT(*) AS m_COUNT", " m_home", " WHERE CHANGWAT = '" & SqlValue(Key) & "' AND AMPUR  = '" & SqlValue(Key2) & "' AND TAMBON  = '" & SqlValue(Key3) & "' AND STATUS_AF <> '8' AND  VILLAGE <> '00' GROUP BY CHANGWAT,AMPUR,TAMBON,VILLAGE ORDER BY CHANGWAT,AMPUR,TAMBON,VILLAGE+1")
    If ds.Tables(0).Rows.Count > 0 Then
      For A = 0 To ds.Tables(0).Rows.Count - 1
        Key4 = ds.Tables(0).Rows(A).Item("VILLAGE").ToString
        Key5 = " [" & CInt(ds.Tables(0).Rows(A).Item("M_COUNT")).ToString("#,##0") & "]"
        ' CInt drops leading zeros, so village "03" shows as "ม.3". The nested call shifts its
        ' arguments: the joined province and district string becomes Key, the subdistrict becomes
        ' Key2 and the village becomes Key3. This gives a node key of all four codes, and both
        ' queries then run again with those arguments. The node gets children only if those
        ' queries return rows.
        FillTree3(Key & Key2, Key3, Key4, "ม." & CInt(Key4).ToString("#0") & Key5, D)
      Next A
    Else
      ' When a subdistrict has no numbered villages, homes coded '00' are grouped by village name
      ' instead.
      ds = ClsBusiness.Lc_Business.SELECT_TABLE("CHANGWAT,AMPUR,TAMBON,VILLANAME,COUNT(*) AS m_COUNT", " m_home", " WHERE CHANGWAT = '" & SqlValue(Key) & "' AND AMPUR  = '" & SqlValue(Key2) & "' AND TAMBON  = '" & SqlValue(Key3) & "' AND STATUS_AF <> '8' AND  VILLAGE = '00' GROUP BY CHANGWAT,AMPUR,TAMBON,VILLANAME ORDER BY CHANGWAT,AMPUR,TAMBON,VILLANAME+1")
      If ds.Tables(0).Rows.Count > 0 Then
        For A = 0 To ds.Tables(0).Rows.Count - 1
          Key4 = ds.Tables(0).Rows(A).Item("VILLANAME").ToString
          Key5 = " [" & CInt(ds.Tables(0).Rows(A).Item("M_COUNT")).ToString("#,##0") & "]"
          ' The village name itself, with its home count, becomes the node text, and the same
          ' shifted-argument nested call as above follows.
          FillTree3(Key & Key2, Key3, Key4, Key4 & Key5, D)
        Next A
      End If
    End If

    ' Every level refreshes the tree after adding its children, so the control redraws once per
    ' node built.
    Me.TreeView1.Refresh()
  End Sub

#End Region


End Class
