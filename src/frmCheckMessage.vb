''' <summary>
''' Lists records from the my_send_data table sent by this unit (vHcode) in a ListView and shows the
''' reply details of a clicked row. Both buttons follow the same path. They read connection settings
''' from the l_config_mypcu_pro row '01' through ClsBusiness and copy them into the shared
''' ClsDataAccess3 fields. If getDB_Conn_db3 returns True they run a query through ClsBusiness3, and
''' DisplayData3 fills the list. Search filters by the send-date range in the two date pickers; the
''' other button lists records with no acceptance date. ListView3 must have its columns from Load
''' before the click handler reads subitems 5 to 7.
''' </summary>
Public Class frmCheckMessage

    Private Sub frmCheckMessage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The ROWID column and the last column have width zero, so they are hidden but still hold
        ' data. Subitem indexes match column order: subitem 0 is ROWID and the hidden last column
        ' is subitem 7.
        With ListView3
            .Columns.Add("ROWID", 0, HorizontalAlignment.Left)
            .Columns.Add("วันที่ส่ง", 200, HorizontalAlignment.Left)
            .Columns.Add("ส่งไปที่", 200, HorizontalAlignment.Left)
            .Columns.Add("รายละเอียด", 400, HorizontalAlignment.Left)
            .Columns.Add("ผู้ส่ง", 150, HorizontalAlignment.Left)
            .Columns.Add("ผู้ตอบรับ", 150, HorizontalAlignment.Left)
            .Columns.Add("วันที่ตอบรับ", 200, HorizontalAlignment.Center)
            .Columns.Add("รายละเอียด", 0, HorizontalAlignment.Center)
        End With
        ListView3.View = View.Details
        ListView3.GridLines = True
      
    End Sub
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Cursor.Current = Cursors.WaitCursor
       
        ' The wait cursor set here is reset below only after contest, and the query inside it, has
        ' finished.
        Call contest()

        Cursor.Current = Cursors.Default
    End Sub
    Private Sub contest()
        Dim ds As DataSet
        Dim strServer3 As String = ""
        Dim strServerUser3 As String = ""
        Dim strServerPass3 As String = ""
        Dim strServerPort3 As String = ""
        Dim strServerDatabase3 As String = ""

        ' If config row '01' is missing, nothing is queried and no message is shown; the list
        ' keeps its earlier contents.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If ds.Tables(0).Rows.Count > 0 Then
            strServer3 = ds.Tables(0).Rows(0)("HOST")
            strServerUser3 = ds.Tables(0).Rows(0)("USERNAME")
            strServerPass3 = ds.Tables(0).Rows(0)("PASSWORD")
            strServerPort3 = ds.Tables(0).Rows(0)("PORT")
            strServerDatabase3 = ds.Tables(0).Rows(0)("DATABASENAME")
            ' These shared fields must be set before getDB_Conn_db3 is called, because that call
            ' reads them to open the connection.
            ClsDataAccess3.G_DBIPServer3 = strServer3
            ClsDataAccess3.G_DBPortServer3 = strServerPort3
            ClsDataAccess3.G_DBUserName3 = strServerUser3
            ClsDataAccess3.G_DBPassword3 = strServerPass3
            ClsDataAccess3.G_DBName3 = strServerDatabase3
            Try
                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3 = True Then
                    ' SearchData runs inside this Try, so a failed query also ends in the warning
                    ' box instead of an unhandled error.
                    SearchData()
                End If
            Catch ex As Exception
                MessageBox.Show("ไม่สามารถค้นหาข้อมูลได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End Try
        End If
    End Sub
    Private Sub SearchData()
        Cursor.Current = Cursors.WaitCursor
        Dim d1 As String
        Dim dt1 As String
        Dim ds As DataSet

        ' The formatted year is taken as a Buddhist-era year and reduced by 543. Subtraction binds
        ' tighter than &, so the month and day are appended after it: a formatted value of
        ' 25670315 gives "20240315".
        d1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        dt1 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        ' Both ends of the range are inclusive. The check compares the first eight characters of
        ' DATE_SEND as text, which sorts correctly because the yyyyMMdd format is fixed-width.
        ds = ClsBusiness3.Lc_Business3.SELECT_TABLE("* ", " my_send_data  ", " WHERE (SUBSTR(DATE_SEND,1,8) >= '" & d1 & "' AND SUBSTR(DATE_SEND,1,8) <= '" & dt1 & "') AND HOSPSEND = '" & vHcode & "' ORDER BY DATE_SEND DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData3(ds)
            ' The count is formatted with thousands separators, so 1234 rows shows as 1,234.
            Label5.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ' With no rows the list is cleared here, because DisplayData3, which clears it
            ' otherwise, is not called.
            ListView3.Items.Clear()
            Label5.Text = "จำนวน 0 รายการ"
        End If
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub DisplayData3(ds As DataSet)
        Dim strdata() As String = Nothing
        Dim dRow As DataRow
        Dim LvItem As ListViewItem
        Dim vD_UPDATE As String = ""
        Dim vD_ACCEPT As String = ""
        Try
            ListView3.Items.Clear()
            ' BeginUpdate stops the list from redrawing for each added row until EndUpdate.
            ListView3.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dRow = ds.Tables(0).Rows(i)
                Dim chkNull As Boolean = False
                LvItem = ListView3.Items.Add(dRow.Item("ROWID"))
                If Not IsDBNull(dRow.Item("D_UPDATE")) Then
                    LvItem.SubItems.Add(Thaidate_D_UPDATE(dRow.Item("D_UPDATE")))
                Else
                    LvItem.SubItems.Add("")
                End If
                ' When CLINIC is not empty, the department name is added in parentheses after the
                ' hospital name looked up from HOSPCODE.
                If dRow.Item("CLINIC") <> "" Then
                    LvItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dRow.Item("HOSPCODE")) & " (" & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL_DEPARTMENT(dRow.Item("CLINIC")) & ")")
                Else
                    LvItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dRow.Item("HOSPCODE")))
                End If
                LvItem.SubItems.Add(dRow.Item("REMARK"))
                LvItem.SubItems.Add(dRow.Item("NAME_SEND"))
                If Not IsDBNull(dRow.Item("NAME_ACCEPT")) Then
                    LvItem.SubItems.Add(dRow.Item("NAME_ACCEPT"))
                Else
                    LvItem.SubItems.Add("")
                End If
                If Not IsDBNull(dRow.Item("DATE_ACCEPT")) Then
                    LvItem.SubItems.Add(Thaidate_D_UPDATE(dRow.Item("DATE_ACCEPT")))
                Else
                    LvItem.SubItems.Add("")
                End If
                If Not IsDBNull(dRow.Item("REMARK_ACCEPT")) Then
                    LvItem.SubItems.Add(dRow.Item("REMARK_ACCEPT"))
                Else
                    LvItem.SubItems.Add("")
                End If
                ' Rows with an even index (0, 2, 4, and so on) get a lavender stripe.
                If LvItem.Index Mod 2 = 0 Then
                    LvItem.BackColor = Color.Lavender
                End If
                ' This check comes after the stripe, so any row with an acceptor name is shown in
                ' yellow-green whatever its index.
                If Not IsDBNull(dRow.Item("NAME_ACCEPT")) Then
                    LvItem.BackColor = Color.YellowGreen
                End If
            Next
            ListView3.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub ListView3_Click(sender As Object, e As EventArgs) Handles ListView3.Click
        Dim lvItem As ListViewItem
        ' When several rows are selected, each one overwrites the text boxes, so the last selected
        ' row is what stays shown.
        For i As Integer = 0 To ListView3.SelectedItems.Count - 1
            lvItem = ListView3.SelectedItems.Item(i)
            ' Subitem 7 is the hidden reply-details column; subitems 5 and 6 are the acceptor name
            ' and the acceptance date.
            txtDataSend.Text = lvItem.SubItems.Item(7).Text
            txtUserName.Text = lvItem.SubItems.Item(5).Text
            txtDate.Text = lvItem.SubItems.Item(6).Text
        Next
    End Sub

    Private Sub cmdNoAcceopt_Click(sender As Object, e As EventArgs) Handles cmdNoAcceopt.Click
        Dim ds As DataSet

        Dim strServer3 As String = ""
        Dim strServerUser3 As String = ""
        Dim strServerPass3 As String = ""
        Dim strServerPort3 As String = ""
        Dim strServerDatabase3 As String = ""

        ' This connection setup matches contest, but on success it runs SearchData2 instead of
        ' SearchData.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If ds.Tables(0).Rows.Count > 0 Then
            strServer3 = ds.Tables(0).Rows(0)("HOST")
            strServerUser3 = ds.Tables(0).Rows(0)("USERNAME")
            strServerPass3 = ds.Tables(0).Rows(0)("PASSWORD")
            strServerPort3 = ds.Tables(0).Rows(0)("PORT")
            strServerDatabase3 = ds.Tables(0).Rows(0)("DATABASENAME")
            ClsDataAccess3.G_DBIPServer3 = strServer3
            ClsDataAccess3.G_DBPortServer3 = strServerPort3
            ClsDataAccess3.G_DBUserName3 = strServerUser3
            ClsDataAccess3.G_DBPassword3 = strServerPass3
            ClsDataAccess3.G_DBName3 = strServerDatabase3
            Try
                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3 = True Then
                    SearchData2()
                End If
            Catch ex As Exception
                MessageBox.Show("ไม่สามารถค้นหาข้อมูลได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End Try
        End If
    End Sub
    Private Sub SearchData2()
        Cursor.Current = Cursors.WaitCursor
        Dim d1 As String
        Dim dt1 As String
        Dim ds As DataSet

        d1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        dt1 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        ' A record counts as unaccepted when DATE_ACCEPT is null or empty; IFNULL turns null into
        ' an empty string so both cases pass one test. Only rows with CLINIC_SEND '99999' from
        ' this unit are returned, newest D_UPDATE first.
        ds = ClsBusiness3.Lc_Business3.SELECT_TABLE("* ", " my_send_data  ", " WHERE IFNULL(DATE_ACCEPT,'') = '' AND CLINIC_SEND = '99999' AND HOSPSEND = '" & vHcode & "' ORDER BY D_UPDATE DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData3(ds)
            Label5.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView3.Items.Clear()
            Label5.Text = "จำนวน 0 รายการ"
        End If
        Cursor.Current = Cursors.Default
    End Sub

End Class
