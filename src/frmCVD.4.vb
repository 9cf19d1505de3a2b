' Drives keyboard entry for a block of frmCVD fields: a smoking flag, a cholesterol flag with its
' result and date, and two systolic/diastolic blood pressure readings, each followed by a date.
' Each text box has an Enter handler that validates and normalises the text and then moves focus
' to the next field. A Leave handler repeats most of that validation when focus leaves by other
' means. Flag text boxes and their paired radio buttons mirror each other, the two readings are
' averaged into lblSBP and lblDBP, and CheckCVD is called at several points once the relevant text
' has been updated.
Imports FenvaTro.ModEnCrypt

Partial Public Class frmCVD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validates the smoking flag when focus leaves. The mask characters "/" and "_" are stripped
    ''' first, so only a stripped value of "0" or "1" is accepted; anything else, including an empty
    ''' box, shows the error box.
    ''' </summary>
    Private Sub txtSMOKE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSmoke.Leave

        If (txtSmoke.Text.Replace("/", "").Replace("_", "") <> "0" And txtSmoke.Text.Replace("/", "").Replace("_", "") <> "1") Then
            MessageBox.Show("บันทึกไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ' Only text that is exactly "0" selects optSmoke0; any other accepted text selects
            ' optSmoke1.
            If txtSmoke.Text = "0" Then
                optSmoke0.Checked = True
            Else
                optSmoke1.Checked = True
            End If
        End If
        ' Focus moves on to the cholesterol flag whether or not the value was accepted.
        txtCHOL.Select()


    End Sub

    ''' <summary>
    ''' Clicking a smoking option writes the matching flag into txtSmoke, so the text box and the
    ''' radio agree by the time CheckCVD is called.
    ''' </summary>
    Private Sub optSMOKE0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSmoke0.Click
        txtSmoke.Text = "0"
        CheckCVD()
    End Sub

    Private Sub optSMOKE1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSmoke1.Click
        txtSmoke.Text = "1"
        CheckCVD()
    End Sub

    ''' <summary>
    ''' Enter on the cholesterol flag uses the same "0"/"1" check as the smoking field. A "0" skips
    ''' the result and date fields, jumping to txtSBP and calling CheckCVD. A "1" sends focus to
    ''' txtCHOL_result so a value can be typed.
    ''' </summary>
    Private Sub txtCHOL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCHOL.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If (txtCHOL.Text.Replace("/", "").Replace("_", "") <> "0" And txtCHOL.Text.Replace("/", "").Replace("_", "") <> "1") Then
                    MessageBox.Show("บันทึกไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    If txtCHOL.Text = "0" Then
                        optCHOL0.Checked = True
                        txtSBP.Select()
                        CheckCVD()
                    Else
                        optCHOL1.Checked = True
                        txtCHOL_result.Select()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leave version of the cholesterol check: it sets the radio and focus the same way but, unlike
    ''' the Enter path, does not call CheckCVD for "0".
    ''' </summary>
    Private Sub txtCHOL_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHOL.Leave
        If (txtCHOL.Text.Replace("/", "").Replace("_", "") <> "0" And txtCHOL.Text.Replace("/", "").Replace("_", "") <> "1") Then
            MessageBox.Show("บันทึกไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            If txtCHOL.Text = "0" Then
                optCHOL0.Checked = True
                txtSBP.Select()
            Else
                optCHOL1.Checked = True
                txtCHOL_result.Select()
            End If
        End If

    End Sub

    Private Sub optCHOL0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCHOL0.Click
        txtCHOL.Text = "0"
        CheckCVD()
    End Sub

    ''' <summary>
    ''' Unlike optCHOL0_Click, this does not call CheckCVD, because the result and date fields are
    ''' still to be filled.
    ''' </summary>
    Private Sub optCHOL1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCHOL1.Click
        txtCHOL.Text = "1"
    End Sub

    Private Sub txtCHOL_result_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCHOL_result.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' CDbl throws on empty or non-numeric text, which lands in the inner Catch.
                    ' Otherwise the value is rewritten with two decimals; for example "5.2"
                    ' becomes "5.20" and ".5" becomes "0.50".
                    txtCHOL_result.Text = CDbl(txtCHOL_result.Text).ToString("#0.00")
                    txtDATE_CHOL.Select()
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCHOL_result.SelectAll()
                    ' Exit Sub keeps focus in the result box, with its text selected for retyping.
                    Exit Sub
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same normalisation on leaving the result box. On failure the text is selected,
    ''' but focus is not pulled back.
    ''' </summary>
    Private Sub txtCHOL_result_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHOL_result.Leave
        Try
            txtCHOL_result.Text = CDbl(txtCHOL_result.Text).ToString("#0.00")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtCHOL_result.SelectAll()
        End Try

    End Sub

    ''' <summary>
    ''' The picker stays hidden until this button reveals it. Its value then flows into txtDATE_CHOL
    ''' through the handlers below.
    ''' </summary>
    Private Sub cmdDATE_CHOL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDATE_CHOL.Click
        DateTimePicker2.Visible = True
    End Sub

    ''' <summary>
    ''' Enter in the picker only copies the date; focus stays in the picker until it loses focus.
    ''' </summary>
    Private Sub DateTimePicker2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_CHOL.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the picker copies its value once more and moves focus to txtDM rather than to
    ''' txtSBP.
    ''' </summary>
    Private Sub DateTimePicker2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.LostFocus
        txtDATE_CHOL.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
        txtDM.Select()
    End Sub

    ''' <summary>
    ''' Keeps txtDATE_CHOL in step with every change of the picker, in dd/MM/yyyy form.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        txtDATE_CHOL.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub txtDATE_CHOL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_CHOL.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' With the mask characters removed, an empty date counts as not entered.
                ' Validation is then skipped and the Enter path still moves on to txtSBP and
                ' CheckCVD, so the date is optional.
                If txtDATE_CHOL.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If CheckDate(txtDATE_CHOL.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_CHOL.Clear()
                        txtDATE_CHOL.BackColor = Color.LightPink
                        txtDATE_CHOL.Select()
                        Exit Sub
                    Else
                        ' CDate parses the typed date, which is then moved back 543 years before
                        ' CheckDateToday receives it as yyyyMMdd; with day-first parsing,
                        ' 15/03/2567 becomes 20240315. A False result clears the box, paints it
                        ' pink and keeps focus there.
                        Dim myDate As Date = CDate(txtDATE_CHOL.Text)
                        Dim myNewDate As Date = myDate.AddYears(-543)
                        If CheckDateToday(myNewDate.ToString("yyyyMMdd")) = False Then
                            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtDATE_CHOL.Clear()
                            txtDATE_CHOL.BackColor = Color.LightPink
                            txtDATE_CHOL.Select()
                            Exit Sub
                        End If
                    End If
                End If
                txtSBP.Select()
                CheckCVD()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leave variant of the date check. On failure it clears and tints the box but does not
    ''' reselect it, so focus still goes where the user sent it.
    ''' </summary>
    Private Sub txtDATE_CHOL_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDATE_CHOL.Leave
        If txtDATE_CHOL.Text.Replace("/", "").Replace("_", "") <> "" Then
            If CheckDate(txtDATE_CHOL.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_CHOL.Clear()
                txtDATE_CHOL.BackColor = Color.LightPink
                Exit Sub
            Else
                Dim myDateThai As Date = CDate(txtDATE_CHOL.Text)
                Dim myDate As Date = myDateThai.AddYears(-543)
                If CheckDateToday(myDate.ToString("yyyyMMdd")) = False Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATE_CHOL.Clear()
                    txtDATE_CHOL.BackColor = Color.LightPink
                    Exit Sub
                End If
            End If
        End If
    End Sub

    Private Sub txtSBP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSBP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' CInt rounds fractional input to the nearest integer, with halves going to
                    ' the even neighbour: "120.6" becomes "121" and "120.5" becomes "120". Empty
                    ' or non-numeric text throws into the Catch.
                    txtSBP.Text = CInt(txtSBP.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSBP.SelectAll()
                    Exit Sub
                End Try
                txtDBP.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leaving a systolic box normalises it and refreshes both averages, so lblSBP and lblDBP stay
    ''' current whichever box the user edits last.
    ''' </summary>
    Private Sub txtSBP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSBP.Leave
        Try
            txtSBP.Text = CInt(txtSBP.Text).ToString("##0")
            ' An average is computed only when both readings of a pair are non-empty. The division
            ' yields a Double and CInt rounds halves to even: 120 and 131 give 125.5 and show
            ' "126", while 120 and 129 give 124.5 and show "124".
            If txtSBP.Text <> "" And txtSBP2.Text <> "" Then
                lblSBP.Text = CInt(((CInt(txtSBP.Text)) + CInt(txtSBP2.Text)) / 2).ToString("0")
                CheckCVD()
            End If
            ' The diastolic average is refreshed independently of the systolic pair; only the
            ' systolic branch calls CheckCVD.
            If txtDBP.Text <> "" And txtDBP2.Text <> "" Then
                lblDBP.Text = CInt(((CInt(txtDBP.Text)) + CInt(txtDBP2.Text)) / 2).ToString("0")
            End If
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSBP.SelectAll()
        End Try

    End Sub

    Private Sub txtDBP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDBP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try

                    txtDBP.Text = CInt(txtDBP.Text).ToString("##0")

                    ' A diastolic value equal to the systolic one is allowed; only a strictly
                    ' larger one is rejected. If txtSBP is empty, CInt throws and the
                    ' numeric-error message is shown instead.
                    If CInt(txtDBP.Text) > CInt(txtSBP.Text) Then
                        MessageBox.Show("Diastolic > Systolic!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDBP.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDBP.SelectAll()
                    Exit Sub
                End Try
                ' Focus passes to txtBP1, the date field that follows the first reading.
                txtBP1.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtDBP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDBP.Leave
        Try
            txtDBP.Text = CInt(txtDBP.Text).ToString("##0")
            ' A rejected diastolic value exits before the averages are recalculated, so lblSBP and
            ' lblDBP keep their previous text.
            If CInt(txtDBP.Text) > CInt(txtSBP.Text) Then
                MessageBox.Show("Diastolic > Systolic!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDBP.SelectAll()
                Exit Sub
            End If
            If txtSBP.Text <> "" And txtSBP2.Text <> "" Then
                lblSBP.Text = CInt(((CInt(txtSBP.Text)) + CInt(txtSBP2.Text)) / 2).ToString("0")
                CheckCVD()
            End If
            If txtDBP.Text <> "" And txtDBP2.Text <> "" Then
                lblDBP.Text = CInt(((CInt(txtDBP.Text)) + CInt(txtDBP2.Text)) / 2).ToString("0")
            End If
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDBP.SelectAll()
        End Try

    End Sub

    Private Sub txtBP1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBP1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                ' Follows the same optional-date rule as txtDATE_CHOL: a blank mask skips
                ' validation. Both an accepted date and a blank one move focus to the second
                ' systolic box.
                If txtBP1.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If CheckDate(txtBP1.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtBP1.Clear()
                        txtBP1.BackColor = Color.LightPink
                        txtBP1.Select()
                        Exit Sub
                    Else
                        Dim myDate As Date = CDate(txtBP1.Text)
                        Dim myNewDate As Date = myDate.AddYears(-543)
                        If CheckDateToday(myNewDate.ToString("yyyyMMdd")) = False Then
                            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtBP1.Clear()
                            txtBP1.BackColor = Color.LightPink
                            txtBP1.Select()
                            Exit Sub
                        End If
                    End If
                End If
                txtSBP2.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Unlike txtDATE_CHOL_Leave, a rejected date here also reselects the box.
    ''' </summary>
    Private Sub txtBP1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBP1.Leave
        If txtBP1.Text.Replace("/", "").Replace("_", "") <> "" Then
            If CheckDate(txtBP1.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtBP1.Clear()
                txtBP1.BackColor = Color.LightPink
                txtBP1.Select()
                Exit Sub
            Else
                Dim myDateThai As Date = CDate(txtBP1.Text)
                Dim myDate As Date = myDateThai.AddYears(-543)
                If CheckDateToday(myDate.ToString("yyyyMMdd")) = False Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtBP1.Clear()
                    txtBP1.BackColor = Color.LightPink
                    txtBP1.Select()
                    Exit Sub
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Normalises the second systolic reading with the same CInt rounding as the first; Enter moves
    ''' on to txtDBP2.
    ''' </summary>
    Private Sub txtSBP2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSBP2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtSBP2.Text = CInt(txtSBP2.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSBP2.SelectAll()
                    Exit Sub
                End Try
                txtDBP2.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Performs the same refresh of both averages as txtSBP_Leave, triggered from the second
    ''' reading.
    ''' </summary>
    Private Sub txtSBP2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSBP2.Leave
        Try
            txtSBP2.Text = CInt(txtSBP2.Text).ToString("##0")
            If txtSBP.Text <> "" And txtSBP2.Text <> "" Then
                lblSBP.Text = CInt(((CInt(txtSBP.Text)) + CInt(txtSBP2.Text)) / 2).ToString("0")
                CheckCVD()
            End If
            If txtDBP.Text <> "" And txtDBP2.Text <> "" Then
                lblDBP.Text = CInt(((CInt(txtDBP.Text)) + CInt(txtDBP2.Text)) / 2).ToString("0")
            End If
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSBP2.SelectAll()
            Exit Sub
        End Try
    End Sub

    Private Sub txtDBP2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDBP2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtDBP2.Text = CInt(txtDBP2.Text).ToString("##0")

                    ' The second diastolic value is compared only against the second systolic
                    ' value, not against the first reading.
                    If CInt(txtDBP2.Text) > CInt(txtSBP2.Text) Then
                        MessageBox.Show("Diastolic > Systolic!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDBP2.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDBP2.SelectAll()
                    Exit Sub
                End Try
                ' Focus passes to txtBP2, the date field that follows the second reading.
                txtBP2.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' As in txtDBP_Leave, a rejected or non-numeric value returns before the averages are
    ''' refreshed.
    ''' </summary>
    Private Sub txtDBP2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDBP2.Leave
        Try
            txtDBP2.Text = CInt(txtDBP2.Text).ToString("##0")

            If CInt(txtDBP2.Text) > CInt(txtSBP2.Text) Then
                MessageBox.Show("Diastolic > Systolic!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDBP2.SelectAll()
                Exit Sub
            End If
            If txtSBP.Text <> "" And txtSBP2.Text <> "" Then
                lblSBP.Text = CInt(((CInt(txtSBP.Text)) + CInt(txtSBP2.Text)) / 2).ToString("0")
                CheckCVD()
            End If
            If txtDBP.Text <> "" And txtDBP2.Text <> "" Then
                lblDBP.Text = CInt(((CInt(txtDBP.Text)) + CInt(txtDBP2.Text)) / 2).ToString("0")
            End If

        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDBP2.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Last step of the entry chain: once the date passes or is left blank, CheckCVD runs, and no
    ''' further field is selected here.
    ''' </summary>
    Private Sub txtBP2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBP2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtBP2.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If CheckDate(txtBP2.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtBP2.Clear()
                        txtBP2.BackColor = Color.LightPink
                        txtBP2.Select()
                        Exit Sub
                    Else
                        Dim myDate As Date = CDate(txtBP2.Text)
                        Dim myNewDate As Date = myDate.AddYears(-543)
                        If CheckDateToday(myNewDate.ToString("yyyyMMdd")) = False Then
                            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtBP2.Clear()
                            txtBP2.BackColor = Color.LightPink
                            txtBP2.Select()
                            Exit Sub
                        End If
                    End If
                End If
                CheckCVD()
            End If
        Catch ex As Exception
        End Try
    End Sub


End Class
