' Checks and reformats the numeric vital-sign and measurement boxes on the queue service form as
' the user moves through them. Most boxes have a KeyDown handler that acts on Enter and a Leave
' handler that repeats the same parse and checks however focus departs. KeyDown reformats the
' value and then sends focus along a fixed chain: RR, weight, height, waist, then either the two
' blood-pressure boxes or head circumference depending on tmpAge, then the type-in code, and
' finally cmdAdd. A failed parse shows an error box captioned with vProgram and selects the text
' for retyping. Leaving the height box runs BMI, and leaving the diastolic box runs CheckPingPong.
Option Explicit On
Partial Public Class frmQueueService
    Inherits System.Windows.Forms.Form

    Private Sub txtPR_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPR.Leave
        Try
            ' CInt throws on empty or non-numeric text, so a blank box is reported as invalid.
            ' "072" becomes "72", and "12.5" becomes "12" because CInt rounds halves to the
            ' nearest even number.
            txtPR.Text = CInt(txtPR.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPR.SelectAll()
        End Try
    End Sub

    Private Sub txtRR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRR.KeyDown
        ' The outer Try with an empty Catch discards anything thrown outside the inner parse, such
        ' as from Select, so a key press never raises an error to the user.
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtRR.Text = CInt(txtRR.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtRR.SelectAll()
                    ' Leaving the handler here keeps focus on the rejected box instead of
                    ' advancing to weight.
                    Exit Sub
                End Try
                txtWEIGHT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtRR_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRR.Leave
        Try
            txtRR.Text = CInt(txtRR.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtRR.SelectAll()
        End Try
    End Sub
    Private Sub txtWEIGHT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWEIGHT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' "##0.0" keeps one decimal place, so "62" becomes "62.0". The 500 limit is
                    ' then checked against the reformatted text.
                    txtWEIGHT.Text = CDbl(txtWEIGHT.Text).ToString("##0.0")
                    If CDbl(txtWEIGHT.Text) > 500 Then
                        MessageBox.Show("น้ำหนักมากกว่า 500 กิโลกรัม!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtWEIGHT.SelectAll()
                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtWEIGHT.SelectAll()
                    Exit Sub
                End Try
                txtHEIGHT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtWEIGHT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWEIGHT.Leave
        Try
            ' This is the same parse and limit as the Enter path, applied when focus leaves by
            ' mouse or Tab.
            txtWEIGHT.Text = CDbl(txtWEIGHT.Text).ToString("##0.0")
            If CDbl(txtWEIGHT.Text) > 500 Then
                MessageBox.Show("น้ำหนักมากกว่า 500 กิโลกรัม!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtWEIGHT.SelectAll()
            End If
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtWEIGHT.SelectAll()
        End Try
    End Sub
    Private Sub txtHEIGHT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHEIGHT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' "##0" formats the value as a whole number with no leading zeros.
                    txtHEIGHT.Text = CInt(txtHEIGHT.Text).ToString("##0")
                    ' Above 300 is rejected, and 1 to 19 is rejected below. A value of 0 passes
                    ' both tests and is accepted, while 15 is rejected and 170 moves on to waist.
                    If CInt(txtHEIGHT.Text) > 300 Then
                        MessageBox.Show("ส่วนสูงมากกว่า 3 เมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtHEIGHT.SelectAll()
                        Exit Sub
                    End If
                    ' And evaluates both sides, so CInt parses the text twice. Both calls succeed
                    ' because the text was just normalised.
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
                txtWAIST_CM.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtHEIGHT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHEIGHT.Leave
        Try
            ' Height is held as a whole number here, while weight keeps one decimal place.
            txtHEIGHT.Text = CInt(txtHEIGHT.Text).ToString("##0")
            If CInt(txtHEIGHT.Text) > 300 Then
                MessageBox.Show("ส่วนสูงมากกว่า 3 เมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtHEIGHT.SelectAll()
            End If
            If CInt(txtHEIGHT.Text) > 0 And CInt(txtHEIGHT.Text) < 20 Then
                MessageBox.Show("ส่วนสูงน้อยกว่า 20 เซนติเมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtHEIGHT.SelectAll()
            End If
            ' BMI runs whenever the text parsed, and this call follows any range message shown
            ' above.
            Call BMI()
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtHEIGHT.SelectAll()
        End Try
    End Sub
    Private Sub txtWAIST_Cm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWAIST_CM.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtWAIST_CM.Text = CInt(txtWAIST_CM.Text).ToString("##0")
                    If CInt(txtWAIST_CM.Text) > 500 Then
                        MessageBox.Show("เส้นรอบเอวมากกว่า 500 cm!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtWAIST_CM.SelectAll()
                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtWAIST_CM.SelectAll()
                    Exit Sub
                End Try
                ' tmpAge selects the next box. With 3, focus goes to txtSBP2, and with 2 it goes
                ' to txtHEADCIRCUM because the test is strictly greater than 2. If tmpAge cannot
                ' convert, CDbl throws and the outer Catch leaves focus where it is.
                If CDbl(tmpAge) > 2 Then
                    txtSBP2.Select()
                Else
                    txtHEADCIRCUM.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtWAIST_Cm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWAIST_CM.Leave
        Try
            txtWAIST_CM.Text = CInt(txtWAIST_CM.Text).ToString("##0")
            If CInt(txtWAIST_CM.Text) > 500 Then
                MessageBox.Show("เส้นรอบเอวมากกว่า 500 cm!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtWAIST_CM.SelectAll()
            End If
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtWAIST_CM.SelectAll()
        End Try
    End Sub
    Private Sub txtHEADCIRCUm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHEADCIRCUM.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtHEADCIRCUM.Text = CInt(txtHEADCIRCUM.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtHEADCIRCUM.SelectAll()
                    Exit Sub
                End Try
                ' Head circumference skips the blood-pressure boxes and goes straight to the
                ' type-in code.
                txtTYPEIN.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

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
                ' Systolic is entered before diastolic, so the comparison in the diastolic
                ' handlers has a value to read.
                txtDBP2.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtSBP2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSBP2.Leave
        Try
            txtSBP2.Text = CInt(txtSBP2.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSBP2.SelectAll()
        End Try
    End Sub
    Private Sub txtDBP2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDBP2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtDBP2.Text = CInt(txtDBP2.Text).ToString("##0")
                    ' Equal values pass, while a diastolic of 130 against a systolic of 120 is
                    ' rejected. If txtSBP2 holds non-numeric text, CInt throws there and the
                    ' invalid-number message is shown for the diastolic box.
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
                ' Both branches of the waist step lead to txtTYPEIN, so the chain ends in the same
                ' place.
                txtTYPEIN.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtDBP2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDBP2.Leave
        Try
            txtDBP2.Text = CInt(txtDBP2.Text).ToString("##0")
            If CInt(txtDBP2.Text) > CInt(txtSBP2.Text) Then
                MessageBox.Show("Diastolic > Systolic!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDBP2.SelectAll()
                ' Returning here keeps CheckPingPong from running on a pair where diastolic
                ' exceeds systolic.
                Exit Sub
            End If
            ' CheckPingPong is reached only when both boxes parse and diastolic is not above
            ' systolic.
            Call CheckPingPong()
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDBP2.SelectAll()
        End Try
    End Sub
    Private Sub txtHEADCIRCUm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHEADCIRCUM.Leave
        Try
            txtHEADCIRCUM.Text = CInt(txtHEADCIRCUM.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtHEADCIRCUM.SelectAll()
        End Try
    End Sub
    Private Sub txtTYPEIN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTYPEIN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' CheckTYPEIN decides whether the typed code is acceptable. On failure the text is
                ' selected and focus stays in the box.
                If CheckTYPEIN(txtTYPEIN.Text) = False Then
                    MessageBox.Show("กรุณากำหนดข้อมูลให้ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtTYPEIN.SelectAll()
                    Exit Sub
                End If
                ' Setting SelectedValue in code does not raise SelectionChangeCommitted, so this
                ' assignment does not loop back into the handler below.
                cboTYPEIN.SelectedValue = txtTYPEIN.Text
                cmdAdd.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub cboTYPEIN_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTYPEIN.SelectionChangeCommitted
        ' A choice the user makes in the combo is copied into the text box, which keeps the code
        ' and the list in step in both directions.
        txtTYPEIN.Text = cboTYPEIN.SelectedValue
    End Sub


End Class
