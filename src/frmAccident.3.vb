' Validates an accident-record entry form and keeps its colours and linked controls in step with
' what has been typed. CheckData re-examines every field on each call. It paints each textbox pale
' yellow (255,255,128) when its code is acceptable and LightPink when it is not, mirrors the code
' into the matching combo box or radio button, and sets chkData False for each failing check.
' Every key, focus-loss, combo-commit and radio-click handler here ends in a CheckData call, so a
' single edit refreshes the whole form. Enter moves focus through a fixed order that includes the
' traffic-only fields only when the accident type code is "01".
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient

Imports System.Security.Cryptography

Imports DPUruNet

Imports Microsoft.Reporting.WinForms


Partial Public Class frmAccident
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs all checks in sequence without stopping at the first failure, so every bad field turns
    ''' pink at once. The textboxes hold the codes it reads; combos and radios are only set from
    ''' them, never read here.
    ''' </summary>
    Private Sub CheckData()
        chkData = False
        ' The masked date box keeps "_" placeholders and "/" separators, so an untouched
        ' "__/__/____" strips to "" and is treated as blank before CheckDate is tried.
        If Trim(txtDATE_AE.Text.Replace("_", "")).Replace("/", "") = "" Then
            txtDATE_AE.BackColor = Color.LightPink
            chkData = False
        ElseIf CheckDate(Me.txtDATE_AE.Text) = False Then
            txtDATE_AE.BackColor = Color.LightPink
            chkData = False
        Else
            txtDATE_AE.BackColor = Color.FromArgb(255, 255, 128)
        End If

        ' OrElse keeps CInt from running on a blank box. Stripping ":" and "_" turns "14:30:00"
        ' into 143000, which passes; "25:00:00" gives 250000, which exceeds 240000 and is marked
        ' pink.
        If Trim(Me.txtTIME_AE.Text.Replace(":", "")).Replace("_", "") = "" OrElse CInt(Trim(Me.txtTIME_AE.Text.Replace(":", "")).Replace("_", "")) > 240000 Then
            txtTIME_AE.BackColor = Color.LightPink
            chkData = False
        ElseIf CheckDate(Me.txtTIME_AE.Text) = False Then
            txtTIME_AE.BackColor = Color.LightPink
            chkData = False
        Else
            txtTIME_AE.BackColor = Color.FromArgb(255, 255, 128)
        End If

        ' Plain Or evaluates both sides, so CheckAETYPE is called even when the box is blank. The
        ' same pattern is used for the other lookup-code fields below.
        If Me.txtAETYPE.Text.Replace(" ", "") = "" Or CheckAETYPE(Me.txtAETYPE.Text) = False Then
            txtAETYPE.BackColor = Color.LightPink
            chkData = False
        Else
            ' Selecting the combo item that matches the typed code does not raise
            ' SelectionChangeCommitted, which fires only on user action, so this does not loop
            ' back into CheckData.
            cboAETYPE.SelectedValue = txtAETYPE.Text
            txtAETYPE.BackColor = Color.FromArgb(255, 255, 128)
        End If

        If Me.txtAEPLACE.Text.Replace(" ", "") = "" Or CheckAEPLACE(Me.txtAEPLACE.Text) = False Then
            txtAEPLACE.BackColor = Color.LightPink
            chkData = False
        Else
            cboAEPLACE.SelectedValue = txtAEPLACE.Text
            txtAEPLACE.BackColor = Color.FromArgb(255, 255, 128)
        End If

        If Me.txtTYPEIN_AE.Text.Replace(" ", "") = "" Or CheckTYPEIN_AE(Me.txtTYPEIN_AE.Text) = False Then
            txtTYPEIN_AE.BackColor = Color.LightPink
            chkData = False
        Else
            cboTYPEIN_AE.SelectedValue = txtTYPEIN_AE.Text
            txtTYPEIN_AE.BackColor = Color.FromArgb(255, 255, 128)
        End If

        ' Traffic, vehicle, belt and helmet answers apply only to accident type "01". For any
        ' other type these controls are disabled and their boxes are painted as valid, so they
        ' never block the form.
        If Me.txtAETYPE.Text = "01" Then
            txtTRAFFIC.Enabled = True
            optTRAFFIC1.Enabled = True
            optTRAFFIC2.Enabled = True
            optTRAFFIC3.Enabled = True
            optTRAFFIC8.Enabled = True
            optTRAFFIC9.Enabled = True
            txtVEHICLE.Enabled = True
            cboVEHICLE.Enabled = True
            txtBELT.Enabled = True
            Panel3.Enabled = True
            txtHELMET.Enabled = True
            Panel4.Enabled = True

            ' Only the codes 1, 2, 3, 8 and 9 are accepted; anything else, including blank, is
            ' pink.
            If Me.txtTRAFFIC.Text = "1" Or Me.txtTRAFFIC.Text = "2" Or Me.txtTRAFFIC.Text = "3" Or Me.txtTRAFFIC.Text = "8" Or Me.txtTRAFFIC.Text = "9" Then
                txtTRAFFIC.BackColor = Color.FromArgb(255, 255, 128)
                ' Setting Checked in code raises CheckedChanged but not Click, so the optTRAFFIC
                ' Click handlers do not run again from here.
                Select Case Me.txtTRAFFIC.Text
                    Case "1"
                        optTRAFFIC1.Checked = True
                    Case "2"
                        optTRAFFIC2.Checked = True
                    Case "3"
                        optTRAFFIC3.Checked = True
                    Case "8"
                        optTRAFFIC8.Checked = True
                    Case "9"
                        optTRAFFIC9.Checked = True
                End Select
            Else
                txtTRAFFIC.BackColor = Color.LightPink
                chkData = False
            End If


            If Me.txtVEHICLE.Text.Replace(" ", "") = "" Or CheckVEHICLE(Me.txtVEHICLE.Text) = False Then
                txtVEHICLE.BackColor = Color.LightPink
                chkData = False
            Else
                cboVEHICLE.SelectedValue = txtVEHICLE.Text
                txtVEHICLE.BackColor = Color.FromArgb(255, 255, 128)
            End If

            ' Belt and helmet accept 1, 2 or 9, with one radio per code.
            If Me.txtBELT.Text = "1" Or Me.txtBELT.Text = "2" Or Me.txtBELT.Text = "9" Then
                txtBELT.BackColor = Color.FromArgb(255, 255, 128)
                Select Case Me.txtBELT.Text
                    Case "1"
                        optBELT1.Checked = True
                    Case "2"
                        optBELT2.Checked = True
                    Case "9"
                        optBELT9.Checked = True
                End Select
            Else
                txtBELT.BackColor = Color.LightPink
                chkData = False
            End If

            If Me.txtHELMET.Text = "1" Or Me.txtHELMET.Text = "2" Or Me.txtHELMET.Text = "9" Then
                txtHELMET.BackColor = Color.FromArgb(255, 255, 128)
                Select Case Me.txtHELMET.Text
                    Case "1"
                        optHELMET1.Checked = True
                    Case "2"
                        optHELMET2.Checked = True
                    Case "9"
                        optHELMET9.Checked = True
                End Select
            Else
                txtHELMET.BackColor = Color.LightPink
                chkData = False
            End If
        Else
            txtTRAFFIC.Enabled = False
            optTRAFFIC1.Enabled = False
            optTRAFFIC2.Enabled = False
            optTRAFFIC3.Enabled = False
            optTRAFFIC8.Enabled = False
            optTRAFFIC9.Enabled = False
            txtVEHICLE.Enabled = False
            cboVEHICLE.Enabled = False
            txtBELT.Enabled = False
            Panel3.Enabled = False
            txtHELMET.Enabled = False
            Panel4.Enabled = False

            ' Resetting these colours hides any pink left from an earlier pass made while the type
            ' was "01".
            txtTRAFFIC.BackColor = Color.FromArgb(255, 255, 128)
            txtBELT.BackColor = Color.FromArgb(255, 255, 128)
            txtHELMET.BackColor = Color.FromArgb(255, 255, 128)
        End If

        ' Alcohol and drug answers are required for every accident type and accept 1, 2 or 9.
        If Me.txtALCOHOL.Text = "1" Or Me.txtALCOHOL.Text = "2" Or Me.txtALCOHOL.Text = "9" Then
            txtALCOHOL.BackColor = Color.FromArgb(255, 255, 128)
            Select Case Me.txtALCOHOL.Text
                Case "1"
                    optALCOHOL1.Checked = True
                Case "2"
                    optALCOHOL2.Checked = True
                Case "9"
                    optALCOHOL9.Checked = True
            End Select
        Else
            txtALCOHOL.BackColor = Color.LightPink
            chkData = False
        End If

        If Me.txtNACROTIC_DRUG.Text = "1" Or Me.txtNACROTIC_DRUG.Text = "2" Or Me.txtNACROTIC_DRUG.Text = "9" Then
            txtNACROTIC_DRUG.BackColor = Color.FromArgb(255, 255, 128)
            Select Case Me.txtNACROTIC_DRUG.Text
                Case "1"
                    optNACROTIC_DRUG1.Checked = True
                Case "2"
                    optNACROTIC_DRUG2.Checked = True
                Case "9"
                    optNACROTIC_DRUG9.Checked = True
            End Select
        Else
            txtNACROTIC_DRUG.BackColor = Color.LightPink
            chkData = False
        End If

        ' The airway, bleeding-control, splint and fluid fields each accept only 1, 2 or 3, again
        ' mirrored into one radio per code.
        If Me.txtAIRWAY.Text = "1" Or Me.txtAIRWAY.Text = "2" Or Me.txtAIRWAY.Text = "3" Then
            txtAIRWAY.BackColor = Color.FromArgb(255, 255, 128)
            Select Case Me.txtAIRWAY.Text
                Case "1"
                    optAIRWAY1.Checked = True
                Case "2"
                    optAIRWAY2.Checked = True
                Case "3"
                    optAIRWAY3.Checked = True
            End Select
        Else
            txtAIRWAY.BackColor = Color.LightPink
            chkData = False
        End If

        If Me.txtSTOPBLEED.Text = "1" Or Me.txtSTOPBLEED.Text = "2" Or Me.txtSTOPBLEED.Text = "3" Then
            txtSTOPBLEED.BackColor = Color.FromArgb(255, 255, 128)
            Select Case Me.txtSTOPBLEED.Text
                Case "1"
                    optSTOPBLEED1.Checked = True
                Case "2"
                    optSTOPBLEED2.Checked = True
                Case "3"
                    optSTOPBLEED3.Checked = True
            End Select
        Else
            txtSTOPBLEED.BackColor = Color.LightPink
            chkData = False
        End If

        If Me.txtSPLINT.Text = "1" Or Me.txtSPLINT.Text = "2" Or Me.txtSPLINT.Text = "3" Then
            txtSPLINT.BackColor = Color.FromArgb(255, 255, 128)
            Select Case Me.txtSPLINT.Text
                Case "1"
                    optSPLINT1.Checked = True
                Case "2"
                    optSPLINT2.Checked = True
                Case "3"
                    optSPLINT3.Checked = True
            End Select
        Else
            txtSPLINT.BackColor = Color.LightPink
            chkData = False
        End If

        If Me.txtFLUID.Text = "1" Or Me.txtFLUID.Text = "2" Or Me.txtFLUID.Text = "3" Then
            txtFLUID.BackColor = Color.FromArgb(255, 255, 128)
            Select Case Me.txtFLUID.Text
                Case "1"
                    optFLUID1.Checked = True
                Case "2"
                    optFLUID2.Checked = True
                Case "3"
                    optFLUID3.Checked = True
            End Select
        Else
            txtFLUID.BackColor = Color.LightPink
            chkData = False
        End If

        ' Urgency and the three coma fields use lookup helpers like the type and place codes, and
        ' on success select the matching combo entry.
        If Me.txtURGENCY.Text.Replace(" ", "") = "" Or CheckURGENCY(Me.txtURGENCY.Text) = False Then
            txtURGENCY.BackColor = Color.LightPink
            chkData = False
        Else
            cboURGENCY.SelectedValue = txtURGENCY.Text
            txtURGENCY.BackColor = Color.FromArgb(255, 255, 128)
        End If

        If Me.txtCOMA_EYE.Text.Replace(" ", "") = "" Or CheckCOMA_EYE(Me.txtCOMA_EYE.Text) = False Then
            txtCOMA_EYE.BackColor = Color.LightPink
            chkData = False
        Else
            cboCOMA_EYE.SelectedValue = txtCOMA_EYE.Text
            txtCOMA_EYE.BackColor = Color.FromArgb(255, 255, 128)
        End If

        If Me.txtCOMA_SPEAK.Text.Replace(" ", "") = "" Or CheckCOMA_SPEAK(Me.txtCOMA_SPEAK.Text) = False Then
            txtCOMA_SPEAK.BackColor = Color.LightPink
            chkData = False
        Else
            cboCOMA_SPEAK.SelectedValue = txtCOMA_SPEAK.Text
            txtCOMA_SPEAK.BackColor = Color.FromArgb(255, 255, 128)
        End If

        If Me.txtCOMA_MOVEMENT.Text.Replace(" ", "") = "" Or CheckCOMA_MOVEMENT(Me.txtCOMA_MOVEMENT.Text) = False Then
            txtCOMA_MOVEMENT.BackColor = Color.LightPink
            chkData = False
        Else
            cboCOMA_MOVEMENT.SelectedValue = txtCOMA_MOVEMENT.Text
            txtCOMA_MOVEMENT.BackColor = Color.FromArgb(255, 255, 128)
        End If
    End Sub

    ''' <summary>
    ''' Enter in the date box validates and then moves to the time box. The Catch swallows any
    ''' exception, including a failed CDate, so a bad entry leaves the form as it was.
    ''' </summary>
    Private Sub txtDATE_AE_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDATE_AE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' A blank date skips the popups but still reaches CheckData, which paints it pink.
                If txtDATE_AE.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If CheckDate(Me.txtDATE_AE.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' On an invalid date the box is cleared and focus jumps to the time box.
                        ' Exit Sub skips CheckData, so the pink set here stays until the next
                        ' check.
                        txtDATE_AE.Clear()
                        txtDATE_AE.BackColor = Color.LightPink
                        txtTIME_AE.Select()
                        Exit Sub
                    End If
                    ' The typed year is shifted back 543 years before comparison. If CDate reads
                    ' year 2567 from "15/03/2567", the result is 2024-03-15, passed as "20240315".
                    Dim ssd As Date = CDate(Me.txtDATE_AE.Text)
                    Dim ssd2 As Date = ssd.AddYears(-543)
                    ' A False result means the date falls after today, and the entry is rejected
                    ' the same way as a malformed one.
                    If CheckDateToday(ssd2.ToString("yyyyMMdd")) = False Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_AE.Clear()
                        txtDATE_AE.BackColor = Color.LightPink
                        txtTIME_AE.Select()
                        Exit Sub
                    End If
                End If
                CheckData()
                txtTIME_AE.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same date checks as the Enter handler when focus leaves the box, but has no Try,
    ''' so an exception from CDate is not swallowed here.
    ''' </summary>
    Private Sub txtDATE_AE_Leave(sender As Object, e As EventArgs) Handles txtDATE_AE.Leave
        If txtDATE_AE.Text.Replace("/", "").Replace("_", "") <> "" Then
            If CheckDate(Me.txtDATE_AE.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_AE.Clear()
                txtDATE_AE.BackColor = Color.LightPink
                txtTIME_AE.Select()
                Exit Sub
            End If
            Dim ssd As Date = CDate(Me.txtDATE_AE.Text)
            Dim ssd2 As Date = ssd.AddYears(-543)
            If CheckDateToday(ssd2.ToString("yyyyMMdd")) = False Then
                MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_AE.Clear()
                txtDATE_AE.BackColor = Color.LightPink
                txtTIME_AE.Select()
                Exit Sub
            End If
        End If
        CheckData()
    End Sub

    ''' <summary>
    ''' Shows the date picker; the picker's own handlers write its value back into txtDATE_AE.
    ''' </summary>
    Private Sub cldBirth_Click(sender As Object, e As EventArgs) Handles cldBirth.Click
        Me.DateTimePicker1.Visible = True
    End Sub

    Private Sub DateTimePicker1_KeyDown(sender As Object, e As KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' The picker value is written as dd/MM/yyyy, the layout the masked date box
                ' expects, and then revalidated.
                txtDATE_AE.Text = Me.DateTimePicker1.Value.ToString("dd/MM/yyyy")
                CheckData()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the picker copies its date, moves on to the time box and revalidates, so the picker
    ''' can be abandoned without pressing Enter.
    ''' </summary>
    Private Sub DateTimePicker1_LostFocus(sender As Object, e As EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_AE.Text = Me.DateTimePicker1.Value.ToString("dd/MM/yyyy")
        txtTIME_AE.Select()
        CheckData()
    End Sub

    ''' <summary>
    ''' Copies each picker change into the textbox without validating; validation happens on Enter
    ''' or when focus is lost.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_AE.Text = Me.DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Enter order is date, time, type, place, entry type, then either traffic, vehicle, alcohol or
    ''' straight to alcohol, then drug, then belt or airway. Each step runs CheckData before moving
    ''' focus.
    ''' </summary>
    Private Sub txtTIME_AE_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTIME_AE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtAETYPE.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each Leave handler revalidates, so tabbing or clicking away refreshes the colours just as
    ''' Enter does.
    ''' </summary>
    Private Sub txtTIME_AE_Leave(sender As Object, e As EventArgs) Handles txtTIME_AE.Leave
        CheckData()
    End Sub

    Private Sub txtAETYPE_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAETYPE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtAEPLACE.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtAETYPE_Leave(sender As Object, e As EventArgs) Handles txtAETYPE.Leave
        CheckData()
    End Sub

    ''' <summary>
    ''' The combo's SelectedValue is copied into the textbox, which CheckData treats as the single
    ''' source, and CheckData then selects the same item again.
    ''' </summary>
    Private Sub cboAETYPE_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboAETYPE.SelectionChangeCommitted
        txtAETYPE.Text = cboAETYPE.SelectedValue
        CheckData()
    End Sub

    Private Sub txtAEPLACE_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAEPLACE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtTYPEIN_AE.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtAEPLACE_Leave(sender As Object, e As EventArgs) Handles txtAEPLACE.Leave
        CheckData()
    End Sub

    Private Sub cboAEPLACE_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboAEPLACE.SelectionChangeCommitted
        txtAEPLACE.Text = cboAEPLACE.SelectedValue
        CheckData()
    End Sub

    Private Sub txtTYPEIN_AE_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTYPEIN_AE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                ' Type "01" sends focus to the traffic fields; otherwise they are disabled, so
                ' focus goes straight to alcohol.
                If Me.txtAETYPE.Text = "01" Then
                    txtTRAFFIC.Select()
                Else
                    txtALCOHOL.Select()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtTYPEIN_AE_Leave(sender As Object, e As EventArgs) Handles txtTYPEIN_AE.Leave
        CheckData()
    End Sub

    Private Sub cboTYPEIN_AE_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboTYPEIN_AE.SelectionChangeCommitted
        txtTYPEIN_AE.Text = cboTYPEIN_AE.SelectedValue
        CheckData()
    End Sub

    Private Sub txtTRAFFIC_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTRAFFIC.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtVEHICLE.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtTRAFFIC_Leave(sender As Object, e As EventArgs) Handles txtTRAFFIC.Leave
        CheckData()
    End Sub

    ''' <summary>
    ''' Each radio writes its code into the textbox and revalidates, and CheckData then re-checks
    ''' the same radio from that code. The same pattern holds for the alcohol and drug radios.
    ''' </summary>
    Private Sub optTRAFFIC1_Click(sender As Object, e As EventArgs) Handles optTRAFFIC1.Click
        txtTRAFFIC.Text = "1"
        CheckData()
    End Sub
    Private Sub optTRAFFIC2_Click(sender As Object, e As EventArgs) Handles optTRAFFIC2.Click
        txtTRAFFIC.Text = "2"
        CheckData()
    End Sub
    Private Sub optTRAFFIC3_Click(sender As Object, e As EventArgs) Handles optTRAFFIC3.Click
        txtTRAFFIC.Text = "3"
        CheckData()
    End Sub
    Private Sub optTRAFFIC8_Click(sender As Object, e As EventArgs) Handles optTRAFFIC8.Click
        txtTRAFFIC.Text = "8"
        CheckData()
    End Sub
    Private Sub optTRAFFIC9_Click(sender As Object, e As EventArgs) Handles optTRAFFIC9.Click
        txtTRAFFIC.Text = "9"
        CheckData()
    End Sub

    ''' <summary>
    ''' The vehicle field is reached only for type "01", so its Enter always continues to alcohol.
    ''' </summary>
    Private Sub txtVEHICLE_KeyDown(sender As Object, e As KeyEventArgs) Handles txtVEHICLE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtALCOHOL.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtVEHICLE_Leave(sender As Object, e As EventArgs) Handles txtVEHICLE.Leave
        CheckData()
    End Sub

    Private Sub cboVEHICLE_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboVEHICLE.SelectionChangeCommitted
        txtVEHICLE.Text = cboVEHICLE.SelectedValue
        CheckData()
    End Sub

    Private Sub txtALCOHOL_KeyDown(sender As Object, e As KeyEventArgs) Handles txtALCOHOL.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtNACROTIC_DRUG.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtALCOHOL_Leave(sender As Object, e As EventArgs) Handles txtALCOHOL.Leave
        CheckData()
    End Sub

    Private Sub optALCOHOL1_Click(sender As Object, e As EventArgs) Handles optALCOHOL1.Click
        txtALCOHOL.Text = "1"
        CheckData()
    End Sub
    Private Sub optALCOHOL2_Click(sender As Object, e As EventArgs) Handles optALCOHOL2.Click
        txtALCOHOL.Text = "2"
        CheckData()
    End Sub
    Private Sub optALCOHOL9_Click(sender As Object, e As EventArgs) Handles optALCOHOL9.Click
        txtALCOHOL.Text = "9"
        CheckData()
    End Sub

    ''' <summary>
    ''' After the drug answer, type "01" continues to the belt field; every other type continues to
    ''' airway, skipping the disabled belt and helmet fields.
    ''' </summary>
    Private Sub txtNACROTIC_DRUG_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNACROTIC_DRUG.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                If Me.txtAETYPE.Text = "01" Then
                    txtBELT.Select()
                Else
                    txtAIRWAY.Select()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtNACROTIC_DRUG_Leave(sender As Object, e As EventArgs) Handles txtNACROTIC_DRUG.Leave
        CheckData()
    End Sub
    ''' <summary>
    ''' Writes the drug code "1" and revalidates, in the same way as the alcohol radios.
    ''' </summary>
    Private Sub optNACROTIC_DRUG1_Click(sender As Object, e As EventArgs) Handles optNACROTIC_DRUG1.Click
        txtNACROTIC_DRUG.Text = "1"
        CheckData()
    End Sub

End Class
