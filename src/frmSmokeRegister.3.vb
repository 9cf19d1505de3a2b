' Handles keyboard entry and validation for a smoking-history register form, where each text box
' holds a code or number that is mirrored into a matching radio button or combo box. Pressing
' Enter in a box checks its value and, if valid, moves focus to the next box in a fixed chain:
' type, years, per day, first-smoke, CO, weight, SBP, DBP, PR, readiness, care, then the first
' drug check box; the provider box moves to the save button. Leaving a box repeats the same check
' without moving focus. Clicking a radio button or committing a combo selection writes the
' matching code back into its text box, so either control can drive the other.
Partial Public Class frmSmokeRegister
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Key code 13 is Enter; other keys pass through untouched. Any exception inside is discarded
    ''' by the outer empty Catch, so the user sees nothing beyond the explicit error box.
    ''' </summary>
    Private Sub txtSMOKE_TYPE_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSMOKE_TYPE.KeyDown
        Try
            If e.KeyCode = 13 Then
                With txtSMOKE_TYPE
                    ' Array.IndexOf needs an exact string match, so " 1", "01" or an empty box are
                    ' all rejected, and focus stays here so the user can correct it.
                    If Array.IndexOf({"1", "2", "3"}, .Text) = -1 Then
                        MessageBox.Show("บันทึกประวัติการสูบบุหรี่ (ชนิดบุหรี่)ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    ' Turning on one radio button clears the others in its group, so the text code
                    ' and the visible choice stay in step.
                    Select Case .Text
                        Case "1" : optSMOKE_TYPE1.Checked = True
                        Case "2" : optSMOKE_TYPE2.Checked = True
                        Case "3" : optSMOKE_TYPE3.Checked = True
                    End Select
                    txtSMOKE_YEAR.Select()
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs however focus leaves (Tab, mouse), so a value typed without pressing Enter still gets
    ''' checked and mirrored. It only warns on a bad value and does not cancel the focus change.
    ''' </summary>
    Private Sub txtSMOKE_TYPE_Leave(sender As Object, e As System.EventArgs) Handles txtSMOKE_TYPE.Leave
        With txtSMOKE_TYPE
            If Array.IndexOf({"1", "2", "3"}, .Text) = -1 Then
                MessageBox.Show("บันทึกประวัติการสูบบุหรี่ (ชนิดบุหรี่)ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Select Case .Text
                    Case "1" : optSMOKE_TYPE1.Checked = True
                    Case "2" : optSMOKE_TYPE2.Checked = True
                    Case "3" : optSMOKE_TYPE3.Checked = True
                End Select
            End If
        End With
    End Sub

    ''' <summary>
    ''' The Checked test guards against the click arriving on a button that did not end up checked;
    ''' when it is checked, the code goes back into the text box, the reverse of the text-to-radio
    ''' sync above.
    ''' </summary>
    Private Sub optSMOKE_TYPE1_Click(sender As System.Object, e As System.EventArgs) Handles optSMOKE_TYPE1.Click
        If optSMOKE_TYPE1.Checked = True Then txtSMOKE_TYPE.Text = "1"
    End Sub

    Private Sub optSMOKE_TYPE2_Click(sender As System.Object, e As System.EventArgs) Handles optSMOKE_TYPE2.Click
        If optSMOKE_TYPE2.Checked = True Then txtSMOKE_TYPE.Text = "2"
    End Sub

    Private Sub optSMOKE_TYPE3_Click(sender As System.Object, e As System.EventArgs) Handles optSMOKE_TYPE3.Click
        If optSMOKE_TYPE3.Checked = True Then txtSMOKE_TYPE.Text = "3"
    End Sub

    ''' <summary>
    ''' A value is valid when CInt can convert it; the text is then rewritten in canonical integer
    ''' form before focus moves on to the per-day box.
    ''' </summary>
    Private Sub txtSMOKE_YEAR_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSMOKE_YEAR.KeyDown
        Try
            If e.KeyCode = 13 Then
                With txtSMOKE_YEAR
                    Try
                        ' CInt rounds to the nearest even integer on a half, so "12.5" becomes
                        ' "12" and "13.5" becomes "14"; surrounding spaces are dropped, so " 7 "
                        ' becomes "7". Empty or non-numeric text throws and lands in the Catch
                        ' below.
                        .Text = CInt(.Text).ToString("0")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        .SelectAll()
                        ' Exit Sub keeps focus in this box with the bad text selected, so typing
                        ' replaces it at once.
                        Exit Sub
                    End Try
                    txtSMOKE_DAY.Select()
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same normalising as the Enter path; an invalid value is selected and reported, but the focus
    ''' change is not cancelled.
    ''' </summary>
    Private Sub txtSMOKE_YEAR_Leave(sender As Object, e As System.EventArgs) Handles txtSMOKE_YEAR.Leave
        With txtSMOKE_YEAR
            Try
                .Text = CInt(.Text).ToString("0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                .SelectAll()
            End Try
        End With
    End Sub

    Private Sub txtSMOKE_DAY_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSMOKE_DAY.KeyDown
        Try
            If e.KeyCode = 13 Then
                With txtSMOKE_DAY
                    Try
                        .Text = CInt(.Text).ToString("0")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        .SelectAll()
                        Exit Sub
                    End Try
                    txtSMOKE_FIRST.Select()
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtSMOKE_DAY_Leave(sender As Object, e As System.EventArgs) Handles txtSMOKE_DAY.Leave
        With txtSMOKE_DAY
            Try
                .Text = CInt(.Text).ToString("0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                .SelectAll()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Accepts codes 1 to 4, one more than the smoking-type box, each paired with one of four radio
    ''' buttons; a valid code moves focus to the CO box.
    ''' </summary>
    Private Sub txtSMOKE_FIRST_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSMOKE_FIRST.KeyDown
        Try
            If e.KeyCode = 13 Then
                With txtSMOKE_FIRST
                    If Array.IndexOf({"1", "2", "3", "4"}, .Text) = -1 Then
                        MessageBox.Show("บันทึกประวัติดื่มสุรา/เครื่องดื่มแอลกอฮอร์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    Select Case .Text
                        Case "1" : optSMOKE_FIRST1.Checked = True
                        Case "2" : optSMOKE_FIRST2.Checked = True
                        Case "3" : optSMOKE_FIRST3.Checked = True
                        Case "4" : optSMOKE_FIRST4.Checked = True
                    End Select
                    txtCO.Select()
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leave-time copy of the Enter check: a valid code selects its radio button, an invalid one
    ''' only shows the error.
    ''' </summary>
    Private Sub txtSMOKE_FIRST_Leave(sender As Object, e As System.EventArgs) Handles txtSMOKE_FIRST.Leave
        With txtSMOKE_FIRST
            If Array.IndexOf({"1", "2", "3", "4"}, .Text) = -1 Then
                MessageBox.Show("บันทึกประวัติดื่มสุรา/เครื่องดื่มแอลกอฮอร์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Select Case .Text
                    Case "1" : optSMOKE_FIRST1.Checked = True
                    Case "2" : optSMOKE_FIRST2.Checked = True
                    Case "3" : optSMOKE_FIRST3.Checked = True
                    Case "4" : optSMOKE_FIRST4.Checked = True
                End Select
            End If
        End With
    End Sub

    ''' <summary>
    ''' Each of these four handlers writes its own code into txtSMOKE_FIRST only when its button
    ''' ended up checked, keeping box and group in step.
    ''' </summary>
    Private Sub optSMOKE_FIRST1_Click(sender As System.Object, e As System.EventArgs) Handles optSMOKE_FIRST1.Click
        If optSMOKE_FIRST1.Checked = True Then txtSMOKE_FIRST.Text = "1"
    End Sub

    Private Sub optSMOKE_FIRST2_Click(sender As System.Object, e As System.EventArgs) Handles optSMOKE_FIRST2.Click
        If optSMOKE_FIRST2.Checked = True Then txtSMOKE_FIRST.Text = "2"
    End Sub

    Private Sub optSMOKE_FIRST3_Click(sender As System.Object, e As System.EventArgs) Handles optSMOKE_FIRST3.Click
        If optSMOKE_FIRST3.Checked = True Then txtSMOKE_FIRST.Text = "3"
    End Sub

    Private Sub optSMOKE_FIRST4_Click(sender As System.Object, e As System.EventArgs) Handles optSMOKE_FIRST4.Click
        If optSMOKE_FIRST4.Checked = True Then txtSMOKE_FIRST.Text = "4"
    End Sub

    ''' <summary>
    ''' CO is optional: an empty box skips conversion and still moves focus to weight, while a
    ''' non-empty value must convert with CInt.
    ''' </summary>
    Private Sub txtCO_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCO.KeyDown
        Try
            If e.KeyCode = 13 Then
                With txtCO
                    If .Text <> "" Then
                        Try
                            .Text = CInt(.Text).ToString("0")
                        Catch ex As Exception
                            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            .SelectAll()
                            Exit Sub
                        End Try
                    End If
                    txtWEIGHT.Select()
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Empty text is left alone here too, so clearing the box is never reported as an error.
    ''' </summary>
    Private Sub txtCO_Leave(sender As Object, e As System.EventArgs) Handles txtCO.Leave
        With txtCO
            If .Text <> "" Then
                Try
                    .Text = CInt(.Text).ToString("0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    .SelectAll()
                    Exit Sub
                End Try
            End If
        End With
    End Sub

    ''' <summary>
    ''' Weight uses CDbl and one decimal place, unlike the integer boxes: "65" becomes "65.0" and
    ''' "65.26" becomes "65.3". An empty box throws and is reported.
    ''' </summary>
    Private Sub txtWEIGHT_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtWEIGHT.KeyDown
        Try
            If e.KeyCode = 13 Then
                With txtWEIGHT
                    Try
                        .Text = CDbl(.Text).ToString("0.0")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        .SelectAll()
                        Exit Sub
                    End Try
                    txtSBP.Select()
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leave-time copy of the weight rule, rewriting a valid value to one decimal place.
    ''' </summary>
    Private Sub txtWEIGHT_Leave(sender As Object, e As System.EventArgs) Handles txtWEIGHT.Leave
        With txtWEIGHT
            Try
                .Text = CDbl(.Text).ToString("0.0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                .SelectAll()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Systolic value is required and whole-number; a valid entry moves focus to the diastolic box.
    ''' </summary>
    Private Sub txtSBP_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSBP.KeyDown
        Try
            If e.KeyCode = 13 Then
                With txtSBP
                    Try
                        .Text = CInt(.Text).ToString("0")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        .SelectAll()
                        Exit Sub
                    End Try
                    txtDBP.Select()
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leave-time copy of the integer rule above; empty text fails CInt and is reported.
    ''' </summary>
    Private Sub txtSBP_Leave(sender As Object, e As System.EventArgs) Handles txtSBP.Leave
        With txtSBP
            Try
                .Text = CInt(.Text).ToString("0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                .SelectAll()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Diastolic value follows the same integer rule, then focus moves to the pulse box.
    ''' </summary>
    Private Sub txtDBP_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDBP.KeyDown
        Try
            If e.KeyCode = 13 Then
                With txtDBP
                    Try
                        .Text = CInt(.Text).ToString("0")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        .SelectAll()
                        Exit Sub
                    End Try
                    txtPR.Select()
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leave-time copy of the integer rule for the diastolic box.
    ''' </summary>
    Private Sub txtDBP_Leave(sender As Object, e As System.EventArgs) Handles txtDBP.Leave
        With txtDBP
            Try
                .Text = CInt(.Text).ToString("0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                .SelectAll()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Pulse value follows the same integer rule, then focus moves to the readiness box.
    ''' </summary>
    Private Sub txtPR_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPR.KeyDown
        Try
            If e.KeyCode = 13 Then
                With txtPR
                    Try
                        .Text = CInt(.Text).ToString("0")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        .SelectAll()
                        Exit Sub
                    End Try
                    txtREADY.Select()
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leave-time copy of the integer rule for the pulse box.
    ''' </summary>
    Private Sub txtPR_Leave(sender As Object, e As System.EventArgs) Handles txtPR.Leave
        With txtPR
            Try
                .Text = CInt(.Text).ToString("0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                .SelectAll()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Readiness codes 1 to 4 map to combo positions 0 to 3, so the combo must hold at least four
    ''' items in that order.
    ''' </summary>
    Private Sub txtREADY_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtREADY.KeyDown
        Try
            If e.KeyCode = 13 Then
                With txtREADY
                    If Array.IndexOf({"1", "2", "3", "4"}, .Text) = -1 Then
                        MessageBox.Show("บันทึกระดับความพร้อมไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        ' Code minus one gives the zero-based index: "3" selects the third item,
                        ' index 2.
                        cboREADY.SelectedIndex = CInt(txtREADY.Text) - 1
                        txtCARE.Select()
                    End If
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leave-time copy: syncs the combo on a valid code and only warns on an invalid one.
    ''' </summary>
    Private Sub txtREADY_Leave(sender As Object, e As System.EventArgs) Handles txtREADY.Leave
        With txtREADY
            If Array.IndexOf({"1", "2", "3", "4"}, .Text) = -1 Then
                MessageBox.Show("บันทึกระดับความพร้อมไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                cboREADY.SelectedIndex = CInt(txtREADY.Text) - 1
            End If
        End With
    End Sub

    ''' <summary>
    ''' Reverse mapping: index 2 is written back as 3, stored in the text box as "3" through Visual
    ''' Basic's implicit conversion. SelectionChangeCommitted fires only for user choices, so
    ''' setting SelectedIndex from the text box does not loop back here.
    ''' </summary>
    Private Sub cboREADY_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboREADY.SelectionChangeCommitted
        txtREADY.Text = cboREADY.SelectedIndex + 1
    End Sub

    ''' <summary>
    ''' Care codes 1 to 4 map onto cboCARE the same way as readiness; a valid code sends focus to
    ''' the first drug check box.
    ''' </summary>
    Private Sub txtCARE_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCARE.KeyDown
        Try
            If e.KeyCode = 13 Then
                With txtCARE
                    If Array.IndexOf({"1", "2", "3", "4"}, .Text) = -1 Then
                        MessageBox.Show("บันทึกวิธีได้รับการดูแลไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        cboCARE.SelectedIndex = CInt(txtCARE.Text) - 1
                        chkDRUG1.Focus()
                    End If
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leave-time copy of the care check and combo sync.
    ''' </summary>
    Private Sub txtCARE_Leave(sender As Object, e As System.EventArgs) Handles txtCARE.Leave
        With txtCARE
            If Array.IndexOf({"1", "2", "3", "4"}, .Text) = -1 Then
                MessageBox.Show("บันทึกวิธีได้รับการดูแลไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                cboCARE.SelectedIndex = CInt(txtCARE.Text) - 1
            End If
        End With
    End Sub

    ''' <summary>
    ''' Writes the committed care selection back as a one-based code, e.g. index 0 becomes "1".
    ''' </summary>
    Private Sub cboCARE_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboCARE.SelectionChangeCommitted
        txtCARE.Text = cboCARE.SelectedIndex + 1
    End Sub

    ''' <summary>
    ''' Provider codes are checked by CheckPROVIDER rather than a fixed list, and a valid code
    ''' selects the combo item whose value equals the text.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = 13 Then
                With txtPROVIDER
                    Try
                        If CheckPROVIDER(.Text) Then
                            cboPROVIDER.SelectedValue = .Text
                        Else
                            MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            .SelectAll()
                            Exit Sub
                        End If
                    Catch ex As Exception
                    End Try
                    cmdSave.Focus()
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies the chosen item's value back into the text box, the reverse of setting SelectedValue
    ''' from the typed code.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
    End Sub

    ''' <summary>
    ''' An empty provider box is not checked at all, so leaving it blank gives no error here; a
    ''' non-empty code must pass CheckPROVIDER.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(sender As Object, e As System.EventArgs) Handles txtPROVIDER.Leave
        With txtPROVIDER
            If .Text <> "" Then
                If CheckPROVIDER(.Text) Then
                    cboPROVIDER.SelectedValue = .Text
                Else
                    MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    .SelectAll()
                    Exit Sub
                End If
            End If
        End With
    End Sub

End Class
