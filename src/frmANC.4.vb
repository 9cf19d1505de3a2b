' Validates the gravida, date and result-code fields on this form and keeps the LMP and EDC dates
' in step with each other. Each field has a KeyDown handler that acts on Enter by normalising or
' checking the entry and moving focus to the next field, and a Leave handler that repeats the
' check when focus goes elsewhere. Most paths end in CheckLABOR, which re-runs every check from
' scratch and repaints each field pink or pale yellow. It also sets the shared flag tmpChkLabor,
' which decides whether cmdLABORSAVE, cmdLABOR and cmdAnc can be used. A date picker offers a
' second way to fill LMP.
Partial Public Class frmANC
    Inherits System.Windows.Forms.Form

#Region ""
    ''' <summary>
    ''' tmpChkLabor is rebuilt from nothing on each call: it starts True and any failing field turns
    ''' it False, so one pass reflects all fields, not only the one just edited. Failing fields turn
    ''' LightPink and passing ones turn pale yellow (255, 255, 128), except GRAVIDA, which goes back
    ''' to the system window colour.
    ''' </summary>
    Private Sub CheckLABOR()
        tmpChkLabor = True
        ' Only "0" and blank are rejected here; any other text passes, so numeric checking rests
        ' on the GRAVIDA handlers, which turn "00" into "0" so that it fails here.
        If txtGRAVIDA.Text = "0" Or txtGRAVIDA.Text = "" Then
            txtGRAVIDA.BackColor = Color.LightPink
            tmpChkLabor = False
        Else
            txtGRAVIDA.BackColor = SystemColors.Window
        End If

        ' A field holding nothing but mask underscores and slashes counts as empty, and LMP is
        ' required, so an empty LMP fails.
        If txtLMP.Text.Replace("_", "").Replace("/", "") = "" Then
            txtLMP.BackColor = Color.LightPink
            tmpChkLabor = False
        ElseIf CheckDate(txtLMP.Text) = False Then
            txtLMP.BackColor = Color.LightPink
            tmpChkLabor = False
        ElseIf CheckDateToday(CDate(txtLMP.Text).AddYears(-543).ToString("yyyyMMdd")) = False Then
            txtLMP.BackColor = Color.LightPink
            tmpChkLabor = False
        Else
            txtLMP.BackColor = Color.FromArgb(255, 255, 128)
        End If

        ' EDC is required but gets only the CheckDate test, with no CheckDateToday test.
        If txtEDC.Text.Replace("_", "").Replace("/", "") = "" Then
            txtEDC.BackColor = Color.LightPink
            tmpChkLabor = False
        ElseIf CheckDate(txtEDC.Text) = False Then
            txtEDC.BackColor = Color.LightPink
            tmpChkLabor = False
        Else
            txtEDC.BackColor = Color.FromArgb(255, 255, 128)
        End If

        ' The text must be exactly one of the codes 1, 2, 3, 4 or 9, so blank or " 1" fails. A
        ' valid code also ticks the matching option button, which keeps the typed code and the
        ' buttons in agreement.
        If Not txtVDRL_RESULT.Text = "1" And Not txtVDRL_RESULT.Text = "2" And Not txtVDRL_RESULT.Text = "3" And Not txtVDRL_RESULT.Text = "4" And Not txtVDRL_RESULT.Text = "9" Then
            txtVDRL_RESULT.BackColor = Color.LightPink
            tmpChkLabor = False
        Else
            txtVDRL_RESULT.BackColor = Color.FromArgb(255, 255, 128)
            Select Case txtVDRL_RESULT.Text
                Case "1"
                    optVDRL_RESULT1.Checked = True
                Case "2"
                    optVDRL_RESULT2.Checked = True
                Case "3"
                    optVDRL_RESULT3.Checked = True
                Case "4"
                    optVDRL_RESULT4.Checked = True
                Case "9"
                    optVDRL_RESULT9.Checked = True
            End Select
        End If

        ' Same five-code rule and option-button sync as the VDRL field.
        If Not txtHB_RESULT.Text = "1" And Not txtHB_RESULT.Text = "2" And Not txtHB_RESULT.Text = "3" And Not txtHB_RESULT.Text = "4" And Not txtHB_RESULT.Text = "9" Then
            txtHB_RESULT.BackColor = Color.LightPink
            tmpChkLabor = False
        Else
            txtHB_RESULT.BackColor = Color.FromArgb(255, 255, 128)
            Select Case txtHB_RESULT.Text
                Case "1"
                    optHB_RESULT1.Checked = True
                Case "2"
                    optHB_RESULT2.Checked = True
                Case "3"
                    optHB_RESULT3.Checked = True
                Case "4"
                    optHB_RESULT4.Checked = True
                Case "9"
                    optHB_RESULT9.Checked = True
            End Select
        End If

        ' Same five-code rule and option-button sync as the VDRL field.
        If Not txtHIV_RESULT.Text = "1" And Not txtHIV_RESULT.Text = "2" And Not txtHIV_RESULT.Text = "3" And Not txtHIV_RESULT.Text = "4" And Not txtHIV_RESULT.Text = "9" Then
            txtHIV_RESULT.BackColor = Color.LightPink
            tmpChkLabor = False
        Else
            txtHIV_RESULT.BackColor = Color.FromArgb(255, 255, 128)
            Select Case txtHIV_RESULT.Text
                Case "1"
                    optHIV_RESULT1.Checked = True
                Case "2"
                    optHIV_RESULT2.Checked = True
                Case "3"
                    optHIV_RESULT3.Checked = True
                Case "4"
                    optHIV_RESULT4.Checked = True
                Case "9"
                    optHIV_RESULT9.Checked = True
            End Select
        End If

        ' Unlike LMP, this date is optional: a blank field is painted as valid and leaves
        ' tmpChkLabor untouched.
        If txtDATE_HCT.Text.Replace("_", "").Replace("/", "") = "" Then
            txtDATE_HCT.BackColor = Color.FromArgb(255, 255, 128)
        ElseIf CheckDate(txtDATE_HCT.Text) = False Then
            txtDATE_HCT.BackColor = Color.LightPink
            tmpChkLabor = False
        ElseIf CheckDateToday(CDate(txtDATE_HCT.Text).AddYears(-543).ToString("yyyyMMdd")) = False Then
            txtDATE_HCT.BackColor = Color.LightPink
            tmpChkLabor = False
        ElseIf CDate(txtDATE_HCT.Text).AddYears(-543).ToString("yyyyMMdd") < CDate(txtLMP.Text).AddYears(-543).ToString("yyyyMMdd") Then
            txtDATE_HCT.BackColor = Color.LightPink
            tmpChkLabor = False
        Else
            txtDATE_HCT.BackColor = Color.FromArgb(255, 255, 128)
        End If

        ' Same five-code rule and option-button sync as the VDRL field.
        If Not txtTHALASSEMIA.Text = "1" And Not txtTHALASSEMIA.Text = "2" And Not txtTHALASSEMIA.Text = "3" And Not txtTHALASSEMIA.Text = "4" And Not txtTHALASSEMIA.Text = "9" Then
            txtTHALASSEMIA.BackColor = Color.LightPink
            tmpChkLabor = False
        Else
            txtTHALASSEMIA.BackColor = Color.FromArgb(255, 255, 128)
            Select Case txtTHALASSEMIA.Text
                Case "1"
                    optTHALASSEMIA1.Checked = True
                Case "2"
                    optTHALASSEMIA2.Checked = True
                Case "3"
                    optTHALASSEMIA3.Checked = True
                Case "4"
                    optTHALASSEMIA4.Checked = True
                Case "9"
                    optTHALASSEMIA9.Checked = True
            End Select
        End If

        ' A single failure anywhere shows PanelError and disables all three buttons; only a pass
        ' with no failures re-enables them.
        If tmpChkLabor = False Then
            PanelError.Visible = True
            cmdLABORSAVE.Enabled = False
            cmdLABOR.Enabled = False
            cmdAnc.Enabled = False
        Else
            PanelError.Visible = False
            cmdLABORSAVE.Enabled = True
            cmdLABOR.Enabled = True
            cmdAnc.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' CheckLABOR sits outside the Enter test, so it runs on every key pressed in GRAVIDA, not only
    ''' on Enter.
    ''' </summary>
    Private Sub txtGRAVIDA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGRAVIDA.KeyDown
        Try

            If e.KeyCode = Keys.Enter Then
                Try
                    ' CInt normalises the text, so "03" becomes "3". Text that cannot convert,
                    ' such as "abc", throws and leads to the error message.
                    txtGRAVIDA.Text = CInt(txtGRAVIDA.Text).ToString("0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtGRAVIDA.SelectAll()
                    ' Exit Sub skips CheckLABOR, so these two buttons stay disabled until a later
                    ' CheckLABOR call enables them again.
                    cmdAnc.Enabled = False
                    cmdLABOR.Enabled = False
                    Exit Sub
                End Try
                txtLMP.Select()
            End If

        Catch ex As Exception

        End Try
        CheckLABOR()
    End Sub
    ''' <summary>
    ''' Same normalisation as on Enter, but after a failure the text is not selected.
    ''' </summary>
    Private Sub txtGRAVIDA_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGRAVIDA.Leave
        Try
            txtGRAVIDA.Text = CInt(txtGRAVIDA.Text).ToString("0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            cmdAnc.Enabled = False
            cmdLABOR.Enabled = False
            Exit Sub
        End Try
        CheckLABOR()
    End Sub
    ''' <summary>
    ''' Enter checks LMP and then derives EDC from it. After an invalid entry, LMP is cleared and
    ''' focus still moves on to EDC.
    ''' </summary>
    Private Sub txtLMP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLMP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                ' A blank LMP skips validation but still reaches the CDate below, which throws.
                ' The empty Catch swallows the error, so on that path EDC is not set and
                ' CheckLABOR does not run.
                If Not txtLMP.Text.Replace("/", "").Replace("_", "") = "" Then

                    If CheckDate(txtLMP.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtLMP.Clear()
                        txtEDC.Select()
                        CheckLABOR()
                        Exit Sub
                    End If

                    If CheckDateToday(CDate(txtLMP.Text).AddYears(-543).ToString("yyyyMMdd")) = False Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtLMP.Clear()
                        txtEDC.Select()
                        CheckLABOR()
                        Exit Sub
                    End If
                End If

                ' EDC is LMP plus nine months plus seven days, written as ddMMyyyy without
                ' separators; for example, 10 March gives 10 December and then 17 December.
                ' AddMonths clamps to the last day of a month, so 31 May plus nine months lands on
                ' the end of February.
                txtEDC.Text = CDate(txtLMP.Text).AddMonths(9).AddDays(7).ToString("ddMMyyyy")
                txtEDC.Select()
                CheckLABOR()
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' On leaving LMP the same checks run. A blank LMP does nothing here, and a valid one only
    ''' recomputes EDC without calling CheckLABOR.
    ''' </summary>
    Private Sub txtLMP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLMP.Leave
        If Not txtLMP.Text.Replace("/", "").Replace("_", "") = "" Then
            If CheckDate(txtLMP.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtLMP.Clear()
                CheckLABOR()
                Exit Sub
            End If

            If CheckDateToday(CDate(txtLMP.Text).AddYears(-543).ToString("yyyyMMdd")) = False Then
                MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtLMP.Clear()
                CheckLABOR()
                Exit Sub
            End If

            txtEDC.Text = CDate(txtLMP.Text).AddMonths(9).AddDays(7).ToString("ddMMyyyy")
        End If
    End Sub
    ''' <summary>
    ''' Enter on EDC derives LMP backwards. After an invalid entry, EDC is cleared and focus stays
    ''' on it.
    ''' </summary>
    Private Sub txtEDC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEDC.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                If Not txtEDC.Text.Replace("/", "").Replace("_", "") = "" Then
                    If CheckDate(txtEDC.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtEDC.Clear()
                        txtEDC.Select()
                        CheckLABOR()
                        Exit Sub
                    End If
                End If

                ' This reverses the LMP rule, taking off nine months and then seven days, so 17
                ' December gives 17 March and then 10 March. A blank EDC makes CDate throw here,
                ' and the empty Catch swallows it.
                txtLMP.Text = CDate(txtEDC.Text).AddMonths(-9).AddDays(-7).ToString("ddMMyyyy")
                txtVDRL_RESULT.Select()
                CheckLABOR()
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' As on the Enter path, EDC gets no CheckDateToday test, and a valid value only rewrites LMP
    ''' without calling CheckLABOR.
    ''' </summary>
    Private Sub txtEDC_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEDC.Leave
        If Not txtEDC.Text.Replace("/", "").Replace("_", "") = "" Then
            If CheckDate(txtEDC.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtEDC.Clear()
                CheckLABOR()
                Exit Sub
            End If
            txtLMP.Text = CDate(txtEDC.Text).AddMonths(-9).AddDays(-7).ToString("ddMMyyyy")
        End If
    End Sub
    ''' <summary>
    ''' The result-code fields only re-check and pass focus along; their content is judged inside
    ''' CheckLABOR. Focus moves from VDRL to HB, HIV, THALASSEMIA and then the HCT date.
    ''' </summary>
    Private Sub txtVDRL_RESULT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVDRL_RESULT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckLABOR()
                txtHB_RESULT.Select()
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtVDRL_RESULT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVDRL_RESULT.Leave
        CheckLABOR()
    End Sub
    Private Sub txtHB_RESULT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHB_RESULT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckLABOR()
                txtHIV_RESULT.Select()
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtHB_RESULT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHB_RESULT.Leave
        CheckLABOR()
    End Sub
    Private Sub txtHIV_RESULT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHIV_RESULT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckLABOR()
                txtTHALASSEMIA.Select()
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtHIV_RESULT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHIV_RESULT.Leave
        CheckLABOR()
    End Sub
    ''' <summary>
    ''' Enter on the HCT date runs the same date checks as LMP, plus a check that the date is not
    ''' before LMP. Invalid entries are cleared and focus goes to the HCT result.
    ''' </summary>
    Private Sub txtDATE_HCT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_HCT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                If Not txtDATE_HCT.Text.Replace("/", "").Replace("_", "") = "" Then
                    If CheckDate(txtDATE_HCT.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_HCT.Clear()
                        txtHCT_RESULT.Select()
                        CheckLABOR()
                        Exit Sub
                    End If
                    If CheckDateToday(CDate(txtDATE_HCT.Text).AddYears(-543).ToString("yyyyMMdd")) = False Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_HCT.Clear()
                        txtHCT_RESULT.Select()
                        CheckLABOR()
                        Exit Sub
                    End If

                    ' This failure has no Exit Sub, so execution carries on to the focus move and
                    ' a second CheckLABOR below.
                    If CDate(txtDATE_HCT.Text).AddYears(-543).ToString("yyyyMMdd") < CDate(txtLMP.Text).AddYears(-543).ToString("yyyyMMdd") Then
                        MessageBox.Show("บันทึกวันที่น้อยกว่า LMP!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_HCT.Clear()
                        txtHCT_RESULT.Select()
                        CheckLABOR()
                    End If
                End If

                txtHCT_RESULT.Select()
                CheckLABOR()
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The Leave counterpart reports the same problems but does not clear the field, so a bad date
    ''' stays and CheckLABOR paints it pink.
    ''' </summary>
    Private Sub txtDATE_HCT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDATE_HCT.Leave
        If Not txtDATE_HCT.Text.Replace("/", "").Replace("_", "") = "" Then
            If CheckDate(txtDATE_HCT.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

                CheckLABOR()
                Exit Sub
            End If
            If CheckDateToday(CDate(txtDATE_HCT.Text).AddYears(-543).ToString("yyyyMMdd")) = False Then
                MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

                CheckLABOR()
                Exit Sub
            End If

            If CDate(txtDATE_HCT.Text).AddYears(-543).ToString("yyyyMMdd") < CDate(txtLMP.Text).AddYears(-543).ToString("yyyyMMdd") Then
                MessageBox.Show("บันทึกวันที่น้อยกว่า LMP!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

                CheckLABOR()
            End If
        End If
    End Sub
    ''' <summary>
    ''' As with GRAVIDA, CheckLABOR runs after every key press. A blank HCT result is allowed and
    ''' skips the conversion.
    ''' </summary>
    Private Sub txtHCT_RESULT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHCT_RESULT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtHCT_RESULT.Text <> "" Then
                    Try
                        ' The "00" format pads to at least two digits, so "5" becomes "05" while
                        ' "123" stays "123". CInt rounds fractional text, so "7.6" becomes 8.
                        txtHCT_RESULT.Text = CInt(txtHCT_RESULT.Text).ToString("00")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtHCT_RESULT.SelectAll()
                        ' Exit Sub leaves the buttons as the last CheckLABOR call set them,
                        ' because CheckLABOR does not examine this field.
                        Exit Sub
                    End Try
                End If
                cmdLABORSAVE.Focus()
            End If

        Catch ex As Exception

        End Try
        CheckLABOR()
    End Sub
    Private Sub txtHCT_RESULT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHCT_RESULT.Leave
        If txtHCT_RESULT.Text <> "" Then
            Try
                txtHCT_RESULT.Text = CInt(txtHCT_RESULT.Text).ToString("00")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
        CheckLABOR()
    End Sub
    ''' <summary>
    ''' THALASSEMIA hands focus to the HCT date, so the two HCT fields come last before the save
    ''' button.
    ''' </summary>
    Private Sub txtTHALASSEMIA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTHALASSEMIA.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckLABOR()
                txtDATE_HCT.Select()
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtTHALASSEMIA_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTHALASSEMIA.Leave
        CheckLABOR()
    End Sub

#End Region

    ''' <summary>
    ''' Only shows the picker; the picker's own handlers copy the chosen date into LMP.
    ''' </summary>
    Private Sub cmdLMP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLMP.Click
        DateTimePicker1.Visible = True
    End Sub

    Private Sub DateTimePicker1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' The picker writes dd/MM/yyyy with slashes, while the value derived from EDC is
                ' written as ddMMyyyy without separators.
                txtLMP.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
                DateTimePicker1.Visible = False
                CheckLABOR()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the picker always overwrites LMP with the picker's value, even if it did not change,
    ''' then moves focus to EDC. This handler does not recompute EDC.
    ''' </summary>
    Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
        txtLMP.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        txtEDC.Select()
        CheckLABOR()
    End Sub

    ''' <summary>
    ''' Every change in the picker is copied straight into LMP without validation; the checks wait
    ''' for Enter or for focus leaving the picker.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtLMP.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Only makes the second picker visible; it neither reads nor writes EDC here.
    ''' </summary>
    Private Sub cmdEDC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEDC.Click
        DateTimePicker2.Visible = True
    End Sub


End Class
