' Validates and reformats the numeric text boxes on the illness form as the user types Enter or
' leaves each box, and moves focus through a fixed entry order: RR, weight, height, waist, then
' either systolic and diastolic pressure or head circumference depending on tmpAge, and finally
' the type code. Each Enter handler mirrors a Leave handler for the same box, so a value is
' checked once when Enter is pressed and again when the focus change it triggers fires Leave.
' Leaving the height box also calls BMI(), and leaving the diastolic box calls CheckPingPong()
' once that value passes its checks. The type-code text box and cboTYPEIN are kept in step in both
' directions.
Imports Microsoft.Win32
Imports MySql.Data.MySqlClient
Imports DPUruNet
Partial Public Class frmPersonIllness
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter rewrites the box as a whole number. CInt rounds, so "18.6" becomes "19". Empty or
    ''' non-numeric text throws, shows the invalid-number message and keeps focus here. The outer
    ''' empty Catch silently drops any other failure, such as one from moving focus.
    ''' </summary>
    Private Sub txtRR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRR.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtRR.Text = CInt(txtRR.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtRR.SelectAll()
                    Exit Sub
                End Try
                txtWEIGHT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This repeats the Enter check for users who tab or click away. Focus has already moved, so an
    ''' error only selects the text and does not hold the user in the box.
    ''' </summary>
    Private Sub txtRR_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRR.Leave
        Try
            txtRR.Text = CInt(txtRR.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtRR.SelectAll()
        End Try
    End Sub

    ''' <summary>
    ''' Weight keeps one decimal, so "70" becomes "70.0" and "65.46" becomes "65.5". A value over
    ''' 500 shows a warning but does not exit, so focus still moves on to height. That move fires
    ''' the Leave handler, which shows the same warning a second time.
    ''' </summary>
    Private Sub txtWEIGHT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWEIGHT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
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

    ''' <summary>
    ''' The check runs on the reformatted text, so the 500 limit applies to the rounded one-decimal
    ''' value.
    ''' </summary>
    Private Sub txtWEIGHT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWEIGHT.Leave
        Try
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

    ''' <summary>
    ''' Unlike weight, an out-of-range height exits and keeps focus. The blocked range is above 300
    ''' or from 1 to 19, so 0 is accepted and moves on. For example, 15 is blocked and 150 passes.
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
                    ElseIf CInt(txtHEIGHT.Text) > 0 And CInt(txtHEIGHT.Text) < 20 Then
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

    ''' <summary>
    ''' Both range checks run independently and only warn. BMI() runs after them even when a warning
    ''' was shown, so it sees out-of-range heights as well. Any exception it throws is caught here
    ''' and reported as the invalid-number message.
    ''' </summary>
    Private Sub txtHEIGHT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHEIGHT.Leave
        Try
            txtHEIGHT.Text = CInt(txtHEIGHT.Text).ToString("##0")
            If CInt(txtHEIGHT.Text) > 300 Then
                MessageBox.Show("ส่วนสูงมากกว่า 3 เมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtHEIGHT.SelectAll()
            End If
            If CInt(txtHEIGHT.Text) > 0 And CInt(txtHEIGHT.Text) < 20 Then
                MessageBox.Show("ส่วนสูงน้อยกว่า 20 เซนติเมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtHEIGHT.SelectAll()
            End If
            BMI()
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtHEIGHT.SelectAll()
        End Try
    End Sub

    ''' <summary>
    ''' The waist limit of 500 only warns and still continues. The next box depends on tmpAge: above
    ''' 2 goes to the systolic box, and 2 or below goes to head circumference. That skips blood
    ''' pressure entry entirely for the younger group.
    ''' </summary>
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
                ' tmpAge is read, not set, here, so it must already hold the person's age before
                ' this box is reached.
                If tmpAge > 2 Then
                    txtSBP2.Select()
                Else
                    txtHEADCIRCUM.Select()
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' As with weight, a waist over 500 warns again here after the Enter handler moves focus away.
    ''' </summary>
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

    ''' <summary>
    ''' Head circumference only gets whole-number formatting, with no range check. From here focus
    ''' goes straight to the type code.
    ''' </summary>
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
                txtTYPEIN.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Systolic has no range check of its own. Its relation to diastolic is enforced only from the
    ''' diastolic box.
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

    Private Sub txtSBP2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSBP2.Leave
        Try
            txtSBP2.Text = CInt(txtSBP2.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSBP2.SelectAll()
        End Try
    End Sub

    ''' <summary>
    ''' Diastolic must not exceed systolic, and equal values are allowed. For example, 120 and 130
    ''' is rejected, while 120 and 120 passes. If the systolic box is empty or not a number, its
    ''' CInt throws here, and the invalid-number message points at the diastolic box instead.
    ''' </summary>
    Private Sub txtDBP2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDBP2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtDBP2.Text = CInt(txtDBP2.Text).ToString("##0")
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

                txtTYPEIN.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' CheckPingPong() is reached only when both pressures parse and diastolic does not exceed
    ''' systolic. The early Exit Sub skips it on a failed comparison.
    ''' </summary>
    Private Sub txtDBP2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDBP2.Leave
        Try
            txtDBP2.Text = CInt(txtDBP2.Text).ToString("##0")
            If CInt(txtDBP2.Text) > CInt(txtSBP2.Text) Then
                MessageBox.Show("Diastolic > Systolic!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDBP2.SelectAll()
                Exit Sub
            End If
            CheckPingPong()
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

    ''' <summary>
    ''' CheckTYPEIN decides whether the typed code is acceptable. Only an accepted code is pushed
    ''' into cboTYPEIN.SelectedValue, so the combo changes only for codes it passed. Enter here does
    ''' not move focus onward.
    ''' </summary>
    Private Sub txtTYPEIN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTYPEIN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If Not CheckTYPEIN(txtTYPEIN.Text) Then
                    MessageBox.Show("กรุณากำหนดข้อมูลให้ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtTYPEIN.SelectAll()
                    Exit Sub
                End If
                cboTYPEIN.SelectedValue = txtTYPEIN.Text
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This handles the reverse direction, copying the committed combo value back into the text
    ''' box. SelectionChangeCommitted fires only on user selection, so setting SelectedValue from
    ''' the Enter handler does not loop back here.
    ''' </summary>
    Private Sub cboTYPEIN_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTYPEIN.SelectionChangeCommitted
        txtTYPEIN.Text = cboTYPEIN.SelectedValue
    End Sub
End Class
