''' <summary>
''' Stores the chosen option as a code "1" to "5" in the shared pTypeArea, then opens the address
''' form modally for code "4" or the add-person form for the others, closing itself after that
''' dialog returns.
''' </summary>
Public Class frmTypeArea

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If optTypeArea1.Checked = True Then
            pTypeArea = "1"
        ElseIf optTypeArea2.Checked = True Then
            pTypeArea = "2"
        ElseIf optTypeArea3.Checked = True Then
            pTypeArea = "3"
        ElseIf optTypeArea4.Checked = True Then
            pTypeArea = "4"
        ElseIf optTypeArea5.Checked = True Then
            pTypeArea = "5"
        End If

        ' An empty code shows an error titled with vProgram and leaves this form open.
        If pTypeArea = "" Then
            Windows.Forms.MessageBox.Show("กรุณาเลือกสถานะบุคคลก่อน!!!", vProgram, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        Else
            If pTypeArea = "4" Then
                Dim myFormAddress As New frmAddress
                ' ShowDialog blocks, so this form closes only after the next form does.
                myFormAddress.ShowDialog()
                Me.Hide()
                Me.Close()
            Else
                Dim myFormAddPersonToHome As New frmAddPersonToHome
                myFormAddPersonToHome.ShowDialog()
                Me.Hide()
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closes without changing pTypeArea.
    ''' </summary>
    Private Sub cmdCancle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancle.Click
        Me.Close()
    End Sub
End Class
