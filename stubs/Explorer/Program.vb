' Stand-in for the Windows file manager (explorer.exe), a host program. The export screens end by showing the folder
' they wrote (Process.Start("explorer.exe", folder)) and wait for it to close. Mono starts a bare "explorer.exe" from
' the current directory, and as a managed program, so this one is built beside FenvaTro.exe (the README's start
' command runs the program from its own folder). It lists the folder it is given on standard output and exits.
Imports System.IO

Namespace Explorer

    Module Program
        Sub Main(ByVal args As String())
            ' An unquoted folder with spaces comes as several arguments.
            Dim folder As String = String.Join(" ", args)
            Console.WriteLine(folder)
            If Directory.Exists(folder) Then
                For Each entry As String In Directory.GetFileSystemEntries(folder)
                    Console.WriteLine(entry)
                Next
            End If
        End Sub
    End Module

End Namespace
