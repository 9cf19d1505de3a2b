' Keeps three provider code text boxes in step with their combo boxes and runs a modal picker that
' can fill in the stock-out type. A code typed into a text box goes to ModEnCrypt.CheckPROVIDER,
' either when Enter is pressed or when focus leaves the box. If the check passes, the combo box
' selects that code. If the user picks from a combo box instead, the value is copied back into the
' text box. Focus moves from PROVIDER2 to PROVIDER3, then to PROVIDER4, then to txtREMARK.
' cmdMyData clears the shared gICD2 and treats a non-empty value after the dialog closes as its
' result.
Partial Public Class frmDrugWithdraw
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When Enter is pressed and the check passes, the combo box is synced and focus moves on. When
    ''' it fails, the text is selected for retyping and focus stays. Exceptions from the check or
    ''' from setting the selection are swallowed, so they leave focus where it was with no message.
    ''' </summary>
    Private Sub txtPROVIDER2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If ModEnCrypt.CheckPROVIDER(txtPROVIDER2.Text) = True Then
                        cboPROVIDER2.SelectedValue = txtPROVIDER2.Text
                        txtPROVIDER3.Select()
                    Else
                        MessageBox.Show("บันทึกผู้ดำเนินการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER2.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Repeats the check so a code entered without pressing Enter still syncs the combo box. A
    ''' blank box is skipped, so tabbing past it shows no error. Unlike the Enter path, a failed
    ''' check here does not keep focus in the box.
    ''' </summary>
    Private Sub txtPROVIDER2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROVIDER2.Leave
        If txtPROVIDER2.Text <> "" Then
            If ModEnCrypt.CheckPROVIDER(txtPROVIDER2.Text) = True Then
                cboPROVIDER2.SelectedValue = txtPROVIDER2.Text
            Else
                MessageBox.Show("บันทึกผู้ดำเนินการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPROVIDER2.SelectAll()
            End If
        Else
        End If
    End Sub

    ''' <summary>
    ''' Copies the picked value back so that a later Leave check sees the same code as the combo
    ''' box.
    ''' </summary>
    Private Sub cboPROVIDER2_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboPROVIDER2.SelectionChangeCommitted
        txtPROVIDER2.Text = cboPROVIDER2.SelectedValue
        txtPROVIDER3.Select()
    End Sub

    ''' <summary>
    ''' Same Enter handling as PROVIDER2, except that success moves focus on to txtPROVIDER4.
    ''' </summary>
    Private Sub txtPROVIDER3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER3.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If ModEnCrypt.CheckPROVIDER(txtPROVIDER3.Text) = True Then
                        cboPROVIDER3.SelectedValue = txtPROVIDER3.Text
                        txtPROVIDER4.Select()
                    Else
                        MessageBox.Show("บันทึกผู้ดำเนินการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER3.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same blank-skipping Leave check as PROVIDER2, applied to the third code.
    ''' </summary>
    Private Sub txtPROVIDER3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROVIDER3.Leave
        If txtPROVIDER3.Text <> "" Then
            If ModEnCrypt.CheckPROVIDER(txtPROVIDER3.Text) = True Then
                cboPROVIDER3.SelectedValue = txtPROVIDER3.Text
            Else
                MessageBox.Show("บันทึกผู้ดำเนินการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPROVIDER3.SelectAll()
            End If
        Else
        End If
    End Sub

    Private Sub cboPROVIDER3_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboPROVIDER3.SelectionChangeCommitted
        txtPROVIDER3.Text = cboPROVIDER3.SelectedValue
        txtPROVIDER4.Select()
    End Sub

    ''' <summary>
    ''' This is the last provider in the chain, so success hands focus to txtREMARK.
    ''' </summary>
    Private Sub txtPROVIDER4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER4.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If ModEnCrypt.CheckPROVIDER(txtPROVIDER4.Text) = True Then
                        cboPROVIDER4.SelectedValue = txtPROVIDER4.Text
                        txtREMARK.Select()
                    Else
                        MessageBox.Show("บันทึกผู้ดำเนินการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER4.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtPROVIDER4_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROVIDER4.Leave
        If txtPROVIDER4.Text <> "" Then
            If ModEnCrypt.CheckPROVIDER(txtPROVIDER4.Text) = True Then
                cboPROVIDER4.SelectedValue = txtPROVIDER4.Text
            Else
                MessageBox.Show("บันทึกผู้ดำเนินการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPROVIDER4.SelectAll()
            End If
        Else
        End If
    End Sub

    ''' <summary>
    ''' Syncs the last provider back into its text box and moves on to the remark field.
    ''' </summary>
    Private Sub cboPROVIDER4_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboPROVIDER4.SelectionChangeCommitted
        txtPROVIDER4.Text = cboPROVIDER4.SelectedValue
        txtREMARK.Select()
    End Sub

    Private Sub cmdMyData_Click(sender As System.Object, e As System.EventArgs) Handles cmdMyData.Click
        ' Cleared before the dialog opens so that a value left over from an earlier run is not
        ' read as a new result.
        gICD2 = ""

        FlagWithDraw = False
        Dim SendObjectData As New frmWithdrawFromInput
        SendObjectData.ShowDialog()
        ' The only sign that the dialog produced data is gICD2 being non-empty once the modal call
        ' returns.
        If gICD2 <> "" Then
            FlagWithDraw = True
            txtTYPE_OUT.Text = vStockOutID
            ' Maps the ID to a zero-based index; for example, a vStockOutID of "3" selects index
            ' 2. A non-numeric ID makes CInt throw, and nothing here catches it.
            cboTYPE_OUT.SelectedIndex = CInt(vStockOutID) - 1
        Else
            FlagWithDraw = False
        End If
    End Sub
End Class
