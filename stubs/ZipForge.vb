' Replacement for the ZipForge archiver (ComponentAce.Compression): writes real zip files by handing on to SharpZipLib.
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip

Namespace ComponentAce.Compression.Archiver

    Public Class ArchiverException
        Inherits Exception

        Public ReadOnly Property ErrorCode As Integer

        Public Sub New(ByVal message As String, ByVal errorCode As Integer, Optional ByVal inner As Exception = Nothing)
            MyBase.New(message, inner)
            Me.ErrorCode = errorCode
        End Sub
    End Class

End Namespace

Namespace ComponentAce.Compression.ZipForge

    ''' <summary>
    ''' Creates the zip file named by FileName. AddFiles stores each matching file at once, under its path relative
    ''' to BaseDir, so a caller may delete the file right after adding it.
    ''' </summary>
    Public Class ZipForge
        Private zipStream As ZipOutputStream

        Public Property FileName As String
        Public Property BaseDir As String = ""

        Public Sub OpenArchive(ByVal mode As FileMode)
            If mode <> FileMode.Create AndAlso mode <> FileMode.CreateNew Then
                Throw New Archiver.ArchiverException("Only new archives can be opened.", 1)
            End If
            Try
                zipStream = New ZipOutputStream(New FileStream(FileName, mode, FileAccess.Write))
            Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is ArgumentException
                Throw New Archiver.ArchiverException("Cannot create " & FileName & ": " & ex.Message, 2, ex)
            End Try
        End Sub

        ''' <summary>Adds a file, every file under a folder, or the files that match a mask such as "*.txt".</summary>
        Public Sub AddFiles(ByVal fileMask As String)
            If zipStream Is Nothing Then Throw New Archiver.ArchiverException("The archive is not open.", 3)
            Dim full As String = If(Path.IsPathRooted(fileMask), fileMask, BaseDir & fileMask)
            Dim files As String()
            If Directory.Exists(full) Then
                files = Directory.GetFiles(full, "*", SearchOption.AllDirectories)
            ElseIf File.Exists(full) Then
                files = New String() {full}
            ElseIf Directory.Exists(Path.GetDirectoryName(full)) Then
                files = Directory.GetFiles(Path.GetDirectoryName(full), Path.GetFileName(full))
            Else
                files = New String() {}
            End If
            ' Either slash separates folders, so both sides are compared with one kind.
            Dim baseName As String = BaseDir.Replace("\"c, "/"c)
            For Each f As String In files
                Dim name As String = f.Replace("\"c, "/"c)
                name = If(baseName <> "" AndAlso name.StartsWith(baseName, StringComparison.OrdinalIgnoreCase), name.Substring(baseName.Length), Path.GetFileName(name))
                Dim entry As New ZipEntry(ZipEntry.CleanName(name))
                entry.DateTime = File.GetLastWriteTime(f)
                zipStream.PutNextEntry(entry)
                Using source As FileStream = File.OpenRead(f)
                    source.CopyTo(zipStream)
                End Using
                zipStream.CloseEntry()
            Next
        End Sub

        Public Sub CloseArchive()
            If zipStream Is Nothing Then Return
            zipStream.Close()
            zipStream = Nothing
        End Sub
    End Class

End Namespace
