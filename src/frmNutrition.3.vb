' Validates and cross-syncs the data-entry controls of a nutrition service form: the service date,
' weight, height, head circumference, coded answers and provider. Entry fields are masked or plain
' text boxes, and some are paired with radio-button groups or a combo box. Each field's KeyDown
' (Enter) and Leave handlers normalise or check the entry, re-run CheckData and, on Enter, move
' focus to the next field. The chain runs date, weight, height, head circumference, development
' code, food code, provider and then the Save button. CheckData recolours every field it checks,
' yellow when valid and pink when not. It also recomputes the shared chkData flag, which enables
' cmdSave when sSEQ is set.
Partial Public Class frmNutrition
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each coded MaskedTextBox (bottle, child development, food) holds a single-digit code that
    ''' CheckData mirrors into the RadioButton whose name ends in that digit, and the radio Click
    ''' handlers write the digit back.
    ''' </summary>
    Friend WithEvents txtBOTTLE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents optBOTTLE2 As System.Windows.Forms.RadioButton
    Friend WithEvents optBOTTLE1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtCHILDDEVELOP As System.Windows.Forms.MaskedTextBox
    Friend WithEvents optCHILDDEVELOP3 As System.Windows.Forms.RadioButton
    Friend WithEvents optCHILDDEVELOP2 As System.Windows.Forms.RadioButton
    Friend WithEvents optCHILDDEVELOP1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtFOOD As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtHEADCIRCUM As System.Windows.Forms.TextBox
    Friend WithEvents txtHEIGHT As System.Windows.Forms.TextBox
    Friend WithEvents txtWEIGHT As System.Windows.Forms.TextBox
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblPPPLACE As System.Windows.Forms.Label
    Friend WithEvents txtPPPLACE As System.Windows.Forms.MaskedTextBox

    ''' <summary>
    ''' Result of the most recent CheckData run: True only if no check in it failed; read by
    ''' CheckData itself to enable or disable cmdSave.
    ''' </summary>
    Dim chkData As Boolean

    ''' <summary>
    ''' Recomputes chkData from scratch on every call, so the flag reflects all fields, not just the
    ''' one that triggered it. Coded fields are optional (a blank mask passes), while weight, height
    ''' and provider are required. Head circumference and the date are not examined here.
    ''' </summary>
    Private Sub CheckData()

        ' Start optimistic; each failing check below only ever sets the flag to False, so one bad
        ' field is enough to block saving.
        chkData = True

        ''Check CHILD DEVELOP
        If txtCHILDDEVELOP.Text.Replace("_", "") <> "" Then
            ' A non-empty mask must be exactly "1", "2" or "3"; anything else clears the whole
            ' radio group so no stale choice stays selected.
            If txtCHILDDEVELOP.Text <> "1" And txtCHILDDEVELOP.Text <> "2" And txtCHILDDEVELOP.Text <> "3" Then
                chkData = False
                txtCHILDDEVELOP.BackColor = Color.LightPink
                optCHILDDEVELOP1.Checked = False
                optCHILDDEVELOP2.Checked = False
                optCHILDDEVELOP3.Checked = False
            Else
                ' Valid code: paint yellow and tick the matching radio, e.g. text "2" ticks
                ' optCHILDDEVELOP2.
                txtCHILDDEVELOP.BackColor = Color.FromArgb(255, 255, 128)
                Select Case txtCHILDDEVELOP.Text
                    Case "1"
                        optCHILDDEVELOP1.Checked = True
                    Case "2"
                        optCHILDDEVELOP2.Checked = True
                    Case "3"
                        optCHILDDEVELOP3.Checked = True
                End Select
            End If
        End If

        ''Check BOTTLE
        If txtBOTTLE.Text.Replace("_", "") <> "" Then
            ' Bottle accepts only "1" or "2"; otherwise both radios are cleared and the field
            ' turns pink.
            If txtBOTTLE.Text <> "1" And txtBOTTLE.Text <> "2" Then
                chkData = False
                txtBOTTLE.BackColor = Color.LightPink
                optBOTTLE1.Checked = False
                optBOTTLE2.Checked = False
            Else
                txtBOTTLE.BackColor = Color.FromArgb(255, 255, 128)
                Select Case txtBOTTLE.Text
                    Case "1"
                        optBOTTLE1.Checked = True
                    Case "2"
                        optBOTTLE2.Checked = True
                End Select
            End If
        End If

        ''Check FOOD
        If txtFOOD.Text.Replace("_", "") <> "" Then
            ' Food accepts "0" through "5", each mapped to the radio with the same trailing digit;
            ' any other text clears all six.
            If txtFOOD.Text <> "1" And txtFOOD.Text <> "2" And txtFOOD.Text <> "3" And txtFOOD.Text <> "4" And txtFOOD.Text <> "0" And txtFOOD.Text <> "5" Then
                chkData = False
                txtFOOD.BackColor = Color.LightPink
                optFOOD1.Checked = False
                optFOOD2.Checked = False
                optFOOD3.Checked = False
                optFOOD4.Checked = False
                optFOOD0.Checked = False
                optFOOD5.Checked = False
            Else
                txtFOOD.BackColor = Color.FromArgb(255, 255, 128)
                Select Case txtFOOD.Text
                    Case "1"
                        optFOOD1.Checked = True
                    Case "2"
                        optFOOD2.Checked = True
                    Case "3"
                        optFOOD3.Checked = True
                    Case "4"
                        optFOOD4.Checked = True
                    Case "0"
                        optFOOD0.Checked = True
                    Case "5"
                        optFOOD5.Checked = True
                End Select
            End If
        End If

        ''Check WEIGHT
        If txtWEIGHT.Text = "" Then
            chkData = False
            txtWEIGHT.BackColor = Color.LightPink
        Else
            ' The implicit String-to-Double conversion throws on non-numeric text. The value is
            ' then rounded to one decimal before the positive test, so 0.04 becomes "0.0" and
            ' fails, while 0.05 becomes "0.1" and passes.
            Dim xWEIGHT As Double = txtWEIGHT.Text
            If CDbl(xWEIGHT.ToString("##0.0")) <= 0 Then
                chkData = False
                txtWEIGHT.BackColor = Color.LightPink
            Else
                txtWEIGHT.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If

        ''Check HEIGHT
        If txtHEIGHT.Text = "" Then
            chkData = False
            txtHEIGHT.BackColor = Color.LightPink
        Else
            Dim xHEIGHT As Double = txtHEIGHT.Text
            If CDbl(xHEIGHT.ToString("##0.0")) <= 0 Then
                chkData = False
                txtHEIGHT.BackColor = Color.LightPink
            Else
                txtHEIGHT.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If

        ''Check PROVIDER
        If txtPROVIDER.Text <> "" Then
            If CheckPROVIDER(txtPROVIDER.Text) Then
                txtPROVIDER.BackColor = SystemColors.Window
            Else
                chkData = False
                txtPROVIDER.BackColor = Color.LightPink
            End If
        Else
            chkData = False
            txtPROVIDER.BackColor = Color.LightPink
        End If

        ' The Save button is only toggled when sSEQ is non-empty; otherwise its enabled state is
        ' left as it was.
        If sSEQ <> "" Then
            If chkData = False Then
                cmdSave.Enabled = False
            Else
                cmdSave.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter on the service date checks a non-blank entry (ignoring "/" and mask "_" characters) in
    ''' two stages, format first and then not-after-today. On either failure it shows an error,
    ''' clears the box, keeps focus there and refreshes the flags. A blank date skips both checks.
    ''' </summary>
    Private Sub txtDATE_SERV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If CheckDate(txtDATE_SERV.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.Select()
                        CheckData()
                        Exit Sub
                    Else
                        Dim xAs As Date
                        ' The text is converted to a Date, and 543 years are subtracted before it
                        ' is formatted as yyyyMMdd for CheckDateToday.
                        xAs = txtDATE_SERV.Text
                        Dim xAd As Date = xAs.AddYears(-543)
                        If CheckDateToday(xAd.ToString("yyyyMMdd")) = False Then
                            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtDATE_SERV.Clear()
                            txtDATE_SERV.Select()
                            CheckData()
                            Exit Sub
                        End If
                    End If
                End If

                ' Only a blank or fully accepted date reaches here; focus then moves on to weight.
                CheckData()
                txtWEIGHT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same two-stage date check as the Enter handler, run when focus leaves the box. On failure it
    ''' clears the text but does not pull focus back.
    ''' </summary>
    Private Sub txtDATE_SERV_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDATE_SERV.Leave

        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then

            If CheckDate(txtDATE_SERV.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                CheckData()
                Exit Sub
            Else
                Dim xAs As Date
                xAs = txtDATE_SERV.Text
                Dim xAd As Date = xAs.AddYears(-543)
                If CheckDateToday(xAd.ToString("yyyyMMdd")) = False Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATE_SERV.Clear()
                    CheckData()
                    Exit Sub
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Shows the picker as an alternative to typing the date.
    ''' </summary>
    Private Sub cmdDATE_SERV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDATE_SERV.Click
        DateTimePicker1.Visible = True
    End Sub

    Private Sub DateTimePicker1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' The picker writes its value into the date box as dd/MM/yyyy on Enter, on every
                ' value change and on losing focus. Losing focus also returns focus to the date
                ' box.
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        txtDATE_SERV.Select()
    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Enter on weight reformats it to at most one decimal place, e.g. "12.345" becomes "12.3".
    ''' Non-numeric text shows an error and selects the text without moving on. Otherwise it
    ''' refreshes the flags and moves to height.
    ''' </summary>
    Private Sub txtWEIGHT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWEIGHT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                Try
                    txtWEIGHT.Text = CDbl(txtWEIGHT.Text).ToString("##0.0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtWEIGHT.SelectAll()
                    Exit Sub
                End Try

                CheckData()
                txtHEIGHT.Select()

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtWEIGHT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWEIGHT.Leave
        Try


            ' On leaving, the same reformat is applied. A conversion failure, including an empty
            ' box, shows the number error and skips CheckData.
            txtWEIGHT.Text = CDbl(txtWEIGHT.Text).ToString("##0.0")

            CheckData()

        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtWEIGHT.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Height is stored as a whole number: CInt rounds the entry, so "170.6" becomes "171". Values
    ''' above 300, and values from 1 to 19, are rejected with their own messages and keep the focus.
    ''' Zero passes these range tests but then fails the positive check in CheckData.
    ''' </summary>
    Private Sub txtHEIGHT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHEIGHT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                Try
                    txtHEIGHT.Text = CInt(txtHEIGHT.Text).ToString("##0")

                    If CInt(txtHEIGHT.Text) > 300 Then
                        MessageBox.Show("ส่วนสูงมากกว่า 3 เมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtHEIGHT.SelectAll()
                        Exit Sub
                    End If

                    ' The lower bound deliberately excludes 0 here, leaving zero and negative
                    ' heights to CheckData's <= 0 rule.
                    If CInt(txtHEIGHT.Text) > 0 And CInt(txtHEIGHT.Text) < 20 Then
                        MessageBox.Show("ส่วนสูงน้อยกว่า 20 เซนติเมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtHEIGHT.SelectAll()
                        Exit Sub
                    End If

                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtHEIGHT.SelectAll()
                    Exit Sub
                End Try

                CheckData()
                txtHEADCIRCUM.Select()

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtHEIGHT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHEIGHT.Leave
        Try

            ' Leave version of the height rules. Any rejection, including empty or non-numeric
            ' text caught below, exits before CheckData runs.
            txtHEIGHT.Text = CInt(txtHEIGHT.Text).ToString("##0")

            If CInt(txtHEIGHT.Text) > 300 Then
                MessageBox.Show("ส่วนสูงมากกว่า 3 เมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtHEIGHT.SelectAll()
                Exit Sub
            End If

            If CInt(txtHEIGHT.Text) > 0 And CInt(txtHEIGHT.Text) < 20 Then
                MessageBox.Show("ส่วนสูงน้อยกว่า 20 เซนติเมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtHEIGHT.SelectAll()
                Exit Sub
            End If

            CheckData()

        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtHEIGHT.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Head circumference is rounded to a whole number, like height, but has no range check. On
    ''' success focus moves to the development code.
    ''' </summary>
    Private Sub txtHEADCIRCUm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHEADCIRCUM.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                Try
                    txtHEADCIRCUM.Text = CInt(txtHEADCIRCUM.Text).ToString("##0")
                    CheckData()
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtHEADCIRCUM.SelectAll()
                    Exit Sub
                End Try

                txtCHILDDEVELOP.Select()

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtHEADCIRCUm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHEADCIRCUM.Leave
        Try


            ' On leaving, the rounding is reapplied. Empty or non-numeric text shows the number
            ' error instead of refreshing the flags.
            txtHEADCIRCUM.Text = CInt(txtHEADCIRCUM.Text).ToString("##0")
            CheckData()
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtHEADCIRCUM.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Enter re-validates the development code through CheckData and moves on to the food code.
    ''' </summary>
    Private Sub txtCHILDDEVELOP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCHILDDEVELOP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtFOOD.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtCHILDDEVELOP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHILDDEVELOP.Leave
        CheckData()
    End Sub

    ''' <summary>
    ''' A radio click writes its digit into the paired text box before CheckData runs, so CheckData
    ''' sees the new code and re-ticks the same radio. Focus then moves to the food code.
    ''' </summary>
    Private Sub optCHILDDEVELOP1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCHILDDEVELOP1.Click
        If optCHILDDEVELOP1.Checked Then
            txtCHILDDEVELOP.Text = "1"
        End If
        CheckData()
        txtFOOD.Select()
    End Sub

    Private Sub optCHILDDEVELOP2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCHILDDEVELOP2.Click
        If optCHILDDEVELOP2.Checked Then
            txtCHILDDEVELOP.Text = "2"
        End If
        CheckData()
        txtFOOD.Select()
    End Sub

    Private Sub optCHILDDEVELOP3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCHILDDEVELOP3.Click
        If optCHILDDEVELOP3.Checked Then
            txtCHILDDEVELOP.Text = "3"
        End If
        CheckData()
        txtFOOD.Select()
    End Sub

    ''' <summary>
    ''' Enter re-validates the food code and jumps to the provider field.
    ''' </summary>
    Private Sub txtFOOD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFOOD.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtPROVIDER.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtFOOD_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFOOD.Leave
        CheckData()
    End Sub

    Private Sub txtBOTTLE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBOTTLE.Leave
        CheckData()
    End Sub

    ''' <summary>
    ''' The bottle radios feed their digit into txtBOTTLE and then send focus to the place field.
    ''' </summary>
    Private Sub optBOTTLE1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optBOTTLE1.Click
        If optBOTTLE1.Checked Then
            txtBOTTLE.Text = "1"
        End If
        CheckData()
        txtPPPLACE.Select()
    End Sub

    Private Sub optBOTTLE2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optBOTTLE2.Click
        If optBOTTLE2.Checked Then
            txtBOTTLE.Text = "2"
        End If
        CheckData()
        txtPPPLACE.Select()
    End Sub

    ''' <summary>
    ''' Enter on the place code validates it with CheckHOSP. Because VB's And evaluates both sides,
    ''' CheckHOSP is called even for a blank mask, though a blank entry is still accepted. An
    ''' accepted code turns yellow, shows its hospital name in lblPPPLACE and moves to the provider.
    ''' A rejected one turns pink and keeps focus with its text selected.
    ''' </summary>
    Private Sub txtPPPLACE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPPPLACE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                If txtPPPLACE.Text.Replace("_", "") <> "" And CheckHOSP(txtPPPLACE.Text) = False Then
                    MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPPPLACE.BackColor = Color.LightPink
                    txtPPPLACE.Select()
                    txtPPPLACE.SelectAll()
                Else
                    txtPPPLACE.BackColor = Color.FromArgb(255, 255, 128)
                    lblPPPLACE.Text = Lc_Business.SELECT_NAME_HOSPITAL(txtPPPLACE.Text)
                    txtPROVIDER.Select()
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtPPPLACE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPPPLACE.Leave
        ' Leave repeats the place-code check. It does not run CheckData, so the place code never
        ' affects chkData.
        If txtPPPLACE.Text.Replace("_", "") <> "" And CheckHOSP(txtPPPLACE.Text) = False Then
            MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPPPLACE.BackColor = Color.LightPink
            txtPPPLACE.Select()
            txtPPPLACE.SelectAll()
        Else
            txtPPPLACE.BackColor = Color.FromArgb(255, 255, 128)
            lblPPPLACE.Text = Lc_Business.SELECT_NAME_HOSPITAL(txtPPPLACE.Text)
        End If
    End Sub

    ''' <summary>
    ''' Enter on the provider syncs cboPROVIDER to a valid code. An invalid code shows an error and
    ''' exits before CheckData and before focus moves to Save.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                Try
                    If CheckPROVIDER(txtPROVIDER.Text) = True Then
                        cboPROVIDER.SelectedValue = txtPROVIDER.Text
                    Else
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER.SelectAll()
                        Exit Sub
                    End If

                Catch ex As Exception

                End Try

                CheckData()

                cmdSave.Focus()

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' On leaving, only a non-blank provider is checked here. A blank one still reaches CheckData,
    ''' which marks it pink and clears chkData.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROVIDER.Leave
        If txtPROVIDER.Text <> "" Then
            If CheckPROVIDER(txtPROVIDER.Text) = True Then
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            Else
                MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPROVIDER.SelectAll()
                Exit Sub
            End If
        End If
        CheckData()
    End Sub

    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        ' Copies the user's combo choice back into the text box. SelectionChangeCommitted fires
        ' only for user selections, so the SelectedValue assignments in the provider handlers do
        ' not bounce back here.
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
        CheckData()
    End Sub
End Class
