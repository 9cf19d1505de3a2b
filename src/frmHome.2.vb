' Builds the home screen of a household register and fills a tree of home counts by area, using
' the SELECT_TABLE and name-lookup helpers on ClsBusiness.Lc_Business. Load only lays out the list
' views and sets the starting button states, then starts Timer2, whose tick does the data loading
' and turns itself off. FillTreeFirst adds one root node per province, and each level calls the
' next: FillTree adds districts, FillTree2 adds subdistricts, and FillTree3 adds villages. Every
' level counts m_home rows whose STATUS_AF is not '8' and shows the count in brackets after the
' node name.
Imports System.IO.File
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports System.Security.Cryptography
Imports System.Linq
Imports ZipForge
Imports System.Windows
Imports System.Data.SqlClient

Partial Public Class frmHome
    Inherits System.Windows.Forms.Form

    Private WithEvents txtFamilyVola As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Disables the tab control and the action buttons so nothing can be used until an entry is
    ''' chosen, and clears the status labels. Loading starts only when Timer2 is enabled at the end.
    ''' </summary>
    Private Sub frmHome_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TabControl1.Enabled = False
        cmdOUTDATE.Enabled = False
        Label1.Text = ""
        Label26.Text = ""
        cmdSanitation.Enabled = False
        cmdOUTDATE.Enabled = False
        cmdAddPerson.Enabled = False
        Label29.Text = ""

        With ListView1
            ' A width of 0 hides the key column, but each row can still carry the value in its
            ' first cell.
            .Columns.Add("HID", 0, HorizontalAlignment.Center)
            .Columns.Add("บ้านเลขที่", 190, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            .Columns.Add("", 30, HorizontalAlignment.Center)
            .Columns.Add("สถานะในครอบครัว", 120, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("เพศ", 60, HorizontalAlignment.Center)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("สถานะสมรส", 120, HorizontalAlignment.Center)
            .Columns.Add("การจำหน่าย", 120, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        With ListView3
            ' ROWID and DATE_SERV are hidden the same way, with width 0, so their raw values stay
            ' in the row while the formatted service date is shown in the next column.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Left)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("จำนวนภาชนะ", 150, HorizontalAlignment.Center)
            .Columns.Add("จำนวนภาชนะที่พบ", 150, HorizontalAlignment.Center)
            .Columns.Add("วันที่ปรับปรุงข้อมูล", 200, HorizontalAlignment.Left)
        End With
        ListView3.View = View.Details
        ListView3.GridLines = True

        cmdAdd2.Enabled = True
        cmdDel2.Enabled = False
        cmdSave2.Enabled = False
        Timer2.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs all the database loading from a timer tick rather than from Load. The tick ends by
    ''' disabling Timer2, so on success this body runs only once. The wait cursor covers the whole
    ''' load.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Timer2.Interval = 100

        Cursor.Current = Cursors.WaitCursor

        FillTreeFirst()

        AutoComplete("CONDO", txtCONDO)
        AutoComplete("SOISUB", txtSOISUB)
        AutoComplete("SOIMAIN", txtSOIMAIN)
        AutoComplete("VILLANAME", txtVILLANAME)
        AutoComplete("ROAD", txtROAD)


        ' Lists only provinces that have a matching row in l_catm, grouped so each province
        ' appears once.
        Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PROVINCE_ID,PROVINCE_NAME ", "l_area A INNER JOIN l_catm B ON(A.PROVINCE_ID = B.PROVINCE_ID)", "GROUP BY A.PROVINCE_ID,PROVINCE_NAME ")
        ' The combo is bound and set to its first item only when the query returns rows. With no
        ' rows it keeps whatever it had before.
        If ds1.Tables(0).Rows.Count > 0 Then

            With cboCHANGWAT
                .DataSource = ds1.Tables(0)
                .DisplayMember = "PROVINCE_NAME"
                .ValueMember = "PROVINCE_ID"
                .SelectedIndex = 0
            End With

        End If


        ' Only house types with STATUS '1' are offered, and each is shown as "code : description".
        Dim DsHouseType As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("HTYPE_CODE,CONCAT(HTYPE_CODE,' : ',HTYPE_DESC) AS HTYPE_DESC", " l_housetype ", " WHERE STATUS = '1' ")
        If DsHouseType.Tables(0).Rows.Count > 0 Then

            With cboHOUSETYPE
                .DataSource = DsHouseType.Tables(0)
                .DisplayMember = "HTYPE_DESC"
                .ValueMember = "HTYPE_CODE"
                .SelectedIndex = 0
            End With

        End If


        ' Runs after the tree and combos are filled. Its result only sets whether cmdDataError is
        ' shown.
        CheckError()

        Timer2.Enabled = False

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Shows cmdDataError if at least one m_home row has STATUS_AF '0', and hides it if none does.
    ''' </summary>
    Private Sub CheckError()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", " m_home  ", "WHERE  STATUS_AF = '0' ")
        If ds.Tables(0).Rows.Count > 0 Then

            cmdDataError.Visible = True

        Else

            cmdDataError.Visible = False

        End If
    End Sub

    Private Sub FillTreeFirst()

        Dim chw As String = ""
        Dim ds As DataSet
        Dim str As String = ""
        Dim cn As String = ""
        Dim hn As String = ""

        ' Counts homes per province and leaves out status '8', the same filter every lower tree
        ' level uses, so the counts match from level to level.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CHANGWAT, COUNT(*) AS m_COUNT", " m_home", " WHERE STATUS_AF <> '8' GROUP BY CHANGWAT")


        If ds.Tables(0).Rows.Count > 0 Then

            For row As Integer = 0 To ds.Tables(0).Rows.Count - 1
                chw = ds.Tables(0).Rows(row).Item("CHANGWAT").ToString
                str = ClsBusiness.Lc_Business.SELECT_NAME_PROVINCE(chw)
                ' The count is formatted with thousands separators, so 1234 shows as " [1,234]"
                ' after the province name.
                cn = " [" & CInt(ds.Tables(0).Rows(row).Item("M_COUNT")).ToString("#,##0") & "]"
                ' Passing Nothing makes FillTree add the province as a root node keyed by the
                ' province code.
                FillTree(chw, str & cn, Nothing)
            Next
        End If

        TreeView1.Refresh()
    End Sub
    ''' <summary>
    ''' Adds one node, under N or at the root when N is Nothing, keyed by Key. It then adds one
    ''' child per district found in that province. Image index 0 is the normal image and 1 is the
    ''' selected image.
    ''' </summary>
    Private Sub FillTree(ByVal Key As String, ByVal text As String, ByVal N As TreeNode)
        Dim nodChw As TreeNode
        If N Is Nothing Then
            nodChw = TreeView1.Nodes.Add(Key, text, 0, 1)
        Else
            nodChw = N.Nodes.Add(Key, text, 0, 1)
        End If
        Dim amp As String = ""
        Dim str As String = ""
        Dim tbn As String = ""
        Dim cn As String = ""
        Dim hn As String = ""

        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CHANGWAT,AMPUR, COUNT(*) AS m_COUNT", " m_home", "WHERE CHANGWAT = '" & SqlText(Key) & "' AND STATUS_AF <> '8'  GROUP BY CHANGWAT,AMPUR ORDER BY CHANGWAT,AMPUR")
        If ds.Tables(0).Rows.Count > 0 Then

            For row As Integer = 0 To ds.Tables(0).Rows.Count - 1
                amp = ds.Tables(0).Rows(row).Item("AMPUR").ToString
                str = ClsBusiness.Lc_Business.SELECT_NAME_AMPHUR(Key, amp)
                cn = " [" & CInt(ds.Tables(0).Rows(row).Item("M_COUNT")).ToString("#,##0") & "]"
                ' Each district is added under this province node, with a fixed prefix before the
                ' looked-up name and the count after it.
                FillTree2(Key, amp, "อ." & str & cn, nodChw)
            Next
        End If
        TreeView1.Refresh()

    End Sub

    ''' <summary>
    ''' Adds the district node, keyed by the province and district codes joined together, then one
    ''' child per subdistrict. For example, Key "10" and Key2 "01" give the node key "1001".
    ''' </summary>
    Private Sub FillTree2(ByVal Key As String, ByVal Key2 As String, _
                                    ByVal text As String, _
                                    ByVal N As TreeNode)

        Dim nodAmp As TreeNode
        If N Is Nothing Then
            nodAmp = TreeView1.Nodes.Add(Key, text, 0, 1)
        Else
            nodAmp = N.Nodes.Add(Key & Key2, text, 0, 1)
        End If
        Dim amp As String = ""
        Dim str As String = ""
        Dim tbn As String = ""
        Dim cn As String = ""
        Dim hn As String = ""

        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CHANGWAT,AMPUR,TAMBON,COUNT(*) AS m_COUNT", " m_home", " WHERE CHANGWAT = '" & SqlText(Key) & "' AND AMPUR  = '" & SqlText(Key2) & "' AND STATUS_AF <> '8' GROUP BY CHANGWAT,AMPUR,TAMBON ORDER BY CHANGWAT,AMPUR,TAMBON")
        If ds.Tables(0).Rows.Count > 0 Then

            For row As Integer = 0 To ds.Tables(0).Rows.Count - 1
                amp = ds.Tables(0).Rows(row).Item("TAMBON").ToString
                str = ClsBusiness.Lc_Business.SELECT_NAME_TAMBOL(Key, Key2, amp)
                cn = " [" & CInt(ds.Tables(0).Rows(row).Item("M_COUNT")).ToString("#,##0") & "]"
                FillTree3(Key, Key2, amp, "ต." & str & cn, nodAmp)

            Next

        End If
        ' Refreshes the tree after this branch is filled. Each level refreshes again, so the tree
        ' redraws many times during the first load.
        TreeView1.Refresh()

    End Sub

    ''' <summary>
    ''' Adds a node keyed by the three codes joined together, then adds children for the villages in
    ''' that subdistrict. Villages with a numbered code are used first. Only if there are none are
    ''' homes coded '00' grouped by village name instead.
    ''' </summary>
    Private Sub FillTree3(ByVal Key As String, ByVal Key2 As String, ByVal Key3 As String, _
                                    ByVal text As String, _
                                     ByVal N As TreeNode)

        Dim nodAmp As TreeNode
        If N Is Nothing Then
            nodAmp = TreeView1.Nodes.Add(Key, text, 0, 1)
        Else
            nodAmp = N.Nodes.Add(Key & Key2 & Key3, text, 0, 1)
        End If

        Dim str As String = ""
        Dim tbn As String = ""
        Dim cn As String = ""
        Dim hn As String = ""

        ' VILLAGE+1 sorts the codes as numbers, so "10" comes after "9" and not after "1".
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CHANGWAT,AMPUR,TAMBON,VILLAGE,COUNT(*) AS m_COUNT", " m_home", " WHERE CHANGWAT = '" & SqlText(Key) & "' AND AMPUR  = '" & SqlText(Key2) & "' AND TAMBON  = '" & SqlText(Key3) & "' AND STATUS_AF <> '8' AND  VILLAGE <> '00' GROUP BY CHANGWAT,AMPUR,TAMBON,VILLAGE ORDER BY CHANGWAT,AMPUR,TAMBON,VILLAGE+1")

        If ds.Tables(0).Rows.Count > 0 Then

            For row As Integer = 0 To ds.Tables(0).Rows.Count - 1

                tbn = ds.Tables(0).Rows(row).Item("VILLAGE").ToString

                cn = " [" & CInt(ds.Tables(0).Rows(row).Item("M_COUNT")).ToString("#,##0") & "]"
                ' CInt drops leading zeros, so code "03" shows as "3". The recursive call shifts
                ' the keys: with "10", "01", "02" and village "03", the child gets Key "1001",
                ' Key2 "02", Key3 "03", so its node key is "10010203". Its own queries then filter
                ' on those shifted values.
                FillTree3(Key & Key2, Key3, tbn, "ม." + CInt(tbn).ToString("#0") & cn, nodAmp)

            Next

        Else

            ' Reached only when the subdistrict has no village other than '00'. In that case the
            ' node names are the VILLANAME values.
            Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CHANGWAT,AMPUR,TAMBON,VILLANAME,COUNT(*) AS m_COUNT", " m_home", " WHERE CHANGWAT = '" & SqlText(Key) & "' AND AMPUR  = '" & SqlText(Key2) & "' AND TAMBON  = '" & SqlText(Key3) & "' AND STATUS_AF <> '8' AND  VILLAGE = '00' GROUP BY CHANGWAT,AMPUR,TAMBON,VILLANAME ORDER BY CHANGWAT,AMPUR,TAMBON,VILLANAME+1")

            If ds1.Tables(0).Rows.Count > 0 Then

                For i As Integer = 0 To ds1.Tables(0).Rows.Count - 1

                    tbn = ds1.Tables(0).Rows(i).Item("VILLANAME").ToString

                    cn = " [" & CInt(ds1.Tables(0).Rows(i).Item("M_COUNT")).ToString("#,##0") & "]"
                    ' Here the node text is the village name plus its count, and the name is also
                    ' passed as the last key, so the child node's key ends with the name.
                    FillTree3(Key & Key2, Key3, tbn, tbn & cn, nodAmp)

                Next

            End If

        End If

        TreeView1.Refresh()

    End Sub

End Class
