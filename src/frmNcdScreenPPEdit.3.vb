' Validates and navigates the data-entry fields of a screening edit form. CheckData re-examines
' every field, colours each box light yellow when its value is accepted or light pink when not,
' lowers the shared chkData flag on failures in the required fields, and mirrors coded text
' entries onto their radio buttons. Key-down, Leave and radio-button Click handlers all lead into
' CheckData, so the colours and flag follow each edit. Pressing Enter in a valid box moves focus
' along a fixed chain: service date, place, smoking, alcohol, the two family-history boxes,
' weight, height, waist, then txtSBP_1. The service date can also be filled from DateTimePicker1,
' which writes its value into the date box as dd/MM/yyyy.
Partial Public Class frmNcdScreenPPEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs top to bottom over every field without stopping at the first failure, so all bad boxes
    ''' are coloured in one pass. chkData starts True and is only ever lowered, so it ends True only
    ''' when every required check passes.
    ''' </summary>
    Private Sub CheckData()
        chkData = True
        '------------- txtDATE_SERV 
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
            If ModEnCrypt.CheckDate(txtDATE_SERV.Text) = False Then
                txtDATE_SERV.BackColor = Color.LightPink
                chkData = False
            Else
                ' The parsed date's year is shifted back 543 years before the not-after-today
                ' check, and the result goes to ModEnCrypt.CheckDateToday as an eight-digit
                ' yyyyMMdd string. For example, a typed year of 2600 is checked as 2057.
                Dim InDate = CDate(txtDATE_SERV.Text)
                Dim GDate = InDate.AddYears(-543)
                If ModEnCrypt.CheckDateToday(GDate.ToString("yyyyMMdd")) = False Then
                    txtDATE_SERV.BackColor = Color.LightPink
                    chkData = False
                Else
                    ' The light yellow FromArgb(255, 255, 128) marks an accepted value throughout,
                    ' and LightPink marks a rejected one.
                    txtDATE_SERV.BackColor = Color.FromArgb(255, 255, 128)
                End If
            End If
        Else
            txtDATE_SERV.BackColor = Color.LightPink
            chkData = False
        End If

        '------------- txtSERVPLACE 
        Dim vNum1() As String = {"1", "2"}
        ' Array.IndexOf returns -1 when the text is not exactly one of the listed codes, so an
        ' empty box, a space or a value such as "01" is rejected.
        If Array.IndexOf(vNum1, txtSERVPLACE.Text) = -1 Then
            chkData = False
            txtSERVPLACE.BackColor = Color.LightPink
        Else
            txtSERVPLACE.BackColor = Color.FromArgb(255, 255, 128)
            ' Checking the matching radio button keeps the two inputs in step when the code was
            ' typed rather than clicked.
            Select Case txtSERVPLACE.Text
                Case "1" : optServPlace1.Checked = True
                Case "2" : optServPlace2.Checked = True
            End Select
        End If

        '------------- txtSMOKE 
        Dim vNum2() As String = {"1", "2", "3", "4", "9"}
        ' Smoking accepts only 1 to 4 or 9, and the alcohol box below uses the same five codes.
        If Array.IndexOf(vNum2, txtSMOKE.Text) = -1 Then
            chkData = False
            txtSMOKE.BackColor = Color.LightPink
        Else
            txtSMOKE.BackColor = Color.FromArgb(255, 255, 128)
            Select Case txtSMOKE.Text
                Case "1" : optSMOKE1.Checked = True
                Case "2" : optSMOKE2.Checked = True
                Case "3" : optSMOKE3.Checked = True
                Case "4" : optSMOKE4.Checked = True
                Case "9" : optSMOKE9.Checked = True
            End Select
        End If

        '------------- txtALCOHOL 
        Dim vNumALCOHOL() As String = {"1", "2", "3", "4", "9"}
        If Array.IndexOf(vNumALCOHOL, txtALCOHOL.Text) = -1 Then
            chkData = False
            txtALCOHOL.BackColor = Color.LightPink
        Else
            txtALCOHOL.BackColor = Color.FromArgb(255, 255, 128)
            Select Case txtALCOHOL.Text
                Case "1" : optALCOHOL1.Checked = True
                Case "2" : optALCOHOL2.Checked = True
                Case "3" : optALCOHOL3.Checked = True
                Case "4" : optALCOHOL4.Checked = True
                Case "9" : optALCOHOL9.Checked = True
            End Select
        End If

        '------------- txtDMFAMILY 
        Dim vNum3() As String = {"1", "2", "9"}
        ' The two family-history boxes accept only 1, 2 or 9.
        If Array.IndexOf(vNum3, txtDMFAMILY.Text) = -1 Then
            chkData = False
            txtDMFAMILY.BackColor = Color.LightPink
        Else
            txtDMFAMILY.BackColor = Color.FromArgb(255, 255, 128)
            Select Case txtDMFAMILY.Text
                Case "1" : optDMFAMILY1.Checked = True
                Case "2" : optDMFAMILY2.Checked = True
                Case "9" : optDMFAMILY9.Checked = True
            End Select
        End If

        '------------- txtHTFAMILY 
        Dim vNum4() As String = {"1", "2", "9"}
        If Array.IndexOf(vNum4, txtHTFAMILY.Text) = -1 Then
            chkData = False
            txtHTFAMILY.BackColor = Color.LightPink
        Else
            txtHTFAMILY.BackColor = Color.FromArgb(255, 255, 128)
            Select Case txtHTFAMILY.Text
                Case "1" : optHTFAMILY1.Checked = True
                Case "2" : optHTFAMILY2.Checked = True
                Case "9" : optHTFAMILY9.Checked = True
            End Select
        End If


        '------------- txtWEIGHT 
        If CInt(txtWEIGHT.Text) <= 0 Then
            ' Each measurement box must hold a positive whole number after CInt rounds it, so
            ' "0.4" becomes 0 and is rejected. Text that CInt cannot convert raises an exception
            ' out of CheckData to its caller.
            chkData = False
            txtWEIGHT.BackColor = Color.LightPink
        Else
            txtWEIGHT.BackColor = Color.FromArgb(255, 255, 128)
        End If

        '------------- txtHEIGHT 
        If CInt(txtHEIGHT.Text) <= 0 Then
            chkData = False
            txtHEIGHT.BackColor = Color.LightPink
        Else
            txtHEIGHT.BackColor = Color.FromArgb(255, 255, 128)
        End If

        '------------- txtWAIST_CM 
        If CInt(txtWAIST_CM.Text) <= 0 Then
            chkData = False
            txtWAIST_CM.BackColor = Color.LightPink
        Else
            txtWAIST_CM.BackColor = Color.FromArgb(255, 255, 128)
        End If

        '------------- txtSBP_1 
        If CInt(txtSBP_1.Text) <= 0 Then
            chkData = False
            txtSBP_1.BackColor = Color.LightPink
        Else
            txtSBP_1.BackColor = Color.FromArgb(255, 255, 128)
        End If

        '------------- txtDBP_1 
        If CInt(txtDBP_1.Text) <= 0 Then
            chkData = False
            txtDBP_1.BackColor = Color.LightPink
        Else
            txtDBP_1.BackColor = Color.FromArgb(255, 255, 128)
        End If

        '------------- txtSBP_2 
        If CInt(txtSBP_2.Text) <= 0 Then
            chkData = False
            txtSBP_2.BackColor = Color.LightPink
        Else
            txtSBP_2.BackColor = Color.FromArgb(255, 255, 128)
        End If

        '------------- txtDBP_2 
        If CInt(txtDBP_2.Text) <= 0 Then
            chkData = False
            txtDBP_2.BackColor = Color.LightPink
        Else
            txtDBP_2.BackColor = Color.FromArgb(255, 255, 128)
        End If

        '------------- txtBSLEVEL 
        If txtBSLEVEL.Text <> "" Then
            ' Blood sugar level is optional: an empty box is skipped, and a negative value only
            ' turns the box pink without lowering chkData.
            If CInt(txtBSLEVEL.Text) < 0 Then
                txtBSLEVEL.BackColor = Color.LightPink
            Else
                txtBSLEVEL.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If

        '------------- txtBSTEST 
        If txtBSTEST.Text.Replace("_", "") <> "" Then
            ' The test type is also optional and never lowers chkData. A valid code selects the
            ' matching cboBSTEST entry through SelectedValue.
            Dim vtxtBSTEST() As String = {"1", "2", "3", "4"}
            If Array.IndexOf(vtxtBSTEST, txtBSTEST.Text) = -1 Then
                txtBSTEST.BackColor = Color.LightPink
            Else
                cboBSTEST.SelectedValue = txtBSTEST.Text
            End If
        End If

    End Sub

    ''' <summary>
    ''' On Enter, a bad or future date is rejected with a message and the box is cleared and
    ''' refocused, with Exit Sub skipping CheckData and the focus move. Otherwise CheckData runs and
    ''' focus advances to the service place box. The empty Catch swallows any exception, including
    ''' one raised inside CheckData.
    ''' </summary>
    Private Sub txtDATE_SERV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' An empty date skips these checks but still reaches CheckData, which marks it
                ' pink.
                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If ModEnCrypt.CheckDate(txtDATE_SERV.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.BackColor = Color.LightPink
                        ' Select puts focus back in the cleared box so the date is re-entered
                        ' before moving on.
                        txtDATE_SERV.Select()
                        Exit Sub
                    Else
                        Dim InDate = CDate(txtDATE_SERV.Text)
                        Dim GDate = InDate.AddYears(-543)
                        If ModEnCrypt.CheckDateToday(GDate.ToString("yyyyMMdd")) = False Then
                            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtDATE_SERV.Clear()
                            txtDATE_SERV.BackColor = Color.LightPink
                            txtDATE_SERV.Select()
                            Exit Sub
                        End If
                    End If
                End If

                CheckData()
                txtSERVPLACE.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Repeats the date checks when focus leaves the box, with the same messages and clearing of a
    ''' bad value, but it neither refocuses the box nor calls CheckData.
    ''' </summary>
    Private Sub txtDATE_SERV_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDATE_SERV.Leave
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
            If ModEnCrypt.CheckDate(txtDATE_SERV.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.BackColor = Color.LightPink
            Else
                Dim InDate = CDate(txtDATE_SERV.Text)
                Dim GDate = InDate.AddYears(-543)
                If ModEnCrypt.CheckDateToday(GDate.ToString("yyyyMMdd")) = False Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATE_SERV.Clear()
                    txtDATE_SERV.BackColor = Color.LightPink
                Else

                End If
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Only reveals the picker; the picker handlers below copy the chosen date into the text box.
    ''' </summary>
    Private Sub cmdDATE_SERV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDATE_SERV.Click
        DateTimePicker1.Visible = True
    End Sub

    Private Sub DateTimePicker1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Losing focus copies the date once more and sends focus to the service place box, continuing
    ''' the Enter chain.
    ''' </summary>
    Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        txtSERVPLACE.Select()
    End Sub

    ''' <summary>
    ''' Each change in the picker is copied to the text box at once, so the box follows the picker
    ''' while it is in use.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub txtSERVPLACE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSERVPLACE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim vNumCheck() As String = {"1", "2", "3", "4", "9"}
                If Array.IndexOf(vNumCheck, txtSERVPLACE.Text) = -1 Then
                    MessageBox.Show("บันทึกประวัติการสูบบุหรี่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    CheckData()
                Else
                    ' Moving focus first fires this box's Leave handler, which also runs
                    ' CheckData, so CheckData runs twice on a valid entry; on an invalid code
                    ' focus stays here.
                    txtSMOKE.Select()
                    CheckData()
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leaving a coded box rechecks the whole form so the colours track the latest value.
    ''' </summary>
    Private Sub txtSERVPLACE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSERVPLACE.Leave
        CheckData()
    End Sub

    ''' <summary>
    ''' These two handlers only set the text and do not rerun CheckData; the clicked radio button is
    ''' already checked.
    ''' </summary>
    Private Sub optSERVPLACE1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optServPlace1.Click
        txtSERVPLACE.Text = "1"
    End Sub

    Private Sub optSERVPLACE2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optServPlace2.Click
        txtSERVPLACE.Text = "2"
    End Sub

    Private Sub txtSMOKE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSMOKE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim vNumCheck() As String = {"1", "2", "3", "4", "9"}
                If Array.IndexOf(vNumCheck, txtSMOKE.Text) = -1 Then
                    MessageBox.Show("บันทึกประวัติการสูบบุหรี่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    CheckData()
                Else
                    txtALCOHOL.Select()
                    CheckData()
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtSMOKE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSMOKE.Leave
        CheckData()
    End Sub

    ''' <summary>
    ''' Each smoking button writes its code into txtSMOKE and reruns CheckData, which checks the
    ''' same button again, so typed and clicked input end in the same state.
    ''' </summary>
    Private Sub optSMOKE1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSMOKE1.Click
        txtSMOKE.Text = "1"
        CheckData()
    End Sub

    Private Sub optSMOKE2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSMOKE2.Click
        txtSMOKE.Text = "2"
        CheckData()
    End Sub

    Private Sub optSMOKE3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSMOKE3.Click
        txtSMOKE.Text = "3"
        CheckData()
    End Sub

    Private Sub optSMOKE4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSMOKE4.Click
        txtSMOKE.Text = "4"
        CheckData()
    End Sub

    Private Sub optSMOKE9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSMOKE9.Click
        txtSMOKE.Text = "9"
        CheckData()
    End Sub

    Private Sub txtALCOHOL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtALCOHOL.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim vNumCheck() As String = {"1", "2", "3", "4", "9"}
                If Array.IndexOf(vNumCheck, txtALCOHOL.Text) = -1 Then
                    MessageBox.Show("บันทึกประวัติการดื่มเครื่องดื่มแอลกอฮอลล์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    CheckData()
                Else
                    ' Enter on a valid alcohol code moves on to the diabetes family-history box.
                    txtDMFAMILY.Select()
                    CheckData()
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtALCOHOL_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtALCOHOL.Leave
        CheckData()
    End Sub

    Private Sub optALCOHOL1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optALCOHOL1.Click
        txtALCOHOL.Text = "1"
        CheckData()
    End Sub

    Private Sub optALCOHOL2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optALCOHOL2.Click
        txtALCOHOL.Text = "2"
        CheckData()
    End Sub

    Private Sub optALCOHOL3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optALCOHOL3.Click
        txtALCOHOL.Text = "3"
        CheckData()
    End Sub

    Private Sub optALCOHOL4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optALCOHOL4.Click
        txtALCOHOL.Text = "4"
        CheckData()
    End Sub

    Private Sub optALCOHOL9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optALCOHOL9.Click
        txtALCOHOL.Text = "9"
        CheckData()
    End Sub

    Private Sub txtDMFAMILY_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDMFAMILY.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim vNumCheck() As String = {"1", "2", "9"}
                If Array.IndexOf(vNumCheck, txtDMFAMILY.Text) = -1 Then
                    MessageBox.Show("บันทึกประวัติเบาหวานในญาติไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    CheckData()
                Else
                    txtHTFAMILY.Select()
                    CheckData()
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtDMFAMILY_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDMFAMILY.Leave
        CheckData()
    End Sub

    Private Sub optDMFAMILY1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDMFAMILY1.Click
        txtDMFAMILY.Text = "1"
        CheckData()
    End Sub

    Private Sub optDMFAMILY2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDMFAMILY2.Click
        txtDMFAMILY.Text = "2"
        CheckData()
    End Sub


    Private Sub optDMFAMILY9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDMFAMILY9.Click
        txtDMFAMILY.Text = "9"
        CheckData()
    End Sub

    Private Sub txtHTFAMILY_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHTFAMILY.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim vNumCheck() As String = {"1", "2", "9"}
                If Array.IndexOf(vNumCheck, txtHTFAMILY.Text) = -1 Then
                    MessageBox.Show("บันทึกประวัติความดันฯในญาติไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    CheckData()
                Else

                    ' Enter on a valid code moves on to the weight box, where the numeric
                    ' measurements begin.
                    txtWEIGHT.Select()
                    CheckData()
                End If

            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtHTFAMILY_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHTFAMILY.Leave
        CheckData()
    End Sub

    Private Sub optHTFAMILY1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optHTFAMILY1.Click
        txtHTFAMILY.Text = "1"
        CheckData()
    End Sub

    Private Sub optHTFAMILY2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optHTFAMILY2.Click
        txtHTFAMILY.Text = "2"
        CheckData()
    End Sub

    Private Sub optHTFAMILY9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optHTFAMILY9.Click
        txtHTFAMILY.Text = "9"
        CheckData()
    End Sub

    ''' <summary>
    ''' Enter reformats the weight to one decimal place, so "7.46" becomes "7.5" and "65" becomes
    ''' "65.0". Text that CDbl cannot convert shows a message and is selected for retyping, and Exit
    ''' Sub skips CheckData and the focus move.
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

    ''' <summary>
    ''' Applies the same one-decimal formatting when focus leaves. On bad text only SelectAll is
    ''' called, so focus still moves away and CheckData is skipped.
    ''' </summary>
    Private Sub txtWEIGHT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWEIGHT.Leave
        Try
            txtWEIGHT.Text = CDbl(txtWEIGHT.Text).ToString("##0.0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtWEIGHT.SelectAll()
            Exit Sub
        End Try
        CheckData()
    End Sub

    ''' <summary>
    ''' Enter rounds the height to a whole number, then rejects values above 300 or from 1 to 19
    ''' with a message and leaves the text selected. Zero and negative numbers pass this range test
    ''' and are left for CheckData to mark pink.
    ''' </summary>
    Private Sub txtHEIGHT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHEIGHT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' The text is rewritten before the range test, so "170.6" becomes "171" and
                    ' the comparisons see the rounded value.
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
                CheckData()
                txtWAIST_CM.Select()
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same rounding and range checks as the Enter handler, applied when focus leaves. An
    ''' out-of-range height returns before CheckData, so the box keeps its previous colour.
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
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtHEIGHT.SelectAll()
            Exit Sub
        End Try
        CheckData()

    End Sub


    ''' <summary>
    ''' Enter rounds the waist to a whole number with no range limit beyond CheckData's positive
    ''' test, then moves focus to txtSBP_1. Unconvertible text stops with a message and leaves the
    ''' text selected.
    ''' </summary>
    Private Sub txtWAIST_Cm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWAIST_CM.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtWAIST_CM.Text = CInt(txtWAIST_CM.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtWAIST_CM.SelectAll()
                    Exit Sub
                End Try
                CheckData()
                txtSBP_1.Select()
            End If

        Catch ex As Exception

        End Try
    End Sub

End Class
