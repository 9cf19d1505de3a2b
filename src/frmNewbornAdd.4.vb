' Validates the newborn delivery entries on this form and keeps each coded text box in step with
' its option buttons. checkNB re-checks every field in one pass: an invalid field turns pink and
' clears chkDataNB, and a valid one turns pale yellow and ticks its matching option button. The
' key and leave handlers normalise numeric input and show error boxes. Pressing Enter moves focus
' along gravida, gestational age, birth time, weight, place, hospital, type and doctor, and most
' handlers call checkNB afterwards so colours stay current. Option-button clicks write their code
' back into the text box, so either control can drive the value.
Partial Public Class frmNewbornAdd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts with chkDataNB True and only ever sets it False, so the flag ends True only if every
    ''' check passes. No check returns early, so each field is recoloured on every call: LightPink
    ''' for invalid and RGB(255,255,128) for valid.
    ''' </summary>
    Private Sub checkNB()   'ตรวจสอบการลงข้อมูลการคลอด
        chkDataNB = True
        'ตรวจสอบการลงสถานที่คลอด
        Dim tmCol As Color
        ' Codes are compared as exact strings, so only "1" to "5" pass; "01", " 1" or an empty box
        ' are all rejected.
        If txtBPLACE.Text <> "1" And txtBPLACE.Text <> "2" And txtBPLACE.Text <> "3" And txtBPLACE.Text <> "4" And txtBPLACE.Text <> "5" Then
            txtBPLACE.BackColor = Color.LightPink
            chkDataNB = False
        Else
            txtBPLACE.BackColor = Color.FromArgb(255, 255, 128)
            ' Ticking the option button here mirrors a typed code into the radio group, the
            ' reverse of the optBPLACE Click handlers further down.
            Select Case txtBPLACE.Text
                Case "1" : optBPLACE1.Checked = True
                Case "2" : optBPLACE2.Checked = True
                Case "3" : optBPLACE3.Checked = True
                Case "4" : optBPLACE4.Checked = True
                Case "5" : optBPLACE5.Checked = True
            End Select
        End If
        'ตรวจสอบการลงสถานบริการ
        If txtBPLACE.Text = "1" Or txtBPLACE.Text = "2" Then
            ' A hospital code is required only when place is "1" or "2". Underscores are stripped
            ' first so an untouched masked box counts as empty, and a non-empty code must also
            ' pass CheckHOSP.
            If txtBHOSP.Text.Replace("_", "") = "" Or CheckHOSP(txtBHOSP.Text) = False Then
                txtBHOSP.BackColor = Color.LightPink
                chkDataNB = False
            End If
        Else
            ' For any other place the hospital box is reset to yellow, whatever it contains.
            txtBHOSP.BackColor = Color.FromArgb(255, 255, 128)
        End If
        'ตรวจสอบการลงวิธีการคลอด
        If txtBTYPE.Text <> "1" And txtBTYPE.Text <> "2" And txtBTYPE.Text <> "3" And txtBTYPE.Text <> "4" And txtBTYPE.Text <> "5" And txtBTYPE.Text <> "6" Then
            txtBTYPE.BackColor = Color.LightPink
            chkDataNB = False
        Else
            txtBTYPE.BackColor = Color.FromArgb(255, 255, 128)
            Select Case txtBTYPE.Text
                Case "1" : optBTYPE1.Checked = True
                Case "2" : optBTYPE2.Checked = True
                Case "3" : optBTYPE3.Checked = True
                Case "4" : optBTYPE4.Checked = True
                Case "5" : optBTYPE5.Checked = True
                Case "6" : optBTYPE6.Checked = True
            End Select
        End If
        'ตรวจสอบการลงข้อมูลการทำคลอด
        If txtBDOCTOR.Text <> "1" And txtBDOCTOR.Text <> "2" And txtBDOCTOR.Text <> "3" And txtBDOCTOR.Text <> "4" And txtBDOCTOR.Text <> "5" And txtBDOCTOR.Text <> "6" Then
            txtBDOCTOR.BackColor = Color.LightPink
            chkDataNB = False
        Else
            txtBDOCTOR.BackColor = Color.FromArgb(255, 255, 128)
            Select Case txtBDOCTOR.Text
                Case "1" : optBDOCTOR1.Checked = True
                Case "2" : optBDOCTOR2.Checked = True
                Case "3" : optBDOCTOR3.Checked = True
                Case "4" : optBDOCTOR4.Checked = True
                Case "5" : optBDOCTOR5.Checked = True
                Case "6" : optBDOCTOR6.Checked = True
            End Select
        End If

        'ตรวจสอบการลงลำดับการเกิด
        If txtBIRTHNO.Text <> "1" And txtBIRTHNO.Text <> "2" And txtBIRTHNO.Text <> "3" And txtBIRTHNO.Text <> "4" And txtBIRTHNO.Text <> "5" Then
            chkDataNB = False
            txtBIRTHNO.BackColor = Color.LightPink
        Else
            txtBIRTHNO.BackColor = Color.FromArgb(255, 255, 128)
            Select Case txtBIRTHNO.Text
                Case "1" : optBIRTHNO1.Checked = True
                Case "2" : optBIRTHNO2.Checked = True
                Case "3" : optBIRTHNO3.Checked = True
                Case "4" : optBIRTHNO4.Checked = True
                Case "5" : optBIRTHNO5.Checked = True
            End Select
        End If
        'ตรวจสอบการลงข้อมูลน้ำหนักเด็กแรกเกิด
        If txtBWEIGHT.Text = "" Then
            chkDataNB = False
            txtBWEIGHT.BackColor = Color.LightPink
        Else
            txtBWEIGHT.BackColor = Color.FromArgb(255, 255, 128)
        End If
        'ตรวจสอบการลงภาวะ Asphyxia
        If txtASPHYXIA.Text <> "1" And _
           txtASPHYXIA.Text <> "2" And _
           txtASPHYXIA.Text <> "3" And _
           txtASPHYXIA.Text <> "4" And _
           txtASPHYXIA.Text <> "5" And _
           txtASPHYXIA.Text <> "6" And _
           txtASPHYXIA.Text <> "7" And _
           txtASPHYXIA.Text <> "8" And _
           txtASPHYXIA.Text <> "9" And _
           txtASPHYXIA.Text <> "10" And _
           txtASPHYXIA.Text <> "99" Then
            chkDataNB = False
            txtASPHYXIA.BackColor = Color.LightPink
        Else
            txtASPHYXIA.BackColor = Color.FromArgb(255, 255, 128)
        End If
        'ตรวจสอบการให้ไวตามิน k
        If txtVITK.Text <> "1" And txtVITK.Text <> "2" And txtVITK.Text <> "9" Then
            chkDataNB = False
            txtVITK.BackColor = Color.LightPink
        Else
            txtVITK.BackColor = Color.FromArgb(255, 255, 128)
            Select Case txtVITK.Text
                Case "1" : optVITK1.Checked = True
                Case "2" : optVITK2.Checked = True
                Case "9" : optVITK9.Checked = True
            End Select
        End If
        'ตรวจสอบการรับการกรอง TSH
        If txtTSH.Text <> "1" And txtTSH.Text <> "2" And txtTSH.Text <> "9" Then
            chkDataNB = False
            txtTSH.BackColor = Color.LightPink
        Else
            txtTSH.BackColor = Color.FromArgb(255, 255, 128)
            Select Case txtTSH.Text
                Case "1" : optTSH1.Checked = True
                Case "2" : optTSH2.Checked = True
                Case "9" : optTSH9.Checked = True
            End Select
        End If
        'ตรวจลอบการรายงานผล TSH
        If txtTSH.Text = "1" Then
            If txtTSHRESULT.Text = "" Then
                chkDataNB = False
                txtTSHRESULT.BackColor = Color.LightPink
            Else
                txtTSHRESULT.BackColor = Color.FromArgb(255, 255, 128)
            End If
        Else
            txtTSHRESULT.BackColor = Color.FromArgb(255, 255, 128)
        End If

    End Sub
    ''' <summary>
    ''' Enter normalises the value through CInt, so "07" becomes "7". On a conversion error it shows
    ''' a message, selects the text and stays in the box; otherwise focus moves to txtGA. The outer
    ''' Try silently swallows any other exception.
    ''' </summary>
    Private Sub txtGRAVIDA_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGRAVIDA.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtGRAVIDA.Text = CInt(txtGRAVIDA.Text).ToString("0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtGRAVIDA.SelectAll()
                    Exit Sub
                End Try
                txtGA.Select()
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Same normalisation on leaving, but without moving focus. An empty box fails CInt, so leaving
    ''' it blank also shows the error.
    ''' </summary>
    Private Sub txtGRAVIDA_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGRAVIDA.Leave
        Try
            txtGRAVIDA.Text = CInt(txtGRAVIDA.Text).ToString("0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' On Enter, an empty gestational age is accepted and focus simply moves on. A number must lie
    ''' in 0 to 45 inclusive: 45 passes, while 46 or -1 shows the age error and keeps focus.
    ''' </summary>
    Private Sub txtGA_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGA.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtGA.Text <> "" Then
                    Try
                        txtGA.Text = CInt(txtGA.Text).ToString("0")
                        ' The text was rewritten just above, so these CInt calls re-read the
                        ' normalised value, and they cannot fail once the first conversion
                        ' succeeded.
                        If CInt(txtGA.Text) < 0 Or CInt(txtGA.Text) > 45 Then
                            MessageBox.Show("บันทึกอายุครรภ์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtGA.SelectAll()
                            Exit Sub
                        End If
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtGA.SelectAll()
                        Exit Sub
                    End Try
                    txtBTIME.Select()
                Else
                    txtBTIME.Select()
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Unlike the Enter handler, leaving with an empty box makes CInt throw, so the number error is
    ''' shown for a blank gestational age.
    ''' </summary>
    Private Sub txtGA_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGA.Leave
        Try
            txtGA.Text = CInt(txtGA.Text).ToString("0")
            If CInt(txtGA.Text) < 0 Or CInt(txtGA.Text) > 45 Then
                MessageBox.Show("บันทึกอายุครรภ์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtGA.SelectAll()
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtGA.SelectAll()
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' Enter fills every unfilled underscore of the masked time with "0", then moves to weight and
    ''' revalidates the whole form.
    ''' </summary>
    Private Sub txtBTIME_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBTIME.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtBTIME.Text = txtBTIME.Text.Replace("_", "0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtBTIME.SelectAll()
                    Exit Sub
                End Try
                txtBWEIGHT.Select()
                checkNB()
            End If
        Catch ex As Exception
        End Try

    End Sub
    Private Sub txtBTIME_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBTIME.Leave
        Try
            txtBTIME.Text = txtBTIME.Text.Replace("_", "0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtBTIME.SelectAll()
            Exit Sub
        End Try
        ' Strips the separators and left-pads to six digits: "08:30:00" becomes "083000", CInt
        ' gives 83000, and the "000000" format restores "083000". This conversion sits outside the
        ' Try, so non-numeric text is not caught here.
        txtBTIME.Text = CInt(txtBTIME.Text.Replace(":", "").Replace("_", "")).ToString("000000")
        checkNB()
    End Sub
    ''' <summary>
    ''' On Enter a non-empty weight is normalised through CInt with at least two digits, so "0750"
    ''' becomes "750". A value under 500, such as 450, shows the minimum-weight error and keeps
    ''' focus. An empty box skips both checks but is still flagged pink by checkNB.
    ''' </summary>
    Private Sub txtBWEIGHT_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBWEIGHT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtBWEIGHT.Text <> "" Then
                    Try
                        txtBWEIGHT.Text = CInt(txtBWEIGHT.Text).ToString("00")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtBWEIGHT.SelectAll()
                        Exit Sub
                    End Try
                    ' Reached only after a successful conversion, so this CInt cannot throw.
                    If CInt(txtBWEIGHT.Text) < 500 Then
                        MessageBox.Show("น้ำหนักน้อยกว่า 500 กรัม ไม่สามารถบันทึกได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtBWEIGHT.SelectAll()
                        Exit Sub
                    End If
                End If
                checkNB()
                txtBPLACE.Select()
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Same rules as on Enter, but the error paths exit before checkNB, so the colours keep their
    ''' previous state after a rejected value.
    ''' </summary>
    Private Sub txtBWEIGHT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBWEIGHT.Leave
        If txtBWEIGHT.Text <> "" Then
            Try
                txtBWEIGHT.Text = CInt(txtBWEIGHT.Text).ToString("00")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtBWEIGHT.SelectAll()
                Exit Sub
            End Try
            If CInt(txtBWEIGHT.Text) < 500 Then
                MessageBox.Show("น้ำหนักน้อยกว่า 500 กรัม ไม่สามารถบันทึกได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtBWEIGHT.SelectAll()
                Exit Sub
            End If
        End If
        checkNB()

    End Sub
    ''' <summary>
    ''' An invalid place shows a message, but execution carries on, so checkNB still runs and focus
    ''' moves to txtBHOSP.
    ''' </summary>
    Private Sub txtBPLACE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBPLACE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtBPLACE.Text <> "1" And txtBPLACE.Text <> "2" And txtBPLACE.Text <> "3" And txtBPLACE.Text <> "4" And txtBPLACE.Text <> "5" Then
                    MessageBox.Show("กำหนดสถานที่คลอดให้ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtBPLACE.Select()
                End If
                checkNB()
                txtBHOSP.Select()
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Revalidates on leaving, which also ticks the option button matching a typed code.
    ''' </summary>
    Private Sub txtBPLACE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBPLACE.Leave

        checkNB()
    End Sub
    ''' <summary>
    ''' A click writes the button's code into the text box, then checkNB confirms it and recolours
    ''' the box. Each of the place buttons below follows the same pattern with its own code.
    ''' </summary>
    Private Sub optBPLACE1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBPLACE1.Click
        If optBPLACE1.Checked = True Then txtBPLACE.Text = "1"
        checkNB()
    End Sub
    Private Sub optBPLACE2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBPLACE2.Click
        If optBPLACE2.Checked = True Then txtBPLACE.Text = "2"
        checkNB()
    End Sub
    Private Sub optBPLACE3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBPLACE3.Click
        If optBPLACE3.Checked = True Then txtBPLACE.Text = "3"
        checkNB()
    End Sub
    Private Sub optBPLACE4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBPLACE4.Click
        If optBPLACE4.Checked = True Then txtBPLACE.Text = "4"
        checkNB()
    End Sub
    Private Sub optBPLACE5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBPLACE5.Click
        If optBPLACE5.Checked = True Then txtBPLACE.Text = "5"
        checkNB()
    End Sub
    ''' <summary>
    ''' The error is raised only for a non-empty code that fails CheckHOSP. An empty code goes to
    ''' the Else branch, which turns it yellow, looks up a name for it and moves focus on.
    ''' </summary>
    Private Sub txtBHOSP_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBHOSP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtBHOSP.Text.Replace("_", "") <> "" And CheckHOSP(txtBHOSP.Text) = False Then
                    MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtBHOSP.BackColor = Color.LightPink
                    txtBHOSP.Select()
                    txtBHOSP.SelectAll()
                Else
                    txtBHOSP.BackColor = Color.FromArgb(255, 255, 128)
                    ' The hospital name label is filled from the business layer using the code
                    ' exactly as typed, underscores included.
                    lblBHOSP.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtBHOSP.Text)
                    txtBTYPE.Select()
                End If
                ' Runs after either branch, so checkNB can repaint the box pink when the place
                ' requires a hospital.
                checkNB()
            End If
        Catch ex As Exception
        End Try

    End Sub
    Private Sub txtBHOSP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBHOSP.Leave
        checkNB()

    End Sub
    ''' <summary>
    ''' Opens frmHospSearch modally, then reads the chosen code from the shared vTmpHcode. The
    ''' variable is cleared after reading so the value is consumed only once. No checkNB call
    ''' follows, so the colour updates only when the box is next validated.
    ''' </summary>
    Private Sub cmdHospDeath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHospDeath.Click
        Dim f = New frmHospSearch
        f.ShowDialog()
        txtBHOSP.Text = vTmpHcode
        vTmpHcode = ""
        lblBHOSP.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtBHOSP.Text)

    End Sub
    ''' <summary>
    ''' Mirrors the place handler: an invalid type shows a message, yet checkNB runs and focus still
    ''' moves on to txtBDOCTOR.
    ''' </summary>
    Private Sub txtBTYPE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBTYPE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtBTYPE.Text <> "1" And txtBTYPE.Text <> "2" And txtBTYPE.Text <> "3" And txtBTYPE.Text <> "4" And txtBTYPE.Text <> "5" And txtBTYPE.Text <> "6" Then
                    MessageBox.Show("กำหนดวิธีการคลอดให้ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtBTYPE.Select()
                End If
                checkNB()
                txtBDOCTOR.Select()
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Revalidates on leaving so a typed type code ticks its option button.
    ''' </summary>
    Private Sub txtBTYPE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBTYPE.Leave
        checkNB()
    End Sub
    ''' <summary>
    ''' Each type button writes its own code into txtBTYPE and then revalidates, in the same way as
    ''' the place buttons.
    ''' </summary>
    Private Sub optBTYPE1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBTYPE1.Click
        If optBTYPE1.Checked = True Then txtBTYPE.Text = "1"
        checkNB()

    End Sub
    Private Sub optBTYPE2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBTYPE2.Click
        If optBTYPE2.Checked = True Then txtBTYPE.Text = "2"
        checkNB()
    End Sub
    Private Sub optBTYPE3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBTYPE3.Click
        If optBTYPE3.Checked = True Then txtBTYPE.Text = "3"
        checkNB()
    End Sub
    Private Sub optBTYPE4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBTYPE4.Click
        If optBTYPE4.Checked = True Then txtBTYPE.Text = "4"
        checkNB()
    End Sub
End Class
