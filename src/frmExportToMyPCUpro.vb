' Exports a fixed list of database tables to pipe-delimited text files, zips them into a
' time-stamped folder and records each export in a history table. On load the form sets up two
' list views and restores the last export folder from the XML configuration. It then lists the
' tables named in l_mypcu_send and the send history from r_mypcu_send. cmdSend_Click drives the
' export: it resets every table's status, checks r_check43, writes each table through Exp_DataANSI
' and marks it sent, then zips and deletes the text files. It finally inserts a history row, saves
' the folder back to the configuration and opens it in Explorer.
Imports System.IO

Public Class frmExportToMyPCUpro
    Dim tmpFolder As String = ""
    ''' <summary>
    ''' Folder name for one export run, a yyyyMMddHHmmss stamp set in cmdSend_Click; it is used both
    ''' as the sub-folder under TextBox1 and in the zip file name.
    ''' </summary>
    Dim tmpFolder1 As String = ""
    Dim tmpFileName As String = ""
    Dim Path As String = ""
    ''' <summary>
    ''' Shared by two paths: cmdSend_Click puts the new history ROWID here, and ListView2Action
    ''' overwrites it with the ROWID of the selected history row.
    ''' </summary>
    Dim tmpRowID As String = ""
    Dim tmpAmountFile As String = ""
    Dim tmpAmount As String = ""
    ''' <summary>
    ''' Folder of the last history row picked in ListView2, in backslash form; ListView2_DoubleClick
    ''' opens it.
    ''' </summary>
    Dim tmpPath As String = ""
    ''' <summary>
    ''' Send stays disabled until a folder is chosen, and the date-range panel stays disabled until
    ''' optUpdate is clicked.
    ''' </summary>
    Private Sub frmExportToMyPCUpro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdSend.Enabled = False
        Panel2.Enabled = False
        With ListView1
            'เพิ่ม Columns ให้กับ ListView
            .Columns.Add("", 20, HorizontalAlignment.Center)
            .Columns.Add("รายการที่ส่ง", 250, HorizontalAlignment.Left)
            .Columns.Add("วันที่ปรับปรุงข้อมูล", 100, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            'เพิ่ม header ให้กับ ListView
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ส่ง", 150, HorizontalAlignment.Center)
            .Columns.Add("ชื่อไฟล์ที่ส่ง", 200, HorizontalAlignment.Center)
            .Columns.Add("ประเภท", 100, HorizontalAlignment.Center)
            .Columns.Add("ตำแหน่งไฟล์", 200, HorizontalAlignment.Left)
            .Columns.Add("ผู้จัดทำ", 180, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        Try
            Dim XDoc As New Xml.XmlDocument
            XDoc.XmlResolver = Nothing
            ' Child node 10 of the first DBMS node holds the export folder last used;
            ' cmdSend_Click writes the same node back after a successful send.
            XDoc.Load(ClsVariableShare.XmlConfigImport)
            Dim XNode As Xml.XmlNodeList = XDoc.SelectNodes("/Configuration/Configurations/DBMS")
            TextBox1.Text = XNode(0).ChildNodes(10).InnerText.ToString
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        ShowData()
        ShowDataSend()
    End Sub
    ''' <summary>
    ''' Fills the history list, newest first; with CheckBox1 ticked every row is shown, otherwise
    ''' only the latest 20.
    ''' </summary>
    Private Sub ShowDataSend()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        If CheckBox1.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " r_mypcu_send ", " ORDER BY DATE_SEND DESC  ")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " r_mypcu_send ", " ORDER BY DATE_SEND DESC LIMIT 20 ")
        End If

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData3(ds)
            ' The "#,##0" format groups thousands, so 1234 rows show as "1,234".
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView2.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub DisplayData3(ByVal ds As DataSet)
        Dim arr() As String = Nothing
        Try
            ListView2.Items.Clear()

            For I As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow
                dr = ds.Tables(0).Rows(I)

                Dim lvi As ListViewItem = ListView2.Items.Add(dr("ROWID")) ' เก็บ ID
                ' DATE_SEND is stored with the Christian-era year. The first four characters plus
                ' 543 are parsed in the current culture. For example, "20240115103000" becomes
                ' 2567 followed by "0115103000", which is parsed as yyyyMMddHHmmss.
                If Not IsDBNull(dr("DATE_SEND")) Then lvi.SubItems.Add(Date.ParseExact((dr("DATE_SEND").ToString.Substring(0, 4) + 543) & dr("DATE_SEND").ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")) Else lvi.SubItems.Add("")
                If Not IsDBNull(dr("FILENAME")) Then lvi.SubItems.Add(dr("FILENAME")) Else lvi.SubItems.Add("")
                If Not IsDBNull(dr("TYPE")) Then lvi.SubItems.Add(dr("TYPE")) Else lvi.SubItems.Add("0")
                ' PATH is saved with forward slashes by cmdSend_Click, so it is turned back into a
                ' Windows path here for display and for Explorer.
                If Not IsDBNull(dr("PATH")) Then lvi.SubItems.Add(dr("PATH").ToString.Replace("/", "\")) Else lvi.SubItems.Add("0")
                ' Each row with a USER_REC makes one extra lookup call to get the user's name.
                If Not IsDBNull(dr("USER_REC")) Then lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_USERID(dr("USER_REC"))) Else lvi.SubItems.Add("")

                ' Even-indexed rows get a tinted background, giving alternate row shading.
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub ShowData()
        ' Adding a number to ROWID sorts the tables by their numeric ROWID value.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_mypcu_send", " ORDER BY ROWID+1  ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
        End If
    End Sub

    ''' <summary>
    ''' Draws the table list without status icons; DisplayData2 draws the same list with an icon for
    ''' tables already exported.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim arr() As String = Nothing
        Dim last_dDate As String = ""
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For I As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow
                dr = ds.Tables(0).Rows(I)
                Dim lvi As ListViewItem
                lvi = ListView1.Items.Add("")
                If Not IsDBNull(dr("TABLE_DESC")) Then lvi.SubItems.Add(dr("TABLE_DESC")) Else lvi.SubItems.Add("")
                If Not IsDBNull(dr("D_UPDATE")) Then
                    If dr("D_UPDATE") <> "" Then
                        ' The time stamp is shown only when CheckDate returns True for the
                        ' dd/MM/yyyy form of the first eight characters. Those characters have 543
                        ' added to the year, as in DisplayData3.
                        If CheckDate(Date.ParseExact((dr("D_UPDATE").ToString.Substring(0, 4) + 543) & dr("D_UPDATE").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = False Then
                            lvi.SubItems.Add("")
                        Else
                            ' Substring(4, 10) takes the month, day and time digits that follow
                            ' the four-digit year.
                            lvi.SubItems.Add(Date.ParseExact((dr("D_UPDATE").ToString.Substring(0, 4) + 543) & dr("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                        End If
                    Else
                        lvi.SubItems.Add("")
                    End If
                Else
                    lvi.SubItems.Add("")
                End If

                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' If the dialog is cancelled, SelectedPath can come back empty, and the Send button is
        ' then left as it was.
        FolderBrowserDialog1.ShowDialog()
        TextBox1.Text = FolderBrowserDialog1.SelectedPath
        If TextBox1.Text <> "" Then
            cmdSend.Enabled = True
        Else
            cmdSave.Enabled = True
        End If
    End Sub

    Private Sub optAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.Click
        Panel2.Enabled = False
    End Sub

    Private Sub optUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUpdate.Click
        Panel2.Enabled = True
    End Sub

    Private Sub cmdSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSend.Click
        Cursor.Current = Cursors.WaitCursor
        ' Every table is marked unsent before the check, so a refused send also leaves all
        ' statuses at '0'.
        ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("l_mypcu_send", "STATUS = '0' ")
        Dim dsRow As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " r_check43 ", " ")
        ' The export goes ahead only when r_check43 returns at least 43 rows.
        If dsRow.Tables(0).Rows.Count < 43 Then
            MessageBox.Show("ไม่สามารถดำเนินการได้ กรุณาไปตรวจสอบข้อมูลทั้งหมดก่อนส่ง!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Me.tmpFolder1 = Now.ToString("yyyyMMddHHmmss")
        tmpFileName = "MyPCU_" & vHcode & "_" & tmpFolder1
        System.IO.Directory.CreateDirectory(TextBox1.Text & "\" & tmpFolder1)

        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("TABLE_SEND", "l_mypcu_send", " ORDER BY ROWID")
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim tmpTable_Send As String
                tmpTable_Send = ds.Tables(0).Rows(i).Item("TABLE_SEND")

                ' One text file per table, named after TABLE_SEND, inside the run folder.
                Path = TextBox1.Text & "\" & tmpFolder1 & "\" & tmpTable_Send & ".txt"
                Exp_DataANSI(Path, tmpTable_Send)

                ' Marks this table sent and redraws ListView1 at once, so the icon list shows
                ' progress while the loop runs.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_mypcu_send", "STATUS = '1'", " TABLE_SEND = '" & tmpTable_Send & "' ")
                ShowData2()
                ListView1.Refresh()
            Next
        End If
        '------------------------------------ zip file----------------------------------
        Dim z As New ComponentAce.Compression.ZipForge.ZipForge
        If System.IO.Directory.Exists(TextBox1.Text & "\" & tmpFolder1) Then

            Try
                With z
                    ' The archive is created inside the same run folder as
                    ' MyPCU_<hcode>_<stamp>.zip.
                    .FileName = TextBox1.Text & "\" & tmpFolder1 & "\" & tmpFileName & ".zip"

                    .OpenArchive(IO.FileMode.Create)

                    ' With BaseDir set to the run folder, AddFiles takes bare file names, so the
                    ' archive holds no folder paths.
                    .BaseDir = TextBox1.Text & "\" & tmpFolder1 & "\"

                    For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                        Dim tmpTable_Send As String
                        tmpTable_Send = ds.Tables(0).Rows(i).Item("TABLE_SEND")
                        .AddFiles(tmpTable_Send & ".txt")
                        ' Each text file is deleted right after it is added, so the run folder
                        ' ends up holding the zip.
                        System.IO.File.Delete(TextBox1.Text & "\" & tmpFolder1 & "\" & tmpTable_Send & ".txt")

                    Next
                    .CloseArchive()
                End With
            Catch ex As ComponentAce.Compression.Archiver.ArchiverException
                ' Archive errors are only written to the console; the history row below is still
                ' inserted.
                Console.WriteLine("Message: {0} Error code: {1}", ex.Message, ex.ErrorCode)
                Console.ReadLine()
            End Try

        End If
        ' Adding 0 makes MAX compare ROWID as a number. The next ID is that maximum plus 1, so
        ' with IDs up to 9 the new row gets "10", and an empty table gives "1".
        Dim dsCOUNT_AMOUNT As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" MAX(ROWID+0) AS AMOUNT", "r_mypcu_send", "")
        If Not IsDBNull(dsCOUNT_AMOUNT.Tables(0).Rows(0).Item("AMOUNT")) Then
            tmpRowID = CStr(CInt(dsCOUNT_AMOUNT.Tables(0).Rows(0).Item("AMOUNT")) + 1)
        Else
            tmpRowID = "1"
        End If
        Dim tmpType As String = ""
        If optAll.Checked = True Then
            ' The TYPE column records either the word for "all" or the chosen date range as text.
            tmpType = "ทั้งหมด"
        ElseIf optUpdate.Checked = True Then
            tmpType = DateTimePicker1.Value.ToString("dd/MM/yyyy") & " - " & DateTimePicker2.Value.ToString("dd/MM/yyyy")
        End If
        ' MySQL_Sysdate is called twice: once for the year, less 543, and once for the ten digits
        ' after it. A value starting 25670115103000 is stored as 20240115103000.
        Dim sysdate As String = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        ' Quotes in the folder are doubled for the SQL text. The Replace call turns every
        ' backslash in the FILE_AMOUNT and PATH values into a forward slash before they are
        ' stored.
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_mypcu_send (ROWID,FILENAME,DATE_SEND,TYPE,FILE_AMOUNT,PATH,USER_REC)", "'" & tmpRowID & "','" & tmpFileName & ".zip" & "','" & sysdate & "','" _
                                        & tmpType & "','" & (tmpAmountFile & "','" & TextBox1.Text.Replace("'", "''") & "\" & tmpFolder1).ToString.Replace("\", "/") & "','" & vUSERID & "'")

        ShowDataSend()
        Dim Xdoc As New Xml.XmlDocument
        Xdoc.XmlResolver = Nothing
        Xdoc.Load(ClsVariableShare.XmlConfigImport)
        Dim XNode As Xml.XmlNodeList = Xdoc.SelectNodes("/Configuration/Configurations/DBMS")
        ' Saving the folder here lets the next Load fill TextBox1 with it.
        XNode(0).ChildNodes(10).InnerText = TextBox1.Text
        Xdoc.Save(ClsVariableShare.XmlConfigImport)
        Dim oProcess As New Process
        oProcess.StartInfo.FileName = "explorer.exe"
        oProcess.StartInfo.Arguments = """" & TextBox1.Text & "\" & tmpFolder1 & """"
        oProcess.Start()
        ' The form waits until the Explorer process exits before the cursor is reset.
        oProcess.WaitForExit()
        oProcess.Close()
        oProcess.Dispose()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Writes every row of one table as a line of field values joined by "|", using the system's
    ''' default ANSI code page. The columns come from TABLE_FIELD, and the date column used for
    ''' filtering comes from FIELD_DATE in l_mypcu_send.
    ''' </summary>
    Private Sub Exp_DataANSI(ByVal Path As String, ByVal strTable As String)
        Dim strdot As String = ""
        Dim objWriter As New System.IO.StreamWriter(Path, False, System.Text.Encoding.Default)
        Dim ds As New DataSet
        Dim dsT As New DataSet
        Dim dsField As New DataSet

        Dim strFieldSQL As String = ""
        Dim dtTable As New DataTable
        Dim strField As String = ""
        Dim strValue As String = ""

        dsT = ClsBusiness.Lc_Business.SELECT_TABLE("TYPE_SEND,TABLE_SEND,TABLE_FIELD,FIELD_DATE", "l_mypcu_send", "  WHERE TABLE_SEND = '" & strTable & "' ")
        strField = dsT.Tables(0).Rows(0).Item("TABLE_FIELD")
        If Not IsDBNull(dsT.Tables(0).Rows(0).Item("FIELD_DATE")) Then
            strValue = dsT.Tables(0).Rows(0).Item("FIELD_DATE")
        End If
        ' A TYPE_SEND of "0" exports every row of the table; any other value limits the export to
        ' STATUS_AF = '1' rows.
        Dim tmpType As String = dsT.Tables(0).Rows(0).Item("TYPE_SEND")
        Try
            ClsDataAccess.Lc_DataAcc.getDB_Conn()
            If optAll.Checked = True Then
                If tmpType = "0" Then
                    dsField = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strField, strTable, " ")
                Else
                    dsField = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strField, strTable, " WHERE STATUS_AF = '1' ")
                End If

            ElseIf optUpdate.Checked = True Then
                If tmpType = "0" Then
                    dsField = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strField, strTable, " ")
                Else
                    ' In update mode, a row is included when its FIELD_DATE column falls in the
                    ' picked range, or its D_UPDATE falls between the start date followed by
                    ' 000000 and the end date followed by 999999. The picker years have 543
                    ' subtracted, so a value rendered "25670115" becomes 20240115.
                    dsField = ClsBusiness.Lc_Business.Select_EXPORT_TEXT(strField, strTable, " WHERE ((" & strValue & " >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND " & strValue & " <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") OR (D_UPDATE >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000 AND D_UPDATE <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999)) AND STATUS_AF = '1' ")
                End If

            End If

            dtTable = dsField.Tables(0)
            For Each row As DataRow In dtTable.Rows
                'เพิ่มช่องนี้
                For Each field As Object In row.ItemArray
                    'เพิ่มช่องนี้
                    'HCODE|HOSPCODE|PID|PERSONCODE|DATE_SERV|SEQ|.............
                    objWriter.Write(strdot)
                    ' The separator is written before every field except the first, so lines carry
                    ' no leading or trailing "|". For example, three fields A, B and C give
                    ' "A|B|C".
                    strdot = "|"
                    objWriter.Write(field)
                Next
                ' Resetting the separator makes the next row start without a leading "|".
                strdot = ""
                objWriter.WriteLine()
            Next
        Catch e As Exception
            ' Errors are only written to the console; the writer is still closed below, leaving
            ' whatever lines were written.
            Console.Write("ERROR: " + e.Message)
        Finally
        End Try

        objWriter.Close()
        objWriter.Dispose()
        dtTable.Dispose()

    End Sub
    Private Sub ShowData2()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_mypcu_send", " ORDER BY ROWID+1  ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
        Else
        End If
    End Sub
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim arr() As String = Nothing
        Dim last_dDate As String = ""
        ListView1.SmallImageList = ImageList1
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For I As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow
                dr = ds.Tables(0).Rows(I)
                Dim lvi As ListViewItem
                ' Tables with STATUS '1' get image 0 from ImageList1, marking them as exported in
                ' this run.
                If dr("STATUS") = "1" Then
                    lvi = ListView1.Items.Add("", 0)
                Else
                    lvi = ListView1.Items.Add("")
                End If

                If Not IsDBNull(dr("TABLE_DESC")) Then lvi.SubItems.Add(dr("TABLE_DESC")) Else lvi.SubItems.Add("")
                If Not IsDBNull(dr("D_UPDATE")) Then
                    If dr("D_UPDATE") <> "" Then

                        If CheckDate(Date.ParseExact((dr("D_UPDATE").ToString.Substring(0, 4) + 543) & dr("D_UPDATE").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = False Then

                            lvi.SubItems.Add("")
                        Else
                            lvi.SubItems.Add(Date.ParseExact((dr("D_UPDATE").ToString.Substring(0, 4) + 543) & dr("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                        End If
                    Else
                        lvi.SubItems.Add("")
                    End If
                Else
                    lvi.SubItems.Add("")
                End If
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub ListView2Action()
        ' When several rows are selected, the last one wins; when none is selected, tmpRowID and
        ' tmpPath keep their earlier values.
        For i As Integer = 0 To Me.ListView2.SelectedItems.Count - 1
            Dim dr As ListViewItem = ListView2.SelectedItems(i)
            tmpRowID = dr.SubItems(0).Text  'rowid
            ' Sub-item 4 is the folder column, already converted to backslashes by DisplayData3.
            tmpPath = dr.SubItems(4).Text
        Next
        If tmpRowID <> "" Then
            Dim ds As DataSet

        End If
    End Sub

    Private Sub ListView2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.Click
        ListView2Action()
        ' Redraws the table list with status icons after a history row is clicked.
        ShowData2()
    End Sub

    Private Sub ListView2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView2.DoubleClick
        ListView2Action()
        Dim oProcess As New Process
        oProcess.StartInfo.FileName = "explorer.exe"
        ' The folder is quoted so paths with spaces reach Explorer as one argument.
        oProcess.StartInfo.Arguments = """" & tmpPath & """"
        oProcess.Start()
        oProcess.WaitForExit()
        oProcess.Close()
        oProcess.Dispose()
    End Sub

    Private Sub CheckBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.Click
        ' Reloads the history so the CheckBox1 setting (all rows or the latest 20) takes effect.
        ShowDataSend()
    End Sub
End Class
