' Shows households (m_home rows) grouped by sub-district and village in two lists: LOCATYPE '2' in
' ListView2 and LOCATYPE '1' in ListView3, with STATUS_AF '8' rows left out of both. Load builds
' the columns and starts Timer1, whose first tick fills both lists and then stops the timer.
' Clicking a row in either list stores that row's location code in tmpLOT. Button1 and Button2
' then set LOCATYPE to '2' or '1' on every home with that code, stamp the time and user, and
' reload both lists.
Imports System.Data
Imports System.Data.OleDb
Imports System.EventArgs
Imports Microsoft.Win32
Imports System.Drawing


Public Class frmVillageLocate
    ''' <summary>
    ''' Both lists' click handlers write to this one field, so the last click in either list decides
    ''' which location the buttons update.
    ''' </summary>
    Dim tmpLOT As String = ""

    Private Sub frmVillageLocate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With ListView2
            'กำหนดชื่อคอลัมน์
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 100, HorizontalAlignment.Center)
            .Columns.Add("หลังคาเรือน", 100, HorizontalAlignment.Right)
        End With

        '---ให้ ListView2 แสดงผลเป็น Details 
        ListView2.View = View.Details
        '---ให้มีเสนตาราง
        ListView2.GridLines = True


        With ListView3
            'กำหนดชื่อคอลัมน์
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 100, HorizontalAlignment.Center)
            .Columns.Add("หลังคาเรือน", 100, HorizontalAlignment.Right)
        End With

        '---ให้ ListView3 แสดงผลเป็น Details 
        ListView3.View = View.Details
        '---ให้มีเสนตาราง
        ListView3.GridLines = True
        ' The queries run from the timer's tick rather than directly here, so they start after
        ' Load has returned.
        Timer1.Enabled = True

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The tick disables the timer when it finishes, so the lists are filled only once per form
        ' load; later refreshes come from the buttons.
        Timer1.Interval = 100
        Cursor.Current = Cursors.WaitCursor
        ShowLot1()
        ShowLot2()
        Cursor.Current = Cursors.Default
        Timer1.Enabled = False
    End Sub
    ''' <summary>
    ''' VILLNAME is built as "ต.&lt;tambon name&gt; ม.&lt;village&gt;". A missing name falls back to
    ''' นอกเขตฯ and a missing village falls back to 00. When both are missing, the REPLACE reduces
    ''' the label to นอกเขตฯ alone. For example, a known name with a NULL village gives
    ''' "ต.&lt;name&gt; ม.00". TV joins the four area codes, and C_COUNT counts the homes in each
    ''' tambon and village group.
    ''' </summary>
    Private Sub ShowLot1()
        Dim ds As New DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("REPLACE(CONCAT('ต.',IFNULL(D.TAMBOL_NAME,'นอกเขตฯ'),' ม.', IFNULL(C.VILLAGE,'00')),'ต.นอกเขตฯ ม.00','นอกเขตฯ') AS VILLNAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLAGE),'00000000') AS TV,COUNT(*) AS C_COUNT", "m_home C " _
                                                  & " LEFT JOIN l_cat D ON(C.TAMBON = TAMBOL_ID AND C.AMPUR = D.AMPHUR_ID AND C.CHANGWAT = D.PROVINCE_ID)", _
                                                  " WHERE  LOCATYPE = '2'  AND STATUS_AF <> '8' GROUP BY C.TAMBON,C.VILLAGE")
        ' Clearing the list on an empty result keeps rows from an earlier load from staying on
        ' screen after a button moves the last group away.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView2.Items.Clear()
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds ListView2 from scratch, adding one item for each grouped row. BeginUpdate and
    ''' EndUpdate hold back repainting until all items are added.
    ''' </summary>
    Private Sub DisplayData(ds As DataSet)

        Dim data As String() = Nothing
        Try
            Dim dr As DataRow
            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            Dim tVILL As String = ""
            Dim tVILL2 As String = ""
            Dim vilL As String = ""
            ' Process data rows.
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                dr = ds.Tables(0).Rows(i)
                Dim item As ListViewItem = ListView2.Items.Add(dr.Item("TV"))

                item.SubItems.Add(dr.Item("VILLNAME"))
                ' The count is shown with a thousands separator, so 1234 appears as "1,234".
                item.SubItems.Add(CInt(dr("C_COUNT")).ToString("#,##0"))
                ' Rows at index 0, 2, 4 and so on are shaded to give alternating row colours.
                If (item.Index Mod 2 = 0) Then
                    item.BackColor = Color.MintCream
                End If
            Next

            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Runs the same grouping query as ShowLot1 but selects LOCATYPE '1', and sends the result to
    ''' ListView3.
    ''' </summary>
    Private Sub ShowLot2()
        Dim ds As New DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("REPLACE(CONCAT('ต.',IFNULL(D.TAMBOL_NAME,'นอกเขตฯ'),' ม.', IFNULL(C.VILLAGE,'00')),'ต.นอกเขตฯ ม.00','นอกเขตฯ') AS VILLNAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLAGE),'00000000') AS TV,COUNT(*) AS C_COUNT", "m_home C " _
                                             & " LEFT JOIN l_cat D ON(C.TAMBON = TAMBOL_ID AND C.AMPUR = D.AMPHUR_ID AND C.CHANGWAT = D.PROVINCE_ID)", _
                                             " WHERE  LOCATYPE = '1' AND STATUS_AF <> '8' GROUP BY C.TAMBON,C.VILLAGE")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
        Else
            ListView3.Items.Clear()
        End If


    End Sub
    ''' <summary>
    ''' Works the same way as DisplayData, but fills ListView3.
    ''' </summary>
    Private Sub DisplayData2(ds As DataSet)

        Dim data As String() = Nothing
        Try
            Dim dr As DataRow
            ListView3.Items.Clear()
            ListView3.BeginUpdate()

            Dim tVILL As String = ""
            Dim tVILL2 As String = ""
            Dim vilL As String = ""
            ' Process data rows.
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                dr = ds.Tables(0).Rows(i)
                Dim item As ListViewItem = ListView3.Items.Add(dr.Item("TV"))

                item.SubItems.Add(dr.Item("VILLNAME"))
                item.SubItems.Add(CInt(dr("C_COUNT")).ToString("#,##0"))
                If (item.Index Mod 2 = 0) Then
                    item.BackColor = Color.MintCream
                End If
            Next

            ListView3.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListView2_Click(sender As Object, e As EventArgs) Handles ListView2.Click

        ' With several rows selected, the loop leaves tmpLOT set to the last selected item's code.
        For I = 0 To (Me.ListView2.SelectedItems.Count - 1)
            Dim lvi As ListViewItem = ListView2.SelectedItems(I)
            tmpLOT = lvi.SubItems(0).Text
        Next
    End Sub

    Private Sub ListView3_Click(sender As Object, e As EventArgs) Handles ListView3.Click

        For I = 0 To (Me.ListView3.SelectedItems.Count - 1)
            Dim lvi As ListViewItem = ListView3.SelectedItems(I)
            tmpLOT = lvi.SubItems(0).Text
        Next
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim D_update As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString
        ' The update matches rows by the same four-code concatenation that the list's TV column
        ' shows, so every home in the clicked village group changes together.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_home", "LOCATYPE = '1',D_UPDATE = '" & D_update & "',USER_REC = '" & vUSERID & "'", " CONCAT(CHANGWAT,AMPUR,TAMBON,VILLAGE) = '" & tmpLOT & "'")
        Cursor.Current = Cursors.WaitCursor
        ' Both lists are reloaded because the updated group leaves one list and appears in the
        ' other.
        ShowLot1()
        ShowLot2()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sets the selected group to LOCATYPE '2', which moves it into ListView2 once the lists
    ''' reload.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim D_update As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_home", "LOCATYPE = '2',D_UPDATE = '" & D_update & "',USER_REC = '" & vUSERID & "'", " CONCAT(CHANGWAT,AMPUR,TAMBON,VILLAGE) = '" & tmpLOT & "'")
        Cursor.Current = Cursors.WaitCursor

        ShowLot1()
        ShowLot2()
        Cursor.Current = Cursors.Default

    End Sub
End Class
