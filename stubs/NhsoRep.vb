' Stand-in for the insurance office's (NHSO) REP file encryption, whose scheme and key can't be had here.
' frmImportREP calls Decrypt on a REP file's bytes and reads the result as a zip. Here a REP file is
' taken as that zip itself; a file that is not a zip is refused with a message.

Public Module NhsoRep

    Public Function Decrypt(ByVal data As Byte()) As Byte()
        If data.Length < 4 OrElse data(0) <> &H50 OrElse data(1) <> &H4B Then
            Throw New InvalidOperationException("REP file is not a plain zip: the insurance office's encryption is not available here.")
        End If
        Return data
    End Function

End Module
