' Exports the checked tables to text files in a new timestamped folder under the folder in
' TextBox1, then zips them. It either zips a subfolder of the files with ZipForge or writes a flat
' SharpZipLib zip. Each send is then logged in r_files_send and r_files_send_detail, and the grid
' is refreshed with ShowData. Explorer opens on the output folder, and the chosen folder is saved
' back to the import XML configuration. The Exp_Data* writers are chosen by the encoding
' checkboxes and write to the shared Path field.
Imports System.IO
Imports System.Xml
Imports ComponentAce.Compression.Archiver
Imports ComponentAce.Compression.ZipForge

Partial Public Class frmExport43
    Inherits System.Windows.Forms.Form


    Private Sub cmdSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSend.Click
        Cursor.Current = Cursors.WaitCursor
        ' The timestamp is 14 digits (year, month, day, hour, minute, second). It names both the
        ' output folder and, with the "F43_" prefix and vHcode, the zip and its inner folder.
        tmpFolder1 = Date.Now.ToString("yyyyMMddHHmmss")
        tmpFileName = "F43_" & vHcode & "_" & tmpFolder1
        ' This branch writes every file into an inner folder named tmpFileName, so the archive
        ' holds that folder rather than loose files.
        If chkZipFolder.Checked = True Then
            IO.Directory.CreateDirectory(TextBox1.Text & "\" & tmpFolder1)
            IO.Directory.CreateDirectory(TextBox1.Text & "\" & tmpFolder1 & "\" & tmpFileName)
            For Each itm As ListViewItem In Me.ListView1.Items
                If itm.Checked = True Then
                    Dim tblName As String = itm.SubItems(0).Text.ToLower
                    ' The table name is lowercased for the export call but uppercased in the file
                    ' name.
                    Path = TextBox1.Text & "\" & tmpFolder1 & "\" & tmpFileName & "\" & tblName.ToUpper & ".txt"
                    If chkUTF8.Checked = True Then
                        If chkNHSO.Checked = True Then
                            ' The chkNHSO variant of the UTF-8 writer is chosen only in this
                            ' zipped-folder branch.
                            Call Exp_DataUTF8_2(Path, tblName)
                        Else
                            Call Exp_DataUTF8(Path, tblName)
                        End If
                    ElseIf chkANSI.Checked = True Then
                        Call Exp_DataANSI(Path, tblName)
                    ElseIf chkNOEdcode.Checked = True Then
                        Call Exp_DataNoencode(Path, tblName)
                    End If
                End If
            Next
            Dim zipForgeObj As ZipForge = New ZipForge()
            If IO.Directory.Exists(TextBox1.Text & "\" & tmpFolder1 & "\" & tmpFileName) Then
                Try
                    ' With BaseDir set to the timestamp folder, entry paths are stored relative to
                    ' it, so they start with the tmpFileName folder.
                    zipForgeObj.FileName = TextBox1.Text & "\" & tmpFolder1 & "\" & tmpFileName & ".zip"
                    zipForgeObj.OpenArchive(FileMode.Create)
                    zipForgeObj.BaseDir = TextBox1.Text & "\" & tmpFolder1 & "\"
                    zipForgeObj.AddFiles(TextBox1.Text & "\" & tmpFolder1 & "\" & tmpFileName)
                    zipForgeObj.CloseArchive()
                Catch ae As ArchiverException
                    ' Archive errors are only written to the console. Execution then continues, so
                    ' the inner folder is still deleted below.
                    Console.WriteLine("Message: {0} Error code: {1}", ae.Message, ae.ErrorCode)
                    Console.ReadLine()
                End Try
                ' The recursive delete removes the inner folder and its text files, leaving only
                ' the zip in the timestamp folder.
                IO.Directory.Delete(TextBox1.Text & "\" & tmpFolder1 & "\" & tmpFileName, True)
            End If
        Else
            IO.Directory.CreateDirectory(TextBox1.Text & "\" & tmpFolder1)
            For Each itm As ListViewItem In Me.ListView1.Items
                If itm.Checked = True Then
                    Dim tblName As String = itm.SubItems(0).Text
                    Path = TextBox1.Text & "\" & tmpFolder1 & "\" & tblName & ".txt"
                    If chkUTF8.Checked = True Then
                        Call Exp_DataUTF8(Path, tblName)
                    ElseIf chkANSI.Checked = True Then
                        Call Exp_DataANSI(Path, tblName)
                    ElseIf chkNOEdcode.Checked = True Then
                        Call Exp_DataNoencode(Path, tblName)
                    End If
                End If
            Next
            If RadioButton1.Checked = True Then
                Dim CompressZipFile As String = ".txt"
                ' The zip is created inside the same folder that is listed next, so GetFiles
                ' returns it too; the name check below keeps it out of its own archive.
                Dim fz As FileStream = File.Create(TextBox1.Text & "\" & tmpFolder1 & "\" & tmpFileName & ".zip")
                Dim zs As New ICSharpCode.SharpZipLib.Zip.ZipOutputStream(fz)
                ' Level 9 asks SharpZipLib for its strongest deflate compression.
                zs.SetLevel(9)
                Dim files() As String = IO.Directory.GetFiles(TextBox1.Text & "\" & tmpFolder1 & "\")
                For Each filename As String In files
                    Dim fi As New FileInfo(filename)
                    Dim tmpEntry As String = filename
                    If IO.Path.GetFileName(filename) <> tmpFileName & ".zip" Then
                        Dim entryName As String = ICSharpCode.SharpZipLib.Zip.ZipEntry.CleanName(filename)
                        ' Entries use only the bare file name, so the archive is flat.
                        Dim newEntry As New ICSharpCode.SharpZipLib.Zip.ZipEntry(IO.Path.GetFileName(filename))
                        newEntry.DateTime = fi.LastWriteTime
                        newEntry.Size = fi.Length
                        zs.PutNextEntry(newEntry)
                        ' A 1,000,000-byte buffer is reused by StreamUtils.Copy to stream each
                        ' file into the current entry.
                        Dim buffer As Byte() = New Byte(999999) {}
                        Using streamReader As FileStream = File.OpenRead(filename)
                            ICSharpCode.SharpZipLib.Core.StreamUtils.Copy(streamReader, zs, buffer)
                        End Using
                        zs.CloseEntry()
                    End If
                Next
                ' With IsStreamOwner set, closing the zip stream also closes the underlying
                ' FileStream fz.
                zs.IsStreamOwner = True
                zs.Close()
                ' After zipping, the exported text files of the checked tables are deleted, so the
                ' zip is the only output left.
                For Each itm As ListViewItem In Me.ListView1.Items
                    If itm.Checked = True Then
                        Dim tblName As String = itm.SubItems(0).Text
                        File.Delete(TextBox1.Text & "\" & tmpFolder1 & "\" & tblName & ".txt")
                    End If
                Next
            Else
                If IO.Directory.Exists(TextBox1.Text & "\" & tmpFolder1 & "\" & tmpFileName) Then
                    Dim zipForgeObj As ZipForge = New ZipForge()
                    Try
                        zipForgeObj.FileName = TextBox1.Text & "\" & tmpFolder1 & "\" & tmpFileName & ".zip"
                        zipForgeObj.OpenArchive(FileMode.Create)
                        zipForgeObj.BaseDir = TextBox1.Text & "\" & tmpFolder1 & "\"
                        zipForgeObj.AddFiles(TextBox1.Text & "\" & tmpFolder1 & "\" & tmpFileName)
                        zipForgeObj.CloseArchive()
                        'delete
                        For Each itm As ListViewItem In Me.ListView1.Items
                            If itm.Checked = True Then
                                Dim tblName As String = itm.SubItems(0).Text
                                zipForgeObj.AddFiles(tblName & ".txt")
                                File.Delete(TextBox1.Text & "\" & tmpFolder1 & "\" & tblName & ".txt")
                            End If
                        Next
                        zipForgeObj.CloseArchive()

                    Catch ae As ArchiverException
                        Console.WriteLine("Message: {0} Error code: {1}", ae.Message, ae.ErrorCode)
                        Console.ReadLine()
                    End Try
                End If
            End If
        End If

        'record zipfile
        Dim fc2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" MAX(ROWID+0) AS AMOUNT", "r_files_send", "")
        ' Adding 0 makes MAX compare ROWID as a number. The next ID is one above it, e.g. a
        ' maximum of 41 gives "42"; an empty table yields NULL and the ID "1".
        If Not IsDBNull(fc2.Tables(0).Rows(0).Item("AMOUNT")) Then
            tmpRowID = CStr(CInt(fc2.Tables(0).Rows(0).Item("AMOUNT")) + 1)
        Else
            tmpRowID = "1"
        End If
        Dim stepRange As String = ""
        If optAll.Checked = True Then
            stepRange = "ทั้งหมด"
        ElseIf optUpdate.Checked = True Then
            stepRange = DateTimePicker1.Value.ToString("dd/MM/yyyy") & " - " & DateTimePicker2.Value.ToString("dd/MM/yyyy")
        ElseIf optUpdate.Checked = True Then
            stepRange = "รายใหม่แก้ไข"
        End If
        ' The first four characters of the database time are read as a year and reduced by 543
        ' (2567 becomes 2024). The next ten characters are appended unchanged.
        Dim tmpDate As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        Dim Columns As String = "r_files_send (ROWID,FILENAME,DATE_SEND,TYPE,AMOUNT,FILE_AMOUNT,PATH,USER_REC)"
        ' Values are joined as quoted SQL literals. Only the folder text has its quotes doubled.
        ' The backslash-to-slash replacement covers the whole parenthesized part, tmpAmountFile
        ' included, and stores the path to the timestamp folder.
        Dim Values As String = "'" & tmpRowID & "','" & tmpFileName & ".zip" & "','" & tmpDate & "','" & stepRange & "','" & tmpAmount & "','" & (tmpAmountFile & "','" & TextBox1.Text.Replace("'", "''") & "\" & tmpFolder1).ToString.Replace("\", "/") & "','" & vUSERID & "'"
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(Columns, Values)
        ' A detail row is written for every list item, checked or not. CInt throws if the second
        ' column is not numeric.
        For i As Integer = 0 To ListView1.Items.Count - 1
            Columns = "r_files_send_detail (ROWID,FILENAME,AMOUNT)"
            Values = "'" & tmpRowID & "','" & ListView1.Items(i).SubItems(0).Text & "','" & CInt(ListView1.Items(i).SubItems(1).Text) & "'"
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(Columns, Values)
        Next
        Call ShowData()


        ' WaitForExit blocks this click handler until the Explorer process it started exits.
        Dim apps As New Process()
        apps.StartInfo.FileName = "explorer.exe"
        apps.StartInfo.Arguments = """" & TextBox1.Text & "\" & tmpFolder1 & """"
        apps.Start()
        apps.WaitForExit()
        apps.Close()
        apps.Dispose()
        Cursor.Current = Cursors.Default
        ' Both buttons are disabled after a send, so the same export cannot be sent twice from
        ' this form state.
        cmdSend.Enabled = False
        cmdSave.Enabled = False

        Dim xmlDoc As New XmlDocument()
        ' With a null resolver, the document loads without fetching external entities or DTDs.
        xmlDoc.XmlResolver = Nothing
        xmlDoc.Load(ClsVariableShare.XmlConfigImport)
        Dim nodelist As XmlNodeList = xmlDoc.SelectNodes("/Configuration/Configurations/DBMS")
        ' The tenth child (index 9) of the first DBMS node stores the export folder for the next
        ' session. The code throws if no DBMS node exists.
        nodelist(0).ChildNodes(9).InnerText = TextBox1.Text
        xmlDoc.Save(ClsVariableShare.XmlConfigImport)
        Cursor.Current = Cursors.Default
    End Sub

End Class
