' Validates and colour-codes the labour fields of the prenatal edit form, and moves keyboard focus
' through them. Each KeyDown or Leave handler normalises or checks its own box, shows an error and
' clears the box where needed, then calls CheckLABOR. CheckLABOR re-checks every field, paints
' failing boxes light pink and passing ones yellow, and ticks the option button that matches each
' result code. It leaves the form-level flag tmpChkLabor False if any date field fails. Enter
' moves focus along a fixed chain that ends at cmdLABORSAVE, and three DateTimePickers, each
' revealed by a button, write their value back into the LMP, EDC and HCT-date boxes.
Partial Public Class frmPrenatalEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes tmpChkLabor from scratch: it is set True first and cleared by any failing date
    ''' check, so it reflects only the current text of the fields. Only LMP, EDC and the HCT date
    ''' clear the flag. GRAVIDA and the four result-code boxes only change colour, so a bad code
    ''' alone leaves the flag True.
    ''' </summary>
    Private Sub CheckLABOR()
        tmpChkLabor = True
        ' Only the literal text "0" is flagged; blank or any other text gets the normal window
        ' colour, and the flag is not touched.
        If txtGRAVIDA.Text = "0" Then txtGRAVIDA.BackColor = Color.LightPink Else txtGRAVIDA.BackColor = SystemColors.Window
        ' Stripping the mask characters "_" and "/" means a box that shows only its placeholders
        ' counts as blank and is flagged.
        If txtLMP.Text.Replace("_", "").Replace("/", "") = "" Then
            txtLMP.BackColor = Color.LightPink
            tmpChkLabor = False
        Else
            If CheckDate(txtLMP.Text) = False Then
                txtLMP.BackColor = Color.LightPink
                tmpChkLabor = False
            Else
                Dim dd As Date = CDate(txtLMP.Text)
                ' The parsed date is moved back 543 years and formatted as yyyyMMdd, which is the
                ' form CheckDateToday receives; a False result flags the field.
                Dim dd2 As Date = dd.AddYears(-543)
                If CheckDateToday(dd2.ToString("yyyyMMdd")) = False Then
                    txtLMP.BackColor = Color.LightPink
                    tmpChkLabor = False
                Else
                    txtLMP.BackColor = Color.FromArgb(255, 255, 128)
                End If
            End If
        End If

        ' EDC gets only the blank test and the CheckDate test; unlike LMP, it is not passed to
        ' CheckDateToday.
        If txtEDC.Text.Replace("_", "").Replace("/", "") = "" Then
            txtEDC.BackColor = Color.LightPink
            tmpChkLabor = False
        Else
            If CheckDate(txtEDC.Text) = False Then
                txtEDC.BackColor = Color.LightPink
                tmpChkLabor = False
            Else
                txtEDC.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If

        ' The valid codes are exactly 1, 2, 3, 4 and 9; anything else, including blank, turns
        ' pink. A valid code also checks the matching option button so the two controls agree. An
        ' invalid code leaves whichever option was selected before.
        If txtVDRL_RESULT.Text <> "1" And txtVDRL_RESULT.Text <> "2" And txtVDRL_RESULT.Text <> "3" And txtVDRL_RESULT.Text <> "4" And txtVDRL_RESULT.Text <> "9" Then
            txtVDRL_RESULT.BackColor = Color.LightPink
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

        ' Same five-code rule and option-button sync as VDRL.
        If txtHB_RESULT.Text <> "1" And txtHB_RESULT.Text <> "2" And txtHB_RESULT.Text <> "3" And txtHB_RESULT.Text <> "4" And txtHB_RESULT.Text <> "9" Then
            txtHB_RESULT.BackColor = Color.LightPink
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

        ' Same five-code rule and option-button sync as VDRL.
        If txtHIV_RESULT.Text <> "1" And txtHIV_RESULT.Text <> "2" And txtHIV_RESULT.Text <> "3" And txtHIV_RESULT.Text <> "4" And txtHIV_RESULT.Text <> "9" Then
            txtHIV_RESULT.BackColor = Color.LightPink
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

        ' Unlike LMP and EDC there is no blank pre-check, so an empty HCT date goes straight to
        ' CheckDate and is judged by it alone.
        If CheckDate(txtDATE_HCT.Text) = False Then
            txtDATE_HCT.BackColor = Color.LightPink
            tmpChkLabor = False
        Else
            Dim dd1 As Date = CDate(txtDATE_HCT.Text)
            Dim dd2 As Date = dd1.AddYears(-543)
            If CheckDateToday(dd2.ToString("yyyyMMdd")) = False Then
                txtDATE_HCT.BackColor = Color.LightPink
                tmpChkLabor = False
            Else
                ' Both dates are reparsed, shifted back 543 years and turned into yyyyMMdd
                ' strings. Fixed-width digits make string order match date order, so "20240115" <
                ' "20240201" marks an HCT date earlier than LMP as invalid.
                Dim dd As Date = CDate(txtDATE_HCT.Text)
                Dim dd3 As Date = dd.AddYears(-543)
                Dim tmpstr1 As String = dd3.ToString("yyyyMMdd")
                Dim ddl As Date = CDate(txtLMP.Text)
                Dim dd21 As Date = ddl.AddYears(-543)
                Dim tmpstr2 As String = dd21.ToString("yyyyMMdd")
                If tmpstr1 < tmpstr2 Then
                    txtDATE_HCT.BackColor = Color.LightPink
                    tmpChkLabor = False
                Else
                    txtDATE_HCT.BackColor = Color.FromArgb(255, 255, 128)
                End If
            End If
        End If

        ' Same five-code rule and option-button sync as VDRL.
        If txtTHALASSEMIA.Text <> "1" And txtTHALASSEMIA.Text <> "2" And txtTHALASSEMIA.Text <> "3" And txtTHALASSEMIA.Text <> "4" And txtTHALASSEMIA.Text <> "9" Then
            txtTHALASSEMIA.BackColor = Color.LightPink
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
    End Sub

    ''' <summary>
    ''' Runs for every key, so the CheckLABOR call at the end repaints after each keystroke. On
    ''' Enter, the text is normalised through CInt, so "007" becomes "7", and focus moves to LMP. A
    ''' non-numeric entry shows an error, selects the text for retyping and exits before the
    ''' repaint.
    ''' </summary>
    Private Sub txtGRAVIDA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGRAVIDA.KeyDown
        ' The outer Catch swallows any other exception, so the repaint still runs.
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtGRAVIDA.Text = CInt(txtGRAVIDA.Text).ToString("0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtGRAVIDA.SelectAll()
                    Exit Sub
                End Try
                txtLMP.Select()
            End If
        Catch ex As Exception
        End Try
        CheckLABOR()
    End Sub

    ''' <summary>
    ''' Applies the same normalisation when focus leaves the box. Blank text skips it but is still
    ''' repainted, while a parse failure shows the message and skips CheckLABOR.
    ''' </summary>
    Private Sub txtGRAVIDA_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGRAVIDA.Leave
        If txtGRAVIDA.Text <> "" Then
            Try
                txtGRAVIDA.Text = CInt(txtGRAVIDA.Text).ToString("0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
        CheckLABOR()
    End Sub

    ''' <summary>
    ''' On Enter, a non-blank LMP must pass CheckDate and then CheckDateToday. On failure it is
    ''' cleared, focus jumps to EDC and the form is repainted. When LMP passes, EDC is filled in and
    ''' focus moves on.
    ''' </summary>
    Private Sub txtLMP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLMP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtLMP.Text.Replace("/", "").Replace("_", "") <> "" Then
                    '        ตรวจสอบ วว-ดด-ปปปป
                    If CheckDate(txtLMP.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtLMP.Clear()
                        txtEDC.Select()
                        CheckLABOR()
                        Exit Sub
                    End If
                    'ตรวจสอบต้องไม่มากวันที่ปัจจุบัน
                    Dim dd As Date = CDate(txtLMP.Text)
                    Dim dd2 As Date = dd.AddYears(-543)
                    If CheckDateToday(dd2.ToString("yyyyMMdd")) = False Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtLMP.Clear()
                        txtEDC.Select()
                        CheckLABOR()
                        Exit Sub
                    End If
                End If
                '    คำนวณ EDC =LMP+280 วัน
                txtEDC.Text = CDate(txtLMP.Text).AddMonths(9).AddDays(7).ToString("ddMMyyyy")
                txtEDC.Select()
                CheckLABOR()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Repeats the Enter checks but neither computes EDC nor moves focus. Failing text is cleared,
    ''' so CheckLABOR then flags it as blank.
    ''' </summary>
    Private Sub txtLMP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLMP.Leave
        If txtLMP.Text.Replace("/", "").Replace("_", "") <> "" Then
            '        ตรวจสอบ วว-ดด-ปปปป
            If CheckDate(txtLMP.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtLMP.Clear()
                CheckLABOR()
                Exit Sub
            End If
            'ตรวจสอบต้องไม่มากวันที่ปัจจุบัน
            Dim dd As Date = CDate(txtLMP.Text)
            Dim dd2 As Date = dd.AddYears(-543)
            If CheckDateToday(dd2.ToString("yyyyMMdd")) = False Then
                MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtLMP.Clear()
                CheckLABOR()
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter checks only the date format. A bad EDC is cleared and focus stays in EDC for retyping;
    ''' otherwise focus moves to the VDRL code.
    ''' </summary>
    Private Sub txtEDC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEDC.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtEDC.Text.Replace("/", "").Replace("_", "") <> "" Then
                    '        ตรวจสอบ วว-ดด-ปปปป
                    If CheckDate(txtEDC.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtEDC.Clear()
                        txtEDC.Select()
                        CheckLABOR()
                        Exit Sub
                    End If
                End If
                txtVDRL_RESULT.Select()
                CheckLABOR()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same format check on Leave and clears a bad value; valid or blank text gets no
    ''' repaint from this handler.
    ''' </summary>
    Private Sub txtEDC_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEDC.Leave
        If txtEDC.Text.Replace("/", "").Replace("_", "") <> "" Then
            '        ตรวจสอบ วว-ดด-ปปปป
            If CheckDate(txtEDC.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtEDC.Clear()
                CheckLABOR()
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' The result-code boxes do no checks of their own. Enter repaints, which also ticks the option
    ''' button for a valid code, then moves focus along VDRL, HB, HIV, thalassemia and then the HCT
    ''' date.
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

    ''' <summary>
    ''' Leave only repaints, so a bad code stays in the box, shown in pink.
    ''' </summary>
    Private Sub txtVDRL_RESULT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVDRL_RESULT.Leave
        CheckLABOR()
    End Sub

    ''' <summary>
    ''' Enter repaints and passes focus to the HIV code.
    ''' </summary>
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

    ''' <summary>
    ''' Enter repaints and passes focus to the thalassemia code.
    ''' </summary>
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
    ''' Enter runs three checks in order: date format, then CheckDateToday after the 543-year shift,
    ''' then not earlier than LMP using the yyyyMMdd string comparison. The first two failures clear
    ''' the box, move focus to the HCT result and exit.
    ''' </summary>
    Private Sub txtDATE_HCT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_HCT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtDATE_HCT.Text.Replace("/", "").Replace("_", "") <> "" Then
                    '        ตรวจสอบ วว-ดด-ปปปป
                    If CheckDate(txtDATE_HCT.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_HCT.Clear()
                        txtHCT_RESULT.Select()
                        CheckLABOR()
                        Exit Sub
                    End If
                    'ตรวจสอบต้องไม่มากวันที่ปัจจุบัน
                    Dim dd As Date = CDate(txtDATE_HCT.Text)
                    Dim dd2 As Date = dd.AddYears(-543)
                    If CheckDateToday(dd2.ToString("yyyyMMdd")) = False Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_HCT.Clear()
                        txtHCT_RESULT.Select()
                        CheckLABOR()
                        Exit Sub
                    End If
                    'ตรวจสอบต้องไม่น้อยกว่า LMP
                    dd = CDate(txtDATE_HCT.Text)
                    dd2 = dd.AddYears(-543)
                    Dim tt1 As String = dd2.ToString("yyyyMMdd")
                    ' If the LMP text cannot be parsed, CDate throws and the outer Catch ends the
                    ' handler with no message.
                    Dim ddl As Date = CDate(txtLMP.Text)
                    Dim dd21 As Date = ddl.AddYears(-543)
                    Dim tt2 As String = dd21.ToString("yyyyMMdd")
                    ' This failure has no Exit Sub, so after clearing, execution falls through to
                    ' the common tail and CheckLABOR runs a second time.
                    If tt1 < tt2 Then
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
    ''' Repeats the three checks on Leave but never clears the box, so the rejected date stays
    ''' visible and CheckLABOR paints it pink.
    ''' </summary>
    Private Sub txtDATE_HCT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDATE_HCT.Leave
        If txtDATE_HCT.Text.Replace("/", "").Replace("_", "") <> "" Then
            '        ตรวจสอบ วว-ดด-ปปปป
            If CheckDate(txtDATE_HCT.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                CheckLABOR()
                Exit Sub
            End If
            'ตรวจสอบต้องไม่มากวันที่ปัจจุบัน
            Dim dd As Date = CDate(txtDATE_HCT.Text)
            Dim dd2 As Date = dd.AddYears(-543)
            If CheckDateToday(dd2.ToString("yyyyMMdd")) = False Then
                MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                CheckLABOR()
                Exit Sub
            End If
            'ตรวจสอบต้องไม่น้อยกว่า LMP
            dd = CDate(txtDATE_HCT.Text)
            dd2 = dd.AddYears(-543)
            Dim tt1 As String = dd2.ToString("yyyyMMdd")
            Dim ddl As Date = CDate(txtLMP.Text)
            Dim dd21 As Date = ddl.AddYears(-543)
            Dim tt2 As String = dd21.ToString("yyyyMMdd")
            If tt1 < tt2 Then
                MessageBox.Show("บันทึกวันที่น้อยกว่า LMP!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                CheckLABOR()
            End If
        End If
    End Sub

    ''' <summary>
    ''' On Enter, a non-blank result is normalised to at least two digits, so "5" becomes "05" and
    ''' "123" stays "123"; focus then goes to the save button. As with GRAVIDA, CheckLABOR runs
    ''' after any key, but a parse failure exits before it.
    ''' </summary>
    Private Sub txtHCT_RESULT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHCT_RESULT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtHCT_RESULT.Text <> "" Then
                    Try
                        txtHCT_RESULT.Text = CInt(txtHCT_RESULT.Text).ToString("00")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtHCT_RESULT.SelectAll()
                        Exit Sub
                    End Try
                End If
                cmdLABORSAVE.Focus()
            End If
        Catch ex As Exception
        End Try
        CheckLABOR()
    End Sub

    ''' <summary>
    ''' Applies the same two-digit normalisation on Leave; a parse failure shows the message and
    ''' skips the repaint.
    ''' </summary>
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
    ''' Enter after the thalassemia code moves focus to the HCT date, continuing the chain toward
    ''' the HCT result.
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

    ''' <summary>
    ''' Only reveals the picker; the handlers below copy its value into LMP.
    ''' </summary>
    Private Sub cmdLMP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLMP.Click
        DateTimePicker1.Visible = True
    End Sub

    ''' <summary>
    ''' Enter copies the picked date and repaints without moving focus.
    ''' </summary>
    Private Sub DateTimePicker1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtLMP.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
                CheckLABOR()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Losing focus commits the value again, moves focus to EDC and repaints. EDC is not computed
    ''' here, unlike Enter in the LMP box.
    ''' </summary>
    Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
        txtLMP.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        txtEDC.Select()
        CheckLABOR()
    End Sub
    ''' <summary>
    ''' Copies the date on every change without repainting, so colours update only when a KeyDown or
    ''' LostFocus handler calls CheckLABOR.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtLMP.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Only reveals the picker; the handlers below copy its value into EDC.
    ''' </summary>
    Private Sub cmdEDC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEDC.Click
        DateTimePicker2.Visible = True
    End Sub

    ''' <summary>
    ''' Enter copies the picked date into EDC and repaints without moving focus.
    ''' </summary>
    Private Sub DateTimePicker2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtEDC.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
                CheckLABOR()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' After committing, focus returns to the EDC box itself rather than advancing.
    ''' </summary>
    Private Sub DateTimePicker2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.LostFocus
        txtEDC.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
        txtEDC.Select()
        CheckLABOR()
    End Sub

    ''' <summary>
    ''' Copies the date on every change without repainting.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        txtEDC.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Only reveals the picker; the handlers below copy its value into the HCT date.
    ''' </summary>
    Private Sub cmdHCT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHCT.Click
        DateTimePicker3.Visible = True
    End Sub

    ''' <summary>
    ''' Enter copies the picked date into the HCT date box and repaints without moving focus.
    ''' </summary>
    Private Sub DateTimePicker3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker3.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_HCT.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
                CheckLABOR()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' After committing, focus returns to the HCT date box, and the LMP comparison is applied only
    ''' through CheckLABOR's colouring.
    ''' </summary>
    Private Sub DateTimePicker3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker3.LostFocus
        txtDATE_HCT.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
        txtDATE_HCT.Select()
        CheckLABOR()
    End Sub

    ''' <summary>
    ''' Copies the date on every change without repainting.
    ''' </summary>
    Private Sub DateTimePicker3_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker3.ValueChanged
        txtDATE_HCT.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
    End Sub

End Class
