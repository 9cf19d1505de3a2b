' Handles keyboard entry for a screening form's measurement and risk fields, then saves the
' record. Pressing Enter in a field checks it and moves focus to the next one, in the order
' height, waist, both blood-pressure pairs, blood-sugar level, blood-sugar test, smoking, alcohol,
' provider and the save button. Moving focus away fires each box's Leave handler, which checks the
' value again and rewrites it in normal form. Leaving the height box also recomputes BMI from
' height and weight. Option buttons and combo boxes write their codes into the matching text
' boxes, and the save button sets tmpUpdate before it calls SaveData.
Imports System.Data.SqlClient
Imports System.Drawing.Image
Imports System.Data
Imports System.Math
Imports System.Convert
Imports System.Threading.Thread
Imports DPUruNet
Imports System.Windows.Forms.DataVisualization.Charting


Partial Public Class frmNcdscreenRiskReister
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' On Enter, CInt rounds the text to a whole number, so "170.6" becomes "171". Empty or
    ''' non-numeric text throws and shows the error message. A rejected value keeps focus and is
    ''' selected, so the next keystroke replaces it. BMI is not computed here, because selecting the
    ''' waist box fires this box's Leave handler, which does it.
    ''' </summary>
    Private Sub txtHEIGHT_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtHEIGHT.KeyDown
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
    ''' Repeats the KeyDown range checks, so a value left by mouse or Tab is also checked. Any
    ''' exception raised inside BMI(), such as one from an empty weight box, is also caught here and
    ''' shows the same invalid-number message.
    ''' </summary>
    Private Sub txtHEIGHT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHEIGHT.Leave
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
            BMI()
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtHEIGHT.SelectAll()
        End Try

    End Sub

    ''' <summary>
    ''' Computes weight in kg divided by the square of height in metres. For example, 70 and 175
    ''' give 70 / (1.75 * 1.75) = 70 / 3.0625 = 22.857, which is shown as "22.9".
    ''' </summary>
    Private Sub BMI()
        Dim BMI As Double = 0
        Dim HEIGHT_M As Integer = 0
        Dim Alert As String = ""
        ' If either value is zero or negative, txtBMI keeps its previous text. CInt rounds the
        ' weight to a whole number first.
        If CInt(txtWEIGHT.Text) > 0 And CInt(txtHEIGHT.Text) > 0 Then
            HEIGHT_M = CInt(txtHEIGHT.Text) / 100
            ' In VB "/" always gives a Double, so 175 / 100 is 1.75, not 1. The value is formatted
            ' as text and converted back, so BMI holds the one-decimal rounded figure.
            BMI = (CInt(txtWEIGHT.Text) / ((CInt(txtHEIGHT.Text) / 100) * (CInt(txtHEIGHT.Text) / 100))).ToString("0.0")
            txtBMI.Text = BMI.ToString("0.0")

        End If
    End Sub

    ''' <summary>
    ''' The same pattern is used for every numeric box that follows: on Enter, rewrite the text as a
    ''' rounded integer, then select the next box in the chain. The inner Catch keeps focus on bad
    ''' input. The outer empty Catch drops any other error.
    ''' </summary>
    Private Sub txtWAIST_Cm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtWAIST_CM.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtWAIST_CM.Text = CInt(txtWAIST_CM.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtWAIST_CM.SelectAll()
                    Exit Sub
                End Try

                txtSBP_1.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leave repeats the integer normalisation for values reached without Enter. There is no range
    ''' check for waist.
    ''' </summary>
    Private Sub txtWAIST_Cm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWAIST_CM.Leave
        Try
            txtWAIST_CM.Text = CInt(txtWAIST_CM.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtWAIST_CM.SelectAll()
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Sets up the first systolic reading and then moves to its diastolic partner.
    ''' </summary>
    Private Sub txtSBP_1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtSBP_1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtSBP_1.Text = CInt(txtSBP_1.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSBP_1.SelectAll()
                    Exit Sub
                End Try

                txtDBP_1.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtSBP_1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSBP_1.Leave
        Try
            txtSBP_1.Text = CInt(txtSBP_1.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSBP_1.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Diastolic reading 1 leads on to systolic reading 2.
    ''' </summary>
    Private Sub txtDBP_1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtDBP_1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtDBP_1.Text = CInt(txtDBP_1.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDBP_1.SelectAll()
                    Exit Sub
                End Try

                txtSBP_2.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtDBP_1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDBP_1.Leave
        Try
            txtDBP_1.Text = CInt(txtDBP_1.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDBP_1.SelectAll()
            Exit Sub
        End Try
    End Sub

    Private Sub txtSBP_2_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtSBP_2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtSBP_2.Text = CInt(txtSBP_2.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSBP_2.SelectAll()
                    Exit Sub
                End Try

                txtDBP_2.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtSBP_2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSBP_2.Leave
        Try
            txtSBP_2.Text = CInt(txtSBP_2.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSBP_2.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' The last blood-pressure field moves focus to the blood-sugar level box.
    ''' </summary>
    Private Sub txtDBP_2_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtDBP_2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtDBP_2.Text = CInt(txtDBP_2.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDBP_2.SelectAll()
                    Exit Sub
                End Try

                txtBSLEVEL.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtDBP_2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDBP_2.Leave
        Try
            txtDBP_2.Text = CInt(txtDBP_2.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDBP_2.SelectAll()
            Exit Sub
        End Try
    End Sub

    Private Sub txtBSLEVEL_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtBSLEVEL.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtBSLEVEL.Text = CInt(txtBSLEVEL.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtBSLEVEL.SelectAll()
                    Exit Sub
                End Try

                txtBSTEST.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The value goes through CInt first, so the fraction is always lost: "98.6" becomes 99 and is
    ''' shown as "99.00". After Enter, KeyDown writes "99", and this Leave handler then makes it
    ''' "99.00".
    ''' </summary>
    Private Sub txtBSLEVEL_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBSLEVEL.Leave
        Try
            txtBSLEVEL.Text = CInt(txtBSLEVEL.Text).ToString("##0.00")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtBSLEVEL.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Accepts only the exact strings "1" to "4". The match is exact, so " 1", "01" or "1.0" fail.
    ''' On failure focus stays, but the text is not selected.
    ''' </summary>
    Private Sub txtBSTEST_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtBSTEST.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim validate(3) As String
                validate(0) = "1"
                validate(1) = "2"
                validate(2) = "3"
                validate(3) = "4"
                If Array.IndexOf(validate, txtBSTEST.Text) = -1 Then
                    MessageBox.Show("บันทึกประวัติความดันฯในญาติไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                txtSMOKE.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' CStr turns a Nothing SelectedValue into an empty string, which the Enter check then rejects.
    ''' </summary>
    Private Sub cboBSTEST_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBSTEST.SelectionChangeCommitted
        txtBSTEST.Text = CStr(cboBSTEST.SelectedValue)
    End Sub

    ''' <summary>
    ''' The smoking code allows "9" as well as "1" to "4". The option buttons below set only "1" to
    ''' "4", so "9" can only be typed.
    ''' </summary>
    Private Sub txtSMOKE_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtSMOKE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim validate(4) As String
                validate(0) = "1"
                validate(1) = "2"
                validate(2) = "3"
                validate(3) = "4"
                validate(4) = "9"
                If Array.IndexOf(validate, txtSMOKE.Text) = -1 Then
                    MessageBox.Show("บันทึกประวัติการสูบบุหรี่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                txtALCOHOL.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The option buttons only write the code. Validation happens when Enter is pressed in the text
    ''' box.
    ''' </summary>
    Private Sub optSMOKE1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSMOKE1.Click
        txtSMOKE.Text = "1"
    End Sub

    Private Sub optSMOKE2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSMOKE2.Click
        txtSMOKE.Text = "2"
    End Sub

    Private Sub optSMOKE3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSMOKE3.Click
        txtSMOKE.Text = "3"
    End Sub

    Private Sub optSMOKE4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSMOKE4.Click
        txtSMOKE.Text = "4"
    End Sub


    ''' <summary>
    ''' The allowed alcohol codes are the same as the smoking codes, and "9" again can only be
    ''' typed.
    ''' </summary>
    Private Sub txtALCOHOL_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtALCOHOL.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim validate(4) As String
                validate(0) = "1"
                validate(1) = "2"
                validate(2) = "3"
                validate(3) = "4"
                validate(4) = "9"
                If Array.IndexOf(validate, txtALCOHOL.Text) = -1 Then
                    MessageBox.Show("บันทึกประวัติการดื่มเครื่องดื่มแอลกอฮอลล์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                txtPROVIDER.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub optALCOHOL1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optALCOHOL1.Click
        txtALCOHOL.Text = "1"
    End Sub

    Private Sub optALCOHOL2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optALCOHOL2.Click
        txtALCOHOL.Text = "2"
    End Sub

    Private Sub optALCOHOL3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optALCOHOL3.Click
        txtALCOHOL.Text = "3"
    End Sub

    Private Sub optALCOHOL4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optALCOHOL4.Click
        txtALCOHOL.Text = "4"
    End Sub

    ''' <summary>
    ''' CheckPROVIDER decides whether the code is valid. A valid code also moves the combo box to
    ''' that provider.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If Not CheckPROVIDER(txtPROVIDER.Text) Then
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER.SelectAll()
                        Exit Sub
                    Else
                        cboPROVIDER.SelectedValue = txtPROVIDER.Text
                    End If
                Catch ex As Exception
                End Try

                cmdSave.Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' SelectedValue is an Object and is converted to text implicitly.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
    End Sub

    ''' <summary>
    ''' An empty provider box is left alone, so the field can be passed over without a message. A
    ''' non-empty value gets the same check as Enter.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROVIDER.Leave
        If Not txtPROVIDER.Text = "" Then
            If Not CheckPROVIDER(txtPROVIDER.Text) Then
                MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPROVIDER.SelectAll()
                Exit Sub
            Else
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Checks whether an active row (STATUS_AF = '1') for the current pPID already exists, and
    ''' stores the result in tmpUpdate for SaveData to read. Backslashes are doubled first and then
    ''' single quotes, so a PID of a'b is sent as 'a''b'.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim dsT As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", " m_ncdscreen_regis ", " WHERE STATUS_AF = '1' AND PID = '" & Replace(Replace(pPID, "\", "\\"), "'", "''") & "' ")
        If dsT.Tables(0).Rows.Count > 0 Then
            tmpUpdate = True
        Else
            tmpUpdate = False
        End If
        SaveData()
    End Sub
End Class
