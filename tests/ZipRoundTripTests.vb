Imports System.IO
Imports ComponentAce.Compression.ZipForge

Public Class ZipRoundTripTests
    ''' <summary>
    ''' The 43-file export zips its folder of table files (frmExport43.cmdSend_Click: BaseDir is the parent folder, so
    ''' entries keep the folder prefix); the import side unpacks it with ClsUnzip. The files must come back unchanged.
    ''' </summary>
    <Fact>
    Public Sub ExportZipUnpacksWithClsUnzip()
        Dim root As String = Path.Combine(Path.GetTempPath(), "f43_" & Guid.NewGuid().ToString("N"))
        Dim folder As String = "F43_99999_20240131142530"
        Directory.CreateDirectory(root & "\" & folder)
        File.WriteAllText(root & "\" & folder & "\PERSON.txt", "99999|1|สมชาย" & vbCrLf)
        File.WriteAllText(root & "\" & folder & "\SERVICE.txt", "99999|1|20240131" & vbCrLf)
        Try
            Dim zipForgeObj As New ZipForge()
            zipForgeObj.FileName = root & "\" & folder & ".zip"
            zipForgeObj.OpenArchive(FileMode.Create)
            zipForgeObj.BaseDir = root & "\"
            zipForgeObj.AddFiles(root & "\" & folder)
            zipForgeObj.CloseArchive()

            ClsUnzip.unzip.ExtractArchive(root & "\" & folder & ".zip", root & "\Import")

            Assert.Equal("99999|1|สมชาย" & vbCrLf, File.ReadAllText(root & "\Import\" & folder & "\PERSON.txt"))
            Assert.Equal("99999|1|20240131" & vbCrLf, File.ReadAllText(root & "\Import\" & folder & "\SERVICE.txt"))
        Finally
            Directory.Delete(root, True)
        End Try
    End Sub
End Class
