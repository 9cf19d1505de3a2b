' Manages keyboard and mouse entry for a set of coded examination fields on the detail form,
' keeping each typed code box in step with a matching option button group or combo box. Coded
' boxes accept only a fixed set of single-character codes and tick the matching option button, and
' clicking an option button writes its code back to the box. Numeric boxes set a combo's
' SelectedIndex, and a committed combo selection writes the index back as text. Pressing Enter
' validates and moves focus along a fixed chain ending at the provider box and then the Save or
' Add button, while Leave re-validates and usually leaves focus where the user sent it.
Imports System.Windows.Forms
Imports System.Data

Partial Public Class frmANCdetail
    Inherits System.Windows.Forms.Form

    Private Sub txtBreast_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBreast.Leave
        ' Underscores are stripped before the emptiness test, so a box holding only underscore
        ' prompt characters counts as blank and is not validated at all.
        If txtBreast.Text.Replace("_", "") <> "" Then
            ' And does not short-circuit, but all three tests are plain string compares, so a
            ' value passes only when it is exactly "1", "2" or "9"; for example "3", "12" or " 1"
            ' all fail and the box is cleared.
            If txtBreast.Text <> "1" And txtBreast.Text <> "2" And txtBreast.Text <> "9" Then
                MessageBox.Show("บันทึกไม่ถูกต้อง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtBreast.Text = ""
                Exit Sub
            Else
                Select Case txtBreast.Text
                    Case "1"
                        optBreast1.Checked = True
                    Case "2"
                        optBreast2.Checked = True
                    Case "9"
                        optBreast9.Checked = True
                    ' Empty branch: the outer check already limits the text to the three listed
                    ' codes.
                    Case Else
                End Select
            End If
        End If
    End Sub

    Private Sub txtNipple_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNipple.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Unlike the Leave handler there is no blank check here, so pressing Enter on an
                ' empty box also shows the error and keeps focus in the box.
                If txtNipple.Text <> "1" And txtNipple.Text <> "2" And txtNipple.Text <> "9" Then
                    MessageBox.Show("บันทึกไม่ถูกต้อง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtNipple.Text = ""
                    txtNipple.Select()
                Else
                    Select Case txtNipple.Text
                        Case "1"
                            optNipple1.Checked = True
                        Case "2"
                            optNipple2.Checked = True
                        Case "9"
                            optNipple9.Checked = True
                        Case Else
                    End Select
                    ' Focus moves on only after a valid code, giving the Enter order nipple, HF1,
                    ' HF2, position, presentation, FHS.
                    txtHF1.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtNipple_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNipple.Leave
        If txtNipple.Text.Replace("_", "") <> "" Then
            If txtNipple.Text <> "1" And txtNipple.Text <> "2" And txtNipple.Text <> "9" Then
                MessageBox.Show("บันทึกไม่ถูกต้อง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Unlike txtBreast_Leave, the invalid text is kept and focus is not pulled back,
                ' so the user may move on with it.
                Exit Sub
            Else
                Select Case txtNipple.Text
                    Case "1"
                        optNipple1.Checked = True
                    Case "2"
                        optNipple2.Checked = True
                    Case "9"
                        optNipple9.Checked = True
                    Case Else
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Click fires after the button becomes checked, so this writes the code into the text box;
    ''' setting Text does not raise Leave, so the two handlers do not call each other in a loop.
    ''' </summary>
    Private Sub optBreast1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optBreast1.Click
        If optBreast1.Checked Then
            txtBreast.Text = "1"
        End If
    End Sub

    Private Sub optBreast2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optBreast2.Click
        If optBreast2.Checked Then
            txtBreast.Text = "2"
        End If
    End Sub

    Private Sub optBreast9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optBreast9.Click
        If optBreast9.Checked Then
            txtBreast.Text = "9"
        End If
    End Sub

    Private Sub optNipple1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optNipple1.Click
        If optNipple1.Checked Then
            txtNipple.Text = "1"
        End If
    End Sub

    Private Sub optNipple2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optNipple2.Click
        If optNipple2.Checked Then
            txtNipple.Text = "2"
        End If
    End Sub

    Private Sub optNipple9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optNipple9.Click
        If optNipple9.Checked Then
            txtNipple.Text = "9"
        End If
    End Sub

    Private Sub txtHF1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHF1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' The error shows only when the value is below zero and txtFHS2 is also above 7.
                ' Otherwise the number goes straight to SelectedIndex: "3" selects the fourth
                ' item, "-1" clears the selection, and a value past the last item or non-numeric
                ' text throws, which the empty Catch absorbs, so focus stays in txtHF1.
                If CInt(txtHF1.Text) < 0 And CInt(txtFHS2.Text) > 7 Then
                    MessageBox.Show("บันทึกไม่ถูกต้อง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtHF1.Select()
                Else
                    cboHF.SelectedIndex = CInt(txtHF1.Text)
                    txtHF2.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtHF1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHF1.Leave
        If txtHF1.Text.Replace("_", "") <> "" Then
            If CInt(txtHF1.Text) < 0 And CInt(txtFHS2.Text) > 7 Then
                MessageBox.Show("บันทึกไม่ถูกต้อง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' Same mapping as on Enter, but without the Try, and focus is not moved.
                cboHF.SelectedIndex = CInt(txtHF1.Text)
            End If
        End If
    End Sub

    Private Sub cboHF_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHF.SelectionChangeCommitted
        ' SelectedIndex is zero-based, so picking the third item writes "2", which txtHF1_Leave
        ' maps back to the same item.
        txtHF1.Text = cboHF.SelectedIndex.ToString
    End Sub

    Private Sub txtHF2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHF2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Only negative values are rejected; this box has no paired combo, so any
                ' non-negative number is accepted as typed, and non-numeric text ends in the empty
                ' Catch with focus unchanged.
                If CInt(txtHF2.Text) < 0 Then
                    MessageBox.Show("บันทึกไม่ถูกต้อง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtHF2.Select()
                Else
                    txtPosition.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtHF2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHF2.Leave
        ' There is no blank check here, and on a negative value focus is pulled back into the box.
        If CInt(txtHF2.Text) < 0 Then
            MessageBox.Show("บันทึกไม่ถูกต้อง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtHF2.Select()
        End If
    End Sub

    Private Sub txtPosition_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPosition.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Same pattern as txtHF1_KeyDown, but the txtFHS2 threshold is 8; an index past
                ' the combo's last item throws and the Catch keeps focus here.
                If CInt(txtPosition.Text) < 0 And CInt(txtFHS2.Text) > 8 Then
                    MessageBox.Show("บันทึกไม่ถูกต้อง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPosition.Select()
                Else
                    cboPosition.SelectedIndex = CInt(txtPosition.Text)
                    txtPresent.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtPosition_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPosition.Leave
        If txtPosition.Text.Replace("_", "") <> "" Then
            ' Leave only shows the message; unlike txtHF1_Leave it does not update cboPosition, so
            ' the combo changes only on Enter or by picking from it.
            If CInt(txtPosition.Text) < 0 And CInt(txtFHS2.Text) > 8 Then
                MessageBox.Show("บันทึกไม่ถูกต้อง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    Private Sub cboPosition_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPosition.SelectionChangeCommitted
        txtPosition.Text = cboPosition.SelectedIndex.ToString
    End Sub

    Private Sub txtPresent_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPresent.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Same rule as the position box, also using the txtFHS2 threshold of 8; on success
                ' focus moves to the FHS presence box.
                If CInt(txtPresent.Text) < 0 And CInt(txtFHS2.Text) > 8 Then
                    MessageBox.Show("บันทึกไม่ถูกต้อง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPresent.Select()
                Else
                    cboPresent.SelectedIndex = CInt(txtPresent.Text)
                    txtFHS1.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtPresent_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPresent.Leave
        If txtPresent.Text.Replace("_", "") <> "" Then
            ' As with position, Leave only validates and does not change cboPresent.
            If CInt(txtPresent.Text) < 0 And CInt(txtFHS2.Text) > 8 Then
                MessageBox.Show("บันทึกไม่ถูกต้อง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    Private Sub cboPresent_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPresent.SelectionChangeCommitted
        txtPresent.Text = cboPresent.SelectedIndex.ToString
    End Sub

    Private Sub txtFHS1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFHS1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' This box takes only "0" or "1"; anything else, including blank, is cleared and
                ' refocused.
                If txtFHS1.Text <> "0" And txtFHS1.Text <> "1" Then
                    MessageBox.Show("บันทึกไม่ถูกต้อง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtFHS1.Text = ""
                    txtFHS1.Select()
                Else
                    Select Case txtFHS1.Text
                        Case "0"
                            optFHS0.Checked = True
                        Case "1"
                            optFHS1.Checked = True
                        Case Else
                    End Select
                    ' The Enter chain branches here: "1" goes to txtFHS2, while "0" skips it and
                    ' jumps straight to txtEdema.
                    If txtFHS1.Text = "1" Then
                        txtFHS2.Select()
                    Else
                        txtEdema.Select()
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtFHS1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFHS1.Leave
        If txtFHS1.Text.Replace("_", "") <> "" Then
            If txtFHS1.Text <> "0" And txtFHS1.Text <> "1" Then
                MessageBox.Show("บันทึกไม่ถูกต้อง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' An invalid code is kept in the box and the option buttons are left as they were.
                Exit Sub
            Else
                Select Case txtFHS1.Text
                    Case "0"
                        optFHS0.Checked = True
                    Case "1"
                        optFHS1.Checked = True
                    Case Else
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes "0" back when this button is picked; optFHS1_Click writes "1".
    ''' </summary>
    Private Sub optFHS0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optFHS0.Click
        If optFHS0.Checked Then
            txtFHS1.Text = "0"
        End If
    End Sub

    Private Sub optFHS1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optFHS1.Click
        If optFHS1.Checked Then
            txtFHS1.Text = "1"
        End If
    End Sub

    Private Sub txtFHS2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFHS2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Only negatives are rejected. Reached by Enter only when txtFHS1 holds "1", and
                ' its value feeds the thresholds in the HF1, position, presentation and edema
                ' checks.
                If CInt(txtFHS2.Text) < 0 Then
                    MessageBox.Show("บันทึกไม่ถูกต้อง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtFHS2.Select()
                Else
                    txtEdema.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtFHS2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFHS2.Leave
        ' As with txtHF2, there is no blank check and focus is pulled back on a negative value.
        If CInt(txtFHS2.Text) < 0 Then
            MessageBox.Show("บันทึกไม่ถูกต้อง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtFHS2.Select()
        End If
    End Sub

    Private Sub txtEdema_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEdema.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Uses a txtFHS2 threshold of 4 and, unlike the HF1 and position boxes, clears the
                ' text on rejection. An index past cboEdema's items throws into the Catch, leaving
                ' focus here.
                If CInt(txtEdema.Text) < 0 And CInt(txtFHS2.Text) > 4 Then
                    MessageBox.Show("บันทึกไม่ถูกต้อง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtEdema.Text = ""
                    txtEdema.Select()
                Else
                    cboEdema.SelectedIndex = CInt(txtEdema.Text)
                    txtANCRESULT.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtEdema_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEdema.Leave
        If txtEdema.Text.Replace("_", "") <> "" Then
            If CInt(txtEdema.Text) < 0 And CInt(txtFHS2.Text) > 4 Then
                MessageBox.Show("บันทึกไม่ถูกต้อง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' Keeps cboEdema in step on Leave, as txtHF1_Leave does for cboHF.
                cboEdema.SelectedIndex = CInt(txtEdema.Text)
            End If
        End If
    End Sub

    Private Sub cboEdema_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEdema.SelectionChangeCommitted
        ' Writes the zero-based index back, so the text and the combo stay paired both ways.
        txtEdema.Text = cboEdema.SelectedIndex.ToString
    End Sub

    Private Sub txtANCRESULT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtANCRESULT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' The result box takes the same three codes as the breast and nipple boxes.
                If txtANCRESULT.Text <> "1" And txtANCRESULT.Text <> "2" And txtANCRESULT.Text <> "9" Then
                    MessageBox.Show("บันทึกไม่ถูกต้อง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtANCRESULT.Text = ""
                    txtANCRESULT.Select()
                Else

                    ' Sets the background to the fixed RGB (255, 255, 128) once a valid code is
                    ' accepted; nothing in these handlers sets it back.
                    txtANCRESULT.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
                    Select Case txtANCRESULT.Text
                        Case "1"
                            optANCRESULT1.Checked = True
                        Case "2"
                            optANCRESULT2.Checked = True
                        Case "9"
                            optANCRESULT9.Checked = True
                        Case Else
                    End Select
                    ' The provider box is the last field in the Enter chain.
                    txtPROVIDER.Select()
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtANCRESULT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtANCRESULT.Leave
        If txtANCRESULT.Text.Replace("_", "") <> "" Then
            ' Unlike the breast and nipple Leave handlers, an invalid result is both cleared and
            ' refocused, so the user cannot leave it holding a bad code.
            If txtANCRESULT.Text <> "1" And txtANCRESULT.Text <> "2" And txtANCRESULT.Text <> "9" Then
                MessageBox.Show("บันทึกไม่ถูกต้อง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtANCRESULT.Text = ""
                txtANCRESULT.Select()
            Else
                ' Applies the same tint and option ticking as the Enter path, so both routes leave
                ' the form in the same state.
                txtANCRESULT.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
                Select Case txtANCRESULT.Text
                    Case "1"
                        optANCRESULT1.Checked = True
                    Case "2"
                        optANCRESULT2.Checked = True
                    Case "9"
                        optANCRESULT9.Checked = True
                    Case Else
                End Select
            End If
        End If
    End Sub

    Private Sub txtPROVIDER_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then '13
                Try
                    ' CheckPROVIDER decides whether the typed code is accepted. On success the
                    ' text is written to SelectedValue, so it only selects an entry when the
                    ' combo's value member holds that same code.
                    If CheckPROVIDER(txtPROVIDER.Text) = True Then
                        cboPROVIDER.SelectedValue = txtPROVIDER.Text
                        ' Focus goes to Save when enabled, otherwise to Add; if neither is
                        ' enabled, focus stays in the provider box.
                        If cmdSave.Enabled = True Then

                            cmdSave.Focus()
                        ElseIf cmdAdd.Enabled = True Then
                            cmdAdd.Focus()
                        End If
                    Else
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' Selecting all the text lets the user retype the code at once without
                        ' clearing it first.
                        txtPROVIDER.SelectAll()
                        Exit Sub

                    End If
                Catch ex As Exception

                End Try


            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same check as on Enter, but blank or underscore-only text is skipped, and focus is never
    ''' moved.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROVIDER.Leave
        If txtPROVIDER.Text.Replace("_", "") <> "" Then
            If CheckPROVIDER(txtPROVIDER.Text) = True Then
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            Else
                MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPROVIDER.SelectAll()
            End If
        End If
    End Sub
End Class
