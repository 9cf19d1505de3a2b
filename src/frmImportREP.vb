''' <summary>
''' Lets the user browse local drives and folders in a tree, list a folder's visible files, tick
''' some, and import them into the database. Drives are loaded once when the form loads. Folders are
''' filled in each time a node expands, and selecting a node lists its files and writes its path
''' into the status bar. The import joins that status-bar path with each ticked file name, passes
''' the bytes through Decrypt, opens the result as a ZIP and reads its first entry as XML into a
''' DataSet. Rows are counted by STATUS into the count boxes, then written to m_eclaim_rep_ip or
''' m_eclaim_rep_op depending on the file name, with SqlValue and SqlIdentifier used to build the
''' SQL text.
''' </summary>
Public Class frmImportREP
    ''' <summary>
    ''' Fills LstFiles with the non-hidden files directly inside PathName, without subfolders; .exe
    ''' files get image 3 and all other files get image 2.
    ''' </summary>
    Private Sub GetFiles(ByVal PathName As String)
        Dim curImageIndex As Integer = 2
        LstFiles.Items.Clear()
        Dim files As String() = IO.Directory.GetFiles(PathName)
        For i As Integer = 0 To files.Length - 1
            Dim f As String = files(i)
            If (IO.File.GetAttributes(f) And IO.FileAttributes.Hidden) = 0 Then
                Dim li As New ListViewItem
                If f.ToLower.EndsWith(".exe") = True Then
                    curImageIndex = 3
                Else
                    curImageIndex = 2
                End If
                With li
                    .ImageIndex = curImageIndex
                    ' Directory.GetFiles already returns full paths, so Path.Combine returns f
                    ' unchanged: Tag holds the full path and Text holds only the file name.
                    .Tag = IO.Path.Combine(PathName, f)
                    .Text = New IO.FileInfo(f).Name
                End With
                LstFiles.Items.Add(li)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Replaces the children of the given node with one node per non-hidden subdirectory of the
    ''' folder in its Tag. Each child gets a blank placeholder child so the tree shows an expander
    ''' before that folder is read. Tv1_BeforeExpand calls this method again on expansion, and the
    ''' Clear at the start drops the placeholder. Any exception, such as a folder that cannot be
    ''' listed, ends the loop silently and keeps the children added so far.
    ''' </summary>
    Private Sub GetFolders(ByVal PathName As TreeNode)
        PathName.Nodes.Clear()
        Dim dpath = New IO.DirectoryInfo(PathName.Tag)
        Dim aChildNodeList As IO.DirectoryInfo
        Dim childNode As TreeNode
        Try
            For Each aChildNodeList In dpath.GetDirectories()
                childNode = New TreeNode
                With childNode
                    .ImageIndex = 1
                    .SelectedImageIndex = 1
                    .Tag = aChildNodeList.FullName
                    .Text = aChildNodeList.Name.ToString()
                    .Nodes.Add("")
                End With
                ' Reusing dpath does not disturb the loop, because GetDirectories was called once
                ' and the loop walks that array.
                dpath = New IO.DirectoryInfo(childNode.Tag)
                If (dpath.Attributes And IO.FileAttributes.Hidden) = 0 Then
                    PathName.Nodes.Add(childNode)
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Adds one root node per ready drive, labelled with its volume label or, when that is empty,
    ''' its root name such as "C:\". Tag keeps the root path that GetFolders and GetFiles read.
    ''' Drives that are not ready are skipped. The single-space child is the placeholder that makes
    ''' the node expandable.
    ''' </summary>
    Private Sub GetDrives()
        Dim curDriveInfo As IO.DriveInfo
        Dim driveLabel As String
        Dim driveNode As TreeNode
        For Each curDriveInfo In IO.DriveInfo.GetDrives()
            If curDriveInfo.IsReady Then
                driveLabel = curDriveInfo.VolumeLabel
                If String.IsNullOrEmpty(driveLabel) Then
                    driveLabel = curDriveInfo.Name
                End If
                driveNode = New TreeNode
                With driveNode
                    .ImageIndex = 0
                    .SelectedImageIndex = 0
                    .Text = driveLabel
                    .Nodes.Add(" ")
                    .Tag = curDriveInfo.Name
                End With
                Tv1.Nodes.Add(driveNode)
            End If
        Next
    End Sub

    Private Sub frmImportREP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetDrives()
    End Sub

    ''' <summary>
    ''' Children are rebuilt on every expand, so the tree shows the disk as it is at that moment.
    ''' </summary>
    Private Sub Tv1_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles Tv1.BeforeExpand
        GetFolders(e.Node)
        sbr1.Text = e.Node.Tag
    End Sub

    ''' <summary>
    ''' cmdImport_Click builds file paths from sbr1.Text, so the status text must still name the
    ''' folder whose files are listed when Import is pressed; expanding another node afterwards
    ''' changes it.
    ''' </summary>
    Private Sub Tv1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Tv1.AfterSelect
        GetFiles(e.Node.Tag)
        sbr1.Text = e.Node.Tag
    End Sub

    Private Sub LstFiles_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstFiles.SelectedIndexChanged
        Dim item As New ListViewItem
        For Each item In LstFiles.SelectedItems
        Next
    End Sub

    ''' <summary>
    ''' Imports each ticked file in list order and updates the five count boxes after every file. At
    ''' the end it fills empty date columns in both tables. An exception in any file shows its text
    ''' and stops the loop, and database writes already made for earlier rows stay in place.
    ''' </summary>
    Private Sub cmdImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdImport.Click
        '=== clear value ============
        txtFileNum.Text = "0"
        txtSumReccord.Text = "0"
        txtResult.Text = "0"
        txtNotResult.Text = "0"
        txtDelayEpac.Text = "0"
        txtFileNum.Refresh()
        txtSumReccord.Refresh()
        txtResult.Refresh()
        txtNotResult.Refresh()
        txtDelayEpac.Refresh()
        '=============================

        Dim ms As New IO.MemoryStream
        Dim ds As New DataSet
        Dim dtt As DataTable
        Dim FNum As Integer = 0
        Dim SumReccord As Integer = 0
        Dim ResultY As Integer = 0
        Dim ResultN As Integer = 0
        Dim DelayEpac As Integer = 0
        Dim i As Integer

        '== เปลียน cursor เป็น WaitCursor ==
        Cursor.Current = Cursors.WaitCursor

        Try
            For Each it As ListViewItem In LstFiles.CheckedItems
                dtt = New DataTable
                ' The path is the status-bar folder plus the item's visible name, not the full
                ' path kept in the item's Tag.
                Dim fn As String = sbr1.Text & "\" & it.SubItems(0).Text
                Dim finfo As New IO.FileInfo(fn)
                Dim fstream As IO.FileStream = finfo.OpenRead
                Dim flen As Long = fstream.Length

                ' The array has flen elements (upper bound flen - 1); an empty file gives an empty
                ' array.
                Dim abin(flen - 1) As Byte
                fstream.Read(abin, 0, flen)
                fstream.Close()

                '''''''''' ถอดรหัสข้อมูล ''''''''''''
                Dim bDeCrypt As Byte() = Decrypt(abin)

                ms = New IO.MemoryStream
                ms.Write(bDeCrypt, 0, bDeCrypt.Length)

                ' Only the first ZIP entry is read as the REP XML.
                Dim sZipFile As New ICSharpCode.SharpZipLib.Zip.ZipFile(ms)
                Dim instrm As IO.Stream = sZipFile.GetInputStream(0)
                ' Archives with more entries than expected are rejected: names containing "NHSO"
                ' may hold up to 16 entries, all others up to 3. A rejected file shows a message
                ' and leaves the whole import, and Finally still closes ms.
                If it.SubItems(0).Text.Contains("NHSO") Then
                    If sZipFile.Count() > 16 Then
                        MessageBox.Show("ไฟล์ที่นำเข้าผิดประเภท กรุณานำไฟล์ตอบกลับ(REP)นำเข้าใหม่อีกครั้ง")
                        Exit Sub
                    End If
                Else
                    If sZipFile.Count() > 3 Then
                        MessageBox.Show("ไฟล์ที่นำเข้าผิดประเภท กรุณานำไฟล์ตอบกลับ(REP)นำเข้าใหม่อีกครั้ง")
                        Exit Sub
                    End If
                End If

                ' Clear removes the rows left by the previous file but keeps the tables, so the
                ' rows counted below come only from this file.
                ds.Clear()
                dtt.Reset()
                ds.ReadXml(instrm)
                dtt = ds.Tables(0)

                FNum = FNum + 1
                SumReccord = SumReccord + dtt.Rows.Count
                ' STATUS '4' counts toward txtResult, '3' or 'Y' toward txtNotResult and 'Z'
                ' toward txtDelayEpac. Other values count only in the record total, so the three
                ' boxes may add up to less than it.
                ResultY = ResultY + dtt.Select("STATUS = '4'").Length
                ResultN = ResultN + dtt.Select("STATUS in ('3','Y')").Length
                DelayEpac = DelayEpac + dtt.Select("STATUS = 'Z'").Length

                txtFileNum.Text = FNum.ToString
                txtSumReccord.Text = SumReccord.ToString
                txtResult.Text = ResultY.ToString
                txtNotResult.Text = ResultN.ToString
                txtDelayEpac.Text = DelayEpac.ToString

                txtFileNum.Refresh()
                txtSumReccord.Refresh()
                txtResult.Refresh()
                txtNotResult.Refresh()
                txtDelayEpac.Refresh()

                ProgressBar1.Maximum = 100
                ProgressBar1.Value = 0

                ' Characters 18 and 19 of the file name (zero-based index 17) choose the target
                ' table: "IP" goes to m_eclaim_rep_ip, "OP" to m_eclaim_rep_op, and anything else
                ' is counted but not written. A name shorter than 19 characters throws here and
                ' ends the import through the Catch.
                If it.SubItems(0).Text.Substring(17, 2) = "IP" Then
                    If dtt.Rows.Count > 0 Then
                        '' Update REP จากไฟล์
                        Dim chkData As DataSet
                        For i = 0 To dtt.Rows.Count - 1
                            ' Each row is keyed by ECLAIM_NO. A row not yet in the table is first
                            ' inserted with the key columns only, then each XML column except
                            ' ECLAIM_NO is written with its own UPDATE. A file with 20 columns
                            ' therefore costs one SELECT, possibly one INSERT and 19 UPDATEs per
                            ' row.
                            chkData = ClsBusiness.Lc_Business.SELECT_TABLE(" ECLAIM_NO ", "m_eclaim_rep_ip ", " WHERE ECLAIM_NO = '" & SqlValue(dtt.Rows(i).Item("ECLAIM_NO")) & "' ")
                            If chkData.Tables(0).Rows.Count = 0 Then
                                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_eclaim_rep_ip (REP,TRAN_ID,ECLAIM_NO,HCODE,HN,PID,FILENAME_SEND)", "'" & _
                                    SqlValue(dtt.Rows(i).Item("REP")) & "'," & _
                                    "'" & SqlValue(dtt.Rows(i).Item("TRAN_ID")) & "'," & _
                                    "'" & SqlValue(dtt.Rows(i).Item("ECLAIM_NO")) & "'," & _
                                    "'" & SqlValue(dtt.Rows(i).Item("HCODE")) & "'," & _
                                    "'" & SqlValue(dtt.Rows(i).Item("HN")) & "'," & _
                                    "'" & SqlValue(dtt.Rows(i).Item("PID")) & "'," & _
                                    "'" & SqlValue(dtt.Rows(i).Item("FILENAME_SEND")) & "'" & _
                                    "")
                            End If

                            Dim ColCount As Integer = ds.Tables(0).Columns.Count
                            For col As Integer = 0 To ds.Tables(0).Columns.Count - 1
                                Dim column As String = ds.Tables(0).Columns(col).ToString()
                                ' ECLAIM_NO is the WHERE key, so it is left out of the SET list.
                                If column = "ECLAIM_NO" Then
                                    '' ข้ามการ Update ECLAIM_NO
                                Else
                                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_eclaim_rep_ip", " " & SqlIdentifier(column) & "='" & SqlValue(dtt.Rows(i)("" & column & "")) & "'", " ECLAIM_NO = '" & SqlValue(dtt.Rows(i).Item("ECLAIM_NO")) & "'")
                                End If
                            Next
                            ' The / operator gives a Double that is rounded when it is assigned;
                            ' with 3 rows the bar shows 33, 67, then 100.
                            Me.ProgressBar1.Value = (((i + 1) * 100) / dtt.Rows.Count)
                            Me.ProgressBar1.Refresh()
                        Next i
                        ProgressBar1.Value = 100
                    End If
                ElseIf it.SubItems(0).Text.Substring(17, 2) = "OP" Then
                    If dtt.Rows.Count > 0 Then
                        '' Update REP จากไฟล์
                        Dim chkData As DataSet
                        For i = 0 To dtt.Rows.Count - 1
                            chkData = ClsBusiness.Lc_Business.SELECT_TABLE(" ECLAIM_NO ", "m_eclaim_rep_op ", " WHERE ECLAIM_NO = '" & SqlValue(dtt.Rows(i).Item("ECLAIM_NO")) & "' ")
                            If chkData.Tables(0).Rows.Count = 0 Then
                                ' The OP insert carries fewer key columns than the IP one; the
                                ' remaining columns arrive through the per-column updates below.
                                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_eclaim_rep_op (REP,TRAN_ID,ECLAIM_NO)", "'" & _
                                    SqlValue(dtt.Rows(i).Item("REP")) & "'," & _
                                    "'" & SqlValue(dtt.Rows(i).Item("TRAN_ID")) & "'," & _
                                    "'" & SqlValue(dtt.Rows(i).Item("ECLAIM_NO")) & "'" & _
                                    "")
                            End If

                            Dim ColCount As Integer = ds.Tables(0).Columns.Count
                            For col As Integer = 0 To ds.Tables(0).Columns.Count - 1
                                Dim column As String = ds.Tables(0).Columns(col).ToString()
                                If column = "ECLAIM_NO" Then
                                    '' ข้ามการ Update ECLAIM_NO
                                Else
                                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_eclaim_rep_op", " " & SqlIdentifier(column) & "='" & SqlValue(dtt.Rows(i)("" & column & "")) & "'", " ECLAIM_NO = '" & SqlValue(dtt.Rows(i).Item("ECLAIM_NO")) & "'")
                                End If
                            Next
                            Me.ProgressBar1.Value = (((i + 1) * 100) / dtt.Rows.Count)
                            Me.ProgressBar1.Refresh()
                        Next i
                        ProgressBar1.Value = 100
                    End If
                End If
            Next
            ' Runs only after every file has been imported without an exception. Rows whose
            ' DATE_SERV or DATE_ADM is NULL or empty get a value computed from DATEADM minus the
            ' fixed offset, and IFNULL is evaluated by the database.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_eclaim_rep_op", "DATE_SERV = DATEADM-5430000", " IFNULL(DATE_SERV,'') = ''")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_eclaim_rep_ip", "DATE_ADM = DATEADM-5430000", " IFNULL(DATE_ADM,'') = ''")
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "ข้อผิดพลาด")
        Finally
            ms.Close()
        End Try

        ' DoEvents lets the form repaint the final counts and progress bar before the modal
        ' message box appears.
        Application.DoEvents()

        MessageBox.Show("นำเข้าผลการตรวจสอบข้อมูลแล้ว", "ผลการทำงาน")

        '== เปลียน cursor เป็น Default ==
        Cursor.Current = Cursors.Default

    End Sub
    Public Function CheckElement(ByVal doc As XDocument, ByVal name As XName) As Boolean
        Return doc.Descendants(name).Any()
    End Function

    ''' <summary>
    ''' Sets every file's check mark to match the ChkAll box, so unticking it clears all ticks.
    ''' </summary>
    Private Sub ChkAll_Click(sender As Object, e As EventArgs) Handles ChkAll.Click
        If ChkAll.Checked Then
            For Z As Integer = 0 To LstFiles.Items.Count - 1
                LstFiles.Items(Z).Checked = True
            Next
        Else
            For Z As Integer = 0 To LstFiles.Items.Count - 1
                LstFiles.Items(Z).Checked = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' Makes text fit inside a single-quoted SQL literal by doubling backslashes and single quotes;
    ''' for example, a'b\c becomes a''b\\c. Nothing or DBNull becomes an empty string through
    ''' Convert.ToString.
    ''' </summary>
    Private Function SqlValue(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Wraps a column name in backticks and doubles any backtick inside it, so names taken from the
    ''' XML are quoted as identifiers; for example, a`b becomes `a``b`.
    ''' </summary>
    Private Function SqlIdentifier(ByVal name As String) As String
        Return "`" & Convert.ToString(name).Replace("`", "``") & "`"
    End Function
End Class
