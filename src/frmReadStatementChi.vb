' Lets the user pick a zip archive, unpacks it into an ImportREP folder beside the executable, and
' shows one of two XML files from it in a WebBrowser control. The browse handler must run first:
' it sets the shared fields tmpREP and tmpREP2, which the two radio-button handlers read to build
' the path they display.
Imports System.IO

Public Class frmReadStatementChi
    Dim tmpFilename As String = ""
    Dim tmpFilepath As String = ""
    ''' <summary>
    ''' Both hold XML file names derived from the archive name by cmdBrowse_Click and stay empty
    ''' until an archive has been chosen.
    ''' </summary>
    Dim tmpREP As String = ""
    Dim tmpREP2 As String = ""

    Private Sub frmReadStatementChi_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub cmdBrowse_Click(sender As System.Object, e As System.EventArgs) Handles cmdBrowse.Click

        '#Step6 เลือกไฟล์ที่ต้องการ
        Dim OpenFile As New OpenFileDialog
        OpenFile.Filter = "zip files (*.zip)|*.*|zip files (*.zip)|*.zip"
        OpenFile.FilterIndex = 0
        OpenFile.RestoreDirectory = True
        ' If the dialog is cancelled, txtFilename keeps any earlier text, so the extraction below
        ' runs again on the previously chosen path.
        If OpenFile.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Dim dirFile As String = OpenFile.FileName
            Dim di As IO.FileInfo = New IO.FileInfo(dirFile)
            txtFilename.Text = di.Name
            tmpFilename = di.Name
            tmpFilepath = OpenFile.FileName
        End If

        Cursor.Current = Cursors.WaitCursor

        If Me.txtFilename.Text <> "" Then

            If Me.txtFilename.Text.StartsWith(vHcode & "_SOGNSTM") Then

                ' Replace drops every case-sensitive ".zip"; with vHcode "H", "H_SOGNSTM01.zip"
                ' gives "H_SOGNSUMP01.xml" and "H_SOGNSTMP01.xml".
                tmpREP = Me.txtFilename.Text.Replace(".zip", "")
                tmpREP2 = Me.txtFilename.Text.Replace(".zip", "")

                tmpREP = tmpREP.Replace("SOGNSTM", "SOGNSUMP") & ".xml"
                tmpREP2 = tmpREP2.Replace("SOGNSTM", "SOGNSTMP") & ".xml"

                If Not System.IO.Directory.Exists(Application.StartupPath & "\ImportREP") Then
                    System.IO.Directory.CreateDirectory(Application.StartupPath & "\ImportREP")
                    ClsUnzip.unzip.ExtractArchive(tmpFilepath, Application.StartupPath & "\ImportREP")
                Else
                    ' The recursive delete removes files from an earlier import, so only the new
                    ' archive's contents remain.
                    System.IO.Directory.Delete(Application.StartupPath & "\ImportREP", True)
                    System.IO.Directory.CreateDirectory(Application.StartupPath & "\ImportREP")
                    ClsUnzip.unzip.ExtractArchive(tmpFilepath, Application.StartupPath & "\ImportREP")
                End If

            Else

                tmpREP = Me.txtFilename.Text.Replace(".zip", "")
                tmpREP2 = Me.txtFilename.Text.Replace(".zip", "")

                ' For "A_COCDSTM01.zip" this gives "A_COCDSUM01.xml", while tmpREP2 keeps the
                ' archive's base name as "A_COCDSTM01.xml" because its Replace changes nothing.
                tmpREP = tmpREP.Replace("COCDSTM", "COCDSUM") & ".xml"
                tmpREP2 = tmpREP2.Replace("COCDSTM", "COCDSTM") & ".xml"

                If Not System.IO.Directory.Exists(Application.StartupPath & "\ImportREP") Then
                    System.IO.Directory.CreateDirectory(Application.StartupPath & "\ImportREP")
                    ClsUnzip.unzip.ExtractArchive(tmpFilepath, Application.StartupPath & "\ImportREP")
                Else
                    System.IO.Directory.Delete(Application.StartupPath & "\ImportREP", True)
                    System.IO.Directory.CreateDirectory(Application.StartupPath & "\ImportREP")
                    ClsUnzip.unzip.ExtractArchive(tmpFilepath, Application.StartupPath & "\ImportREP")
                End If

            End If
        Else
            MessageBox.Show("โปรดระบุไฟล์ที่ต้องการนำเข้าก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.cmdBrowse.Focus()
        End If

    End Sub

    Private Sub RadioButton1_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton1.Click
        Try
            Dim printurl As New System.Text.StringBuilder
            ' Before any browse, tmpREP is empty, so this navigates to the ImportREP folder itself
            ' rather than to a file.
            printurl.Append(Application.StartupPath & "\ImportREP\" & tmpREP)
            WebBrowser1.Navigate(printurl.ToString())
        Catch ex As Exception
            'handles exceptions
            MessageBox.Show(ex.Message.ToString(), "Problem encountered please check internet connection!")
        End Try
    End Sub

    Private Sub RadioButton2_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton2.Click
        Try
            Dim printurl As New System.Text.StringBuilder
            ' This uses the second derived name, so the two radio buttons switch between the two
            ' XML files from the same archive.
            printurl.Append(Application.StartupPath & "\ImportREP\" & tmpREP2)
            WebBrowser1.Navigate(printurl.ToString())
        Catch ex As Exception
            'handles exceptions
            MessageBox.Show(ex.Message.ToString(), "Problem encountered please check internet connection!")
        End Try
    End Sub
End Class
