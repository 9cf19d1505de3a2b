Imports System
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip

Public Class ClsUnzip

    Public Shared unzip As New ClsUnzip

    Public Sub ExtractArchive(ByVal zipFilename As String, ByVal ExtractDir As String)
        Dim i As Integer = 1
        Dim objZipStream As New ICSharpCode.SharpZipLib.Zip.ZipInputStream(New FileStream(zipFilename, FileMode.Open, FileAccess.Read))
        Dim objZipEntry As ICSharpCode.SharpZipLib.Zip.ZipEntry
        Dim objFileWriter As FileStream = Nothing

        objZipEntry = objZipStream.GetNextEntry

        ' The target folder exists even when the archive has no entries.
        System.IO.Directory.CreateDirectory(ExtractDir)
        While Not objZipEntry Is Nothing
            ' Nothing means the entry name resolves outside ExtractDir, such as "..\x.txt".
            Dim entryPath As String = ResolveEntryPath(ExtractDir, objZipEntry.Name)
            If entryPath Is Nothing Then
                ' Entry lies outside the extraction folder; skip it
            ElseIf (objZipEntry.IsDirectory) Then
                ' New Directory found

                System.IO.Directory.CreateDirectory(entryPath)
            Else
                ' Archives may omit directory entries, so each file's parent folder is made before
                ' writing.
                Dim entryDir As String = System.IO.Path.GetDirectoryName(entryPath)
                If Not System.IO.Directory.Exists(entryDir) Then
                    System.IO.Directory.CreateDirectory(entryDir)
                End If
                ' FileMode.Create overwrites a file already at this path.
                objFileWriter = New FileStream(entryPath, FileMode.Create, FileAccess.Write)

                ' VB gives this array 4097 bytes, and each read fills at most 4096.
                Dim bytReadData(4096) As Byte
                Dim intSize As Integer
                intSize = objZipStream.Read(bytReadData, 0, 4096)
                While intSize > 0
                    objFileWriter.Write(bytReadData, 0, intSize)
                    intSize = objZipStream.Read(bytReadData, 0, 4096)
                End While
                objFileWriter.Close()
            End If
            ' A failure reading the next entry ends extraction quietly, and files already written
            ' are kept.
            Try
                objZipEntry = objZipStream.GetNextEntry
            Catch ex As System.Exception
                objZipEntry = Nothing
            End Try
        End While
        If objZipStream IsNot Nothing Then objZipStream.Close()
        If objFileWriter IsNot Nothing Then objFileWriter.Close()
    End Sub

    Private Shared Function ResolveEntryPath(ByVal baseDir As String, ByVal entryName As String) As String
        ' The trailing separator stops "C:\out2\a" from matching base "C:\out".
        Dim fullBase As String = Path.GetFullPath(baseDir).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
        Dim fullPath As String = Path.GetFullPath(baseDir & "\" & entryName)
        ' The second test accepts the base folder itself, for an entry such as "sub/..".
        If fullPath.StartsWith(fullBase, StringComparison.OrdinalIgnoreCase) OrElse (fullPath.TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar).Equals(fullBase, StringComparison.OrdinalIgnoreCase) Then
            Return fullPath
        End If
        Return Nothing
    End Function

End Class
