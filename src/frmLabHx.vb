' Shows a lab history for the current pPID in two linked lists. The form load builds the columns
' and, when pPID is not empty, fills ListView1 with one row per lab code. Selecting or clicking a
' code stores it in tmpSEQ and fills ListView2 with that code's results, newest first. Button5
' reads connection settings from a config row into ClsDataAccess3 and, if that connection opens,
' shows frmLabHxOther modally.
Imports MySql.Data.MySqlClient
Public Class frmLabHx
    ''' <summary>
    ''' Holds the lab code last picked in ListView1 and keeps it when nothing is selected, so the
    ''' next lookup reuses the earlier code.
    ''' </summary>
    Dim tmpSEQ As String = ""

    Private Sub frmLabHx_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        '//ListView1
        With ListView1
            ' The code column has width 0, so it stays hidden but can still be read back from the
            ' selected item.
            .Columns.Add("รหัส", 0, HorizontalAlignment.Center)
            .Columns.Add("รายการตรวจ", 600, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        '//ListView2
        With ListView2
            .Columns.Add("รหัส", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ตรวจ", 100, HorizontalAlignment.Left)
            ' A hidden column keeps the raw LABRESULT, while the next column shows the display
            ' text built in DisplayData2.
            .Columns.Add("ผลการตรวจ", 0, HorizontalAlignment.Right)
            .Columns.Add("ผลการตรวจ", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 60, HorizontalAlignment.Right)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        If Not pPID = "" Then
            ShowData()
        End If

    End Sub
    Private Sub ShowData()
        Dim ds As DataSet
        ' Joining to l_labprice limits the list to codes found there, and GROUP BY gives one row
        ' per code. Rows with STATUS_AF '8' are left out, and only LAB_TYPE '0' or '1' is kept.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.LAB_CODE,LAB_DESC", " m_lab A JOIN l_labprice B ON(A.LAB_CODE = B.LAB_CODE) ", "WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "' AND STATUS_AF <> '8' AND LAB_TYPE IN('1','0') GROUP BY A.LAB_CODE ORDER BY A.LAB_CODE")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If

    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)

        Dim row As DataRow
        Dim itemx As ListViewItem
        Dim Item() As String = Nothing
        Dim key As String = ""
        Try
            '//Lab1
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For index = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(index)
                If row("LAB_CODE") <> "" Then
                    itemx = ListView1.Items.Add(row("LAB_CODE"))
                Else
                    itemx = ListView1.Items.Add("")
                End If
                If Not IsDBNull(row("LAB_DESC")) Then
                    itemx.SubItems.Add(row("LAB_DESC"))
                Else
                    itemx.SubItems.Add("")
                End If

                '//Set Color
                If (itemx.Index Mod 2 = 0) Then
                    itemx.BackColor = Color.MintCream
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub ListView1Action()
        Dim ds As DataSet
        Dim itm As ListViewItem
        ' Every selected item overwrites tmpSEQ, so only the last one counts. SubItems(0) is the
        ' item's own text, which is the lab code.
        For i = 0 To ListView1.SelectedItems.Count - 1
            itm = ListView1.SelectedItems(i)
            tmpSEQ = itm.SubItems(0).Text
        Next

        ' The search uses both the code and pPID, so a code from another pPID returns no rows.
        ' DESC on DATE_SERV puts the newest result first.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_lab ", " WHERE LAB_CODE = '" & MySqlHelper.EscapeString(tmpSEQ) & "' AND PID = '" & MySqlHelper.EscapeString(pPID) & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
        Else
            ListView2.Items.Clear()
        End If

    End Sub
    ''' <summary>
    ''' ItemSelectionChanged also calls ListView1Action, so mouse and keyboard selection both
    ''' refresh ListView2.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub

    Private Sub DisplayData2(ByVal ds As DataSet)

        Dim row As DataRow
        Dim itemx As ListViewItem
        Dim Item() As String = Nothing
        Dim key As String
        Cursor.Current = Cursors.WaitCursor
        Try
            '//Lab2
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For index = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(index)
                Dim ds2 As DataSet
                key = ""
                If Not IsDBNull(row("LAB_CODE")) Then
                    itemx = ListView2.Items.Add(row("LAB_CODE"))
                Else
                    itemx = ListView2.Items.Add("-")
                End If
                If Not IsDBNull(row("DATE_SERV")) Then
                    ' The first four characters of DATE_SERV are read as the year and 543 is added
                    ' before the date is parsed with the current culture. For example, "20240115"
                    ' becomes "25670115", which is then shown as day, short month name and year.
                    itemx.SubItems.Add(Date.ParseExact(CDbl(row("DATE_SERV").ToString.Substring(0, 4)) + 543 & row("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    itemx.SubItems.Add("")
                End If
                If Not IsDBNull(row("LABRESULT")) Then
                    itemx.SubItems.Add(row("LABRESULT"))
                Else
                    itemx.SubItems.Add("")
                End If

                ' This only checks whether l_lab_result has entries for the code. If it does, the
                ' result is turned into a name; otherwise the raw LABRESULT is shown as it is.
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_lab_result", " WHERE LAB_CODE = '" & MySqlHelper.EscapeString(row("LAB_CODE").ToString) & "'")
                If ds2.Tables(0).Rows.Count > 0 Then
                    itemx.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LABRESULT(row("LAB_CODE"), row("LABRESULT")))
                Else
                    itemx.SubItems.Add(row("LABRESULT"))
                End If

                If Not IsDBNull(row("LAB_CODE")) Then
                    ' The unit comes from the lab code alone, so every row for one code shows the
                    ' same unit.
                    itemx.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LAB_UNIT(row("LAB_CODE")))
                Else
                    itemx.SubItems.Add("")
                End If

                '//Set Color
                If (itemx.Index Mod 2 = 0) Then
                    itemx.BackColor = Color.Ivory
                End If
            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub ListView1_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        ListView1Action()
    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        contest()
    End Sub
    Private Sub contest()
        Cursor.Current = Cursors.WaitCursor
        Dim mName As String = ""
        Dim mUser As String = ""
        Dim mPass As String = ""
        Dim mPort As String = ""
        Dim mDBName As String = ""

        '//Check Database Host
        Dim dsHost As DataSet
        ' Only the config row with ROWID '01' is used. If it is missing, nothing happens apart
        ' from resetting the cursor.
        dsHost = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If dsHost.Tables(0).Rows.Count > 0 Then
            mName = dsHost.Tables(0).Rows(0).Item("HOST")
            mUser = dsHost.Tables(0).Rows(0).Item("USERNAME")
            mPass = dsHost.Tables(0).Rows(0).Item("PASSWORD")
            mPort = dsHost.Tables(0).Rows(0).Item("PORT")
            mDBName = dsHost.Tables(0).Rows(0).Item("DATABASENAME")

            ' These shared fields must be set before getDB_Conn_db3 is called, because that call
            ' connects using whatever values they hold.
            ClsDataAccess3.G_DBIPServer3 = mName
            ClsDataAccess3.G_DBPortServer3 = mPort
            ClsDataAccess3.G_DBUserName3 = mUser
            ClsDataAccess3.G_DBPassword3 = mPass
            ClsDataAccess3.G_DBName3 = mDBName

            Try
                ' The second form is opened only when the connection succeeds. A False result and
                ' an exception both show the same message and exit without resetting the cursor.
                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3() = True Then
                    Dim frm_cc As New frmLabHxOther
                    frm_cc.ShowDialog()
                Else
                    MessageBox.Show("ไม่สามารถเชื่อมต่อ MyData ได้ !!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            Catch ex As Exception
                MessageBox.Show("ไม่สามารถเชื่อมต่อ MyData ได้ !!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try
        End If

        Cursor.Current = Cursors.Default
    End Sub


End Class
