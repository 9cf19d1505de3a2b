' Handles keyboard and mouse entry for a screening record on a Windows form. Each coded or numeric
' text box is checked when the user presses Enter or leaves it, and option buttons or a combo box
' write their code into the matching text box. Pressing Enter on a valid value moves focus along a
' fixed chain: smoking, alcohol, family diabetes, family hypertension, weight, height, waist, two
' systolic/diastolic pairs, blood sugar, test type, provider, and finally the Save button. Invalid
' input shows an error message with vProgram as the caption. Accepted changes are passed to
' CheckData, and the Save button calls SaveData after its own required-field checks.
Imports MySql.Data.MySqlClient
Partial Public Class frmNCDScreenService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts only on Enter and accepts just the exact texts 1, 2, 3, 4 and 9. An empty box, or a
    ''' code with spaces such as " 1", is rejected. A rejected code shows the error, still calls
    ''' CheckData and returns, so focus stays in this box for correction.
    ''' </summary>
    Private Sub txtSMOKE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSMOKE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Select Case txtSMOKE.Text
                    ' The empty Case branch lets a matching code fall through to the focus move
                    ' after End Select.
                    Case "1", "2", "3", "4", "9"
                    Case Else
                        MessageBox.Show("บันทึกประวัติการสูบบุหรี่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        CheckData()
                        Exit Sub
                End Select
                ' Selecting the alcohol box takes focus away from this box, so its Leave handler
                ' also runs CheckData before the explicit call after the colon.
                txtALCOHOL.Select() : CheckData()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Leave re-runs CheckData on whatever is typed, valid or not. The code check itself happens
    ''' only on Enter.
    ''' </summary>
    Private Sub txtSMOKE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSMOKE.Leave
        CheckData()
    End Sub
    ''' <summary>
    ''' Each option button writes its fixed code into txtSMOKE and re-runs CheckData, so the button
    ''' and the text box hold the same value. Every code written here is in the accepted set, so no
    ''' message is needed.
    ''' </summary>
    Private Sub optSMOKE1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSMOKE1.Click
        txtSMOKE.Text = "1"
        CheckData()
    End Sub
    Private Sub optSMOKE2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSMOKE2.Click
        txtSMOKE.Text = "2"
        CheckData()
    End Sub
    Private Sub optSMOKE3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSMOKE3.Click
        txtSMOKE.Text = "3"
        CheckData()
    End Sub
    Private Sub optSMOKE4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSMOKE4.Click
        txtSMOKE.Text = "4"
        CheckData()
    End Sub
    Private Sub optSMOKE9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSMOKE9.Click
        txtSMOKE.Text = "9"
        CheckData()
    End Sub

    ''' <summary>
    ''' Follows the same pattern as the smoking box, with the same five accepted codes. A valid code
    ''' on Enter moves focus to the family diabetes box.
    ''' </summary>
    Private Sub txtALCOHOL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtALCOHOL.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Select Case txtALCOHOL.Text
                    Case "1", "2", "3", "4", "9"
                    Case Else
                        MessageBox.Show("บันทึกประวัติการดื่มเครื่องดื่มแอลกอฮอลล์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        CheckData()
                        Exit Sub
                End Select
                txtDMFAMILY.Select() : CheckData()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' As with smoking, leaving the box only re-runs CheckData without checking the code.
    ''' </summary>
    Private Sub txtALCOHOL_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtALCOHOL.Leave
        CheckData()
    End Sub
    ''' <summary>
    ''' The alcohol option buttons mirror their code into txtALCOHOL the same way the smoking
    ''' buttons do.
    ''' </summary>
    Private Sub optALCOHOL1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optALCOHOL1.Click
        txtALCOHOL.Text = "1"
        CheckData()
    End Sub
    Private Sub optALCOHOL2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optALCOHOL2.Click
        txtALCOHOL.Text = "2"
        CheckData()
    End Sub
    Private Sub optALCOHOL3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optALCOHOL3.Click
        txtALCOHOL.Text = "3"
        CheckData()
    End Sub
    Private Sub optALCOHOL4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optALCOHOL4.Click
        txtALCOHOL.Text = "4"
        CheckData()
    End Sub
    Private Sub optALCOHOL9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optALCOHOL9.Click
        txtALCOHOL.Text = "9"
        CheckData()
    End Sub

    ''' <summary>
    ''' The family history boxes accept a narrower set: only 1, 2 or 9 pass. So 3 or 4, which are
    ''' valid in the two boxes above, are rejected here.
    ''' </summary>
    Private Sub txtDMFAMILY_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDMFAMILY.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Select Case txtDMFAMILY.Text
                    Case "1", "2", "9"
                    Case Else
                        MessageBox.Show("บันทึกประวัติเบาหวานในญาติไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        CheckData()
                        Exit Sub
                End Select
                txtHTFAMILY.Select() : CheckData()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Leave re-runs CheckData without checking the code.
    ''' </summary>
    Private Sub txtDMFAMILY_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDMFAMILY.Leave
        CheckData()
    End Sub
    ''' <summary>
    ''' Each diabetes option button writes one of the three accepted codes into txtDMFAMILY.
    ''' </summary>
    Private Sub optDMFAMILY1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDMFAMILY1.Click
        txtDMFAMILY.Text = "1"
        CheckData()
    End Sub
    Private Sub optDMFAMILY2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDMFAMILY2.Click
        txtDMFAMILY.Text = "2"
        CheckData()
    End Sub
    Private Sub optDMFAMILY9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDMFAMILY9.Click
        txtDMFAMILY.Text = "9"
        CheckData()
    End Sub

    ''' <summary>
    ''' Uses the same three-code rule as the diabetes box. An accepted code sends focus to the
    ''' weight box, which starts the numeric part of the form.
    ''' </summary>
    Private Sub txtHTFAMILY_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHTFAMILY.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Select Case txtHTFAMILY.Text
                    Case "1", "2", "9"
                    Case Else
                        MessageBox.Show("บันทึกประวัติความดันฯในญาติไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        CheckData()
                        Exit Sub
                End Select
                txtWEIGHT.Select()
                CheckData()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtHTFAMILY_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHTFAMILY.Leave
        CheckData()
    End Sub
    ''' <summary>
    ''' The hypertension option buttons write 1, 2 or 9 into txtHTFAMILY and re-run CheckData.
    ''' </summary>
    Private Sub optHTFAMILY1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHTFAMILY1.Click
        txtHTFAMILY.Text = "1"
        CheckData()
    End Sub
    Private Sub optHTFAMILY2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHTFAMILY2.Click
        txtHTFAMILY.Text = "2"
        CheckData()
    End Sub
    Private Sub optHTFAMILY9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHTFAMILY9.Click
        txtHTFAMILY.Text = "9"
        CheckData()
    End Sub

    ''' <summary>
    ''' Compares KeyCode with 13, the value of Keys.Enter, so this behaves like the other Enter
    ''' handlers.
    ''' </summary>
    Private Sub txtWEIGHT_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWEIGHT.KeyDown
        Try
            If e.KeyCode = 13 Then
                Try
                    ' Weight is parsed as a Double and rewritten with one decimal place. For
                    ' example, "65" becomes "65.0" and "72.46" becomes "72.5".
                    txtWEIGHT.Text = CDbl(txtWEIGHT.Text).ToString("##0.0")
                Catch ex As Exception
                    ' Any text CDbl cannot convert lands here, including an empty box. The box is
                    ' reset to "0" and selected for overtyping, and focus stays put without
                    ' calling CheckData.
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtWEIGHT.Text = "0" : txtWEIGHT.SelectAll()
                    Exit Sub
                End Try
                ' CheckData runs before focus moves to the height box, which is the reverse of the
                ' order used by the coded boxes.
                CheckData()
                txtHEIGHT.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Leave repeats the same parse-and-format step, because the user can tab or click away without
    ''' pressing Enter. Leave cannot hold focus, so a failure only resets the value to "0" and skips
    ''' CheckData.
    ''' </summary>
    Private Sub txtWEIGHT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWEIGHT.Leave
        Try
            txtWEIGHT.Text = CDbl(txtWEIGHT.Text).ToString("##0.0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtWEIGHT.Text = "0" : txtWEIGHT.SelectAll()
            Exit Sub
        End Try
        CheckData()
    End Sub

    Private Sub txtHEIGHT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHEIGHT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' Height is kept as a whole number. CInt rounds, so "170.6" becomes "171", and
                    ' the range checks below run on that rounded value.
                    txtHEIGHT.Text = CInt(txtHEIGHT.Text).ToString("##0")
                    ' The allowed range is 20 to 300, plus 0, which is the value written back
                    ' after a parse failure. The greater-than-zero test lets 0 through. For
                    ' example, 15 and 301 are rejected, while 0, 20 and 300 pass.
                    If CInt(txtHEIGHT.Text) > 300 Then
                        MessageBox.Show("ส่วนสูงมากกว่า 3 เมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' A rejected height keeps its rounded text, selected, and skips both
                        ' CheckData and the focus move.
                        txtHEIGHT.SelectAll() : Exit Sub
                    ElseIf CInt(txtHEIGHT.Text) > 0 And CInt(txtHEIGHT.Text) < 20 Then
                        MessageBox.Show("ส่วนสูงน้อยกว่า 20 เซนติเมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtHEIGHT.SelectAll() : Exit Sub
                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtHEIGHT.Text = "0" : txtHEIGHT.SelectAll()
                    Exit Sub
                End Try
                CheckData()
                txtWAIST_CM.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Applies the same rounding and range checks on Leave. Here Exit Sub only skips CheckData,
    ''' because focus is already moving elsewhere.
    ''' </summary>
    Private Sub txtHEIGHT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHEIGHT.Leave
        Try
            txtHEIGHT.Text = CInt(txtHEIGHT.Text).ToString("##0")
            If CInt(txtHEIGHT.Text) > 300 Then
                MessageBox.Show("ส่วนสูงมากกว่า 3 เมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtHEIGHT.SelectAll() : Exit Sub
            ElseIf CInt(txtHEIGHT.Text) > 0 And CInt(txtHEIGHT.Text) < 20 Then
                MessageBox.Show("ส่วนสูงน้อยกว่า 20 เซนติเมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtHEIGHT.SelectAll() : Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtHEIGHT.Text = "0" : txtHEIGHT.SelectAll()
            Exit Sub
        End Try
        CheckData()
    End Sub

    ''' <summary>
    ''' Waist is rounded to a whole number like height, but with no range check. Enter moves on to
    ''' the first systolic box.
    ''' </summary>
    Private Sub txtWAIST_Cm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWAIST_CM.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtWAIST_CM.Text = CInt(txtWAIST_CM.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtWAIST_CM.Text = "0" : txtWAIST_CM.SelectAll()
                    Exit Sub
                End Try
                CheckData()
                txtSBP_1.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same conversion on Leave. A parse failure resets the box to "0" and skips CheckData.
    ''' </summary>
    Private Sub txtWAIST_Cm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWAIST_CM.Leave
        Try
            txtWAIST_CM.Text = CInt(txtWAIST_CM.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtWAIST_CM.Text = "0" : txtWAIST_CM.SelectAll()
            Exit Sub
        End Try
        CheckData()
    End Sub

    ''' <summary>
    ''' Each blood pressure box (SBP_1, DBP_1, SBP_2, DBP_2) is rounded to an integer with no range
    ''' limit. Enter walks through them in that order and then on to the blood sugar box.
    ''' </summary>
    Private Sub txtSBP_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSBP_1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtSBP_1.Text = CInt(txtSBP_1.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSBP_1.SelectAll() : txtSBP_1.Text = "0" : Exit Sub
                End Try
                CheckData()
                txtDBP_1.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Leave applies the same integer rounding. A parse failure resets the box to "0" and skips
    ''' CheckData.
    ''' </summary>
    Private Sub txtSBP_1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSBP_1.Leave
        Try
            txtSBP_1.Text = CInt(txtSBP_1.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSBP_1.Text = "0" : txtSBP_1.SelectAll() : Exit Sub
        End Try
        CheckData()
    End Sub

    ''' <summary>
    ''' First diastolic reading. Enter on a valid number moves focus to the second systolic box.
    ''' </summary>
    Private Sub txtDBP_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDBP_1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtDBP_1.Text = CInt(txtDBP_1.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDBP_1.Text = "0" : txtDBP_1.SelectAll() : Exit Sub
                End Try
                CheckData()
                txtSBP_2.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Leave version of the diastolic conversion. It cannot keep focus, so a failure only resets
    ''' the text.
    ''' </summary>
    Private Sub txtDBP_1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDBP_1.Leave
        Try
            txtDBP_1.Text = CInt(txtDBP_1.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDBP_1.Text = "0" : txtDBP_1.SelectAll() : Exit Sub
        End Try
        CheckData()
    End Sub

    ''' <summary>
    ''' Second systolic reading. It is handled exactly like the first, and Enter moves on to the
    ''' second diastolic box.
    ''' </summary>
    Private Sub txtSBP_2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSBP_2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtSBP_2.Text = CInt(txtSBP_2.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSBP_2.Text = "0" : txtSBP_2.SelectAll() : Exit Sub
                End Try
                CheckData()
                txtDBP_2.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Leave applies the same integer conversion to the second systolic reading.
    ''' </summary>
    Private Sub txtSBP_2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSBP_2.Leave
        Try
            txtSBP_2.Text = CInt(txtSBP_2.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSBP_2.Text = "0" : txtSBP_2.SelectAll() : Exit Sub
        End Try
        CheckData()
    End Sub
    ''' <summary>
    ''' Second diastolic reading, the last of the pressure boxes. Enter sends focus to the blood
    ''' sugar box.
    ''' </summary>
    Private Sub txtDBP_2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDBP_2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtDBP_2.Text = CInt(txtDBP_2.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDBP_2.Text = "0" : txtDBP_2.SelectAll() : Exit Sub
                End Try
                CheckData()
                txtBSLEVEL.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Leave applies the same conversion to the last pressure box before CheckData.
    ''' </summary>
    Private Sub txtDBP_2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDBP_2.Leave
        Try
            txtDBP_2.Text = CInt(txtDBP_2.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDBP_2.Text = "0" : txtDBP_2.SelectAll() : Exit Sub
        End Try
        CheckData()
    End Sub

    ''' <summary>
    ''' Blood sugar is optional. A box that is empty, or holds only underscore placeholders, skips
    ''' the conversion and goes straight to the test-type box without calling CheckData.
    ''' </summary>
    Private Sub txtBSLEVEL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBSLEVEL.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtBSLEVEL.Text.Replace("_", "") <> "" Then
                    Try
                        txtBSLEVEL.Text = CInt(txtBSLEVEL.Text).ToString("##0.00")
                    Catch ex As Exception
                        ' A parse failure here leaves the typed text in place, selected, rather
                        ' than resetting it to "0" as the other numeric boxes do.
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtBSLEVEL.SelectAll() : Exit Sub
                    End Try
                    CheckData()
                    txtBSTEST.Select()
                Else
                    txtBSTEST.Select()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' On Leave, a blank blood sugar box is left alone and CheckData is not called at all.
    ''' </summary>
    Private Sub txtBSLEVEL_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBSLEVEL.Leave
        If txtBSLEVEL.Text.Replace("_", "") <> "" Then
            Try
                txtBSLEVEL.Text = CInt(txtBSLEVEL.Text).ToString("##0.00")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtBSLEVEL.SelectAll() : Exit Sub
            End Try
            CheckData()
        End If
    End Sub

    ''' <summary>
    ''' Test type is also optional, and a blank box simply moves on to the provider box. A filled
    ''' value must be exactly 1, 2, 3 or 4; unlike the earlier coded boxes, 9 is not accepted.
    ''' </summary>
    Private Sub txtBSTEST_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBSTEST.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtBSTEST.Text.Replace("_", "") <> "" Then
                    Select Case txtBSTEST.Text
                        Case "1", "2", "3", "4"
                        Case Else
                            MessageBox.Show("บันทึกประวัติความดันฯในญาติไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            CheckData()
                            Exit Sub
                    End Select
                    txtPROVIDER.Select()
                    CheckData()
                Else
                    txtPROVIDER.Select()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Picking from the combo box copies its SelectedValue, converted to text, into txtBSTEST. That
    ''' way the Enter check above sees the same code the list holds.
    ''' </summary>
    Private Sub cboBSTEST_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBSTEST.SelectionChangeCommitted
        txtBSTEST.Text = CStr(cboBSTEST.SelectedValue)
        CheckData()
    End Sub

    ''' <summary>
    ''' Enter passes the text to CheckPROVIDER, even when it is blank. A True result selects the
    ''' matching entry in cboPROVIDER by value. A False result shows the error and keeps focus here
    ''' with the text selected.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Any exception from the check or the combo assignment is swallowed by this inner
                ' Try, and the flow still reaches CheckData and the Save button.
                Try
                    If CheckPROVIDER(txtPROVIDER.Text) = True Then
                        cboPROVIDER.SelectedValue = txtPROVIDER.Text
                    Else
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER.SelectAll() : Exit Sub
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
    ''' Unlike the Enter handler, Leave skips the provider check for a blank box but still calls
    ''' CheckData.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROVIDER.Leave
        If txtPROVIDER.Text <> "" Then
            If CheckPROVIDER(txtPROVIDER.Text) = True Then
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            Else
                MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPROVIDER.SelectAll() : Exit Sub
            End If
        End If
        CheckData()
    End Sub

    ''' <summary>
    ''' The two cardiovascular history fields are required only while GroupBox2 is enabled. When it
    ''' is disabled, SaveData runs with no check here.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If GroupBox2.Enabled = True Then
            ' A field counts as blank when it is empty after removing underscore placeholders. The
            ' family field is checked before the self field, and each failure focuses that control
            ' and returns before SaveData.
            If lblCVD_Family.Text.Replace("_", "") = "" Then
                MessageBox.Show("บันทึกประวัติโรคหัวใจฯ ในครอบครัวก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                lblCVD_Family.Select() : Exit Sub
            End If
            If lblCVD_Self.Text.Replace("_", "") = "" Then
                MessageBox.Show("บันทึกประวัติโรคหัวใจฯ ในครอบครัวก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                lblCVD_Self.Select() : Exit Sub
            End If
        End If
        ' SaveData is reached only after the group box checks pass or are skipped.
        SaveData()
    End Sub

End Class
