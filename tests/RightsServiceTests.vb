Imports System.Diagnostics
Imports System.IO
Imports System.Text
Imports FenvaTro.th.go.nhso.ucws

' The rights check the screens (frmNHSOcheckPID, frmCardUpdate) make through the program's own client
' UCWSTokenP1, answered by the stand-in service in stubs/RightsService at the address in My.Settings.
Public Class RightsServiceTests
    Implements IDisposable

    Private ReadOnly dataFile As String = Path.GetTempFileName()
    Private ReadOnly service As Process

    Public Sub New()
        File.WriteAllText(dataFile, "person_id" & vbTab & "title" & vbTab & "fname" & vbTab & "lname" & vbTab & "birthdate" & vbTab & "sex" & vbTab & "maininscl" & vbTab & "subinscl" & vbTab & "hmain" & vbTab & "startdate" & vbTab & "expdate" & vbLf & _
                                     "3100100000001" & vbTab & "003" & vbTab & "สมชาย" & vbTab & "ใจดี" & vbTab & "25200000" & vbTab & "1" & vbTab & "UCS" & vbTab & "89" & vbTab & "03836" & vbTab & "25600101" & vbTab & "NoExp" & vbLf, New UTF8Encoding(False))
        Dim exe As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/RightsService/bin/Debug/net48/RightsService.exe"))
        Dim psi As New ProcessStartInfo("mono", """" & exe & """ """ & dataFile & """")
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        service = Process.Start(psi)
        ' The service writes its first line once it listens.
        Dim ready = service.StandardOutput.ReadLineAsync()
        Assert.True(ready.Wait(20000) AndAlso ready.Result IsNot Nothing, "rights service did not start: " & exe)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not service.HasExited Then service.Kill()
        service.WaitForExit()
        File.Delete(dataFile)
    End Sub

    <Fact>
    Public Sub KnownPersonGetsRightsFromDataFile()
        Dim result As nhsoDataSetC1 = New UCWSTokenP1().searchCurrentByPID("1234567890123", "token", "3100100000001")
        Assert.Equal("3100100000001", result.person_id)
        Assert.Equal("สมชาย", result.fname)
        Assert.Equal("UCS", result.maininscl)
        Assert.Equal("89", result.subinscl)
        Assert.Equal("03836", result.hmain)
        Assert.Equal("NoExp", result.expdate)
    End Sub

    <Fact>
    Public Sub UnknownPersonIsAnsweredWithoutRights()
        ' The screens read an empty person_id as a rejected token, so it must come back here.
        Dim result As nhsoDataSetC1 = New UCWSTokenP1().searchCurrentByPID("1234567890123", "token", "3999999999999")
        Assert.Equal("3999999999999", result.person_id)
        Assert.True(String.IsNullOrEmpty(result.maininscl))
        Assert.True(String.IsNullOrEmpty(result.fname))
    End Sub

End Class
