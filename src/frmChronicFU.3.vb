' Charts blood pressure and weight history from a DataSet and validates a form of vital-sign and
' exam-code entries. Each text box's Enter and Leave handlers normalise the typed value and then
' call CheckData. CheckData recolours every field and resets the form-level chkData flag, which
' decides whether cmdSave is enabled. Enter also moves focus along SBP, DBP, weight, height,
' waist, foot, retina, provider and finally Save. Option buttons and the provider combo write
' their code into the matching text box and re-run CheckData, which checks the option matching the
' text, so box and buttons stay in step.
Imports System.Globalization

Partial Public Class frmChronicFU
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the three chart series from the first table of ds, one point per row in row order.
    ''' Each row needs DATE_SERV as at least eight characters of yyyyMMdd text, plus numeric SBP,
    ''' DBP and WEIGHT columns.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim vStatus() As String = Nothing
        Dim dt As DataRow
        Dim lvs As ListViewItem

        Dim vDateServer As String = ""

        Dim vDATESERV As String = ""

        ' The series are cleared first so each call replaces the points rather than appending to
        ' them. Any exception, such as a short DATE_SERV or a null reading, ends the loop and
        ' leaves the points already added on the chart.
        Try
            '///////////////////////////////

            Chart1.Series("SBP").Points.Clear()
            Chart1.Series("DBP").Points.Clear()
            Chart1.Series("WEIGHT").Points.Clear()

            For icount As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dt = ds.Tables(0).Rows(icount)

                ' The first four characters are read as a Gregorian year and 543 is added to give
                ' the Buddhist Era year, which is then joined to the MMdd part: 20230115 becomes
                ' 2566 & 0115 = 25660115. ParseExact reads this with the current culture's
                ' calendar, so the year is taken as Buddhist Era only when that culture uses the
                ' Thai Buddhist calendar. The label is written back in the same culture as day,
                ' short month and two-digit year.
                vDATESERV = DateTime.ParseExact(CDbl(dt("DATE_SERV").ToString.Substring(0, 4)) + 543 _
                                      & dt("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                ' The X value is label text, so points are spaced by order rather than on a time
                ' scale. Each Y value is CInt-rounded before formatting, so a weight of 72.5 is
                ' plotted as 72 under banker's rounding.
                Chart1.Series("SBP").Points.AddXY(vDATESERV, _
                                       CInt(dt("SBP")).ToString("#,##0"))
                Chart1.Series("DBP").Points.AddXY(vDATESERV, _
                                       CInt(dt("DBP")).ToString("#,##0"))
                Chart1.Series("WEIGHT").Points.AddXY(vDATESERV, _
                                       CInt(dt("WEIGHT")).ToString("#,##0"))
            Next

            '///////////////////////////////
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Recomputes chkData from scratch on every call: it starts True, and any failing field sets it
    ''' False and turns light pink, while a passing field turns pale yellow. There is no exception
    ''' handling here, so CInt on empty or non-numeric weight, height, SBP or DBP text throws to the
    ''' caller before cmdSave is updated.
    ''' </summary>
    Private Sub CheckData()
        Dim vcase As String
        Dim vSTATUS() As String

        Dim vData As String

        chkData = True

        vSTATUS = New String() {"1", "2", "3", "4", "9"}

        ' Code 4 passes this list but has no case in the Select below, so it is accepted and the
        ' option buttons are left as they were.
        If Array.IndexOf(vSTATUS, txtFOOT.Text) = -1 Then
            chkData = False
            txtFOOT.BackColor = Color.LightPink
        Else
            txtFOOT.BackColor = Color.FromArgb(255, 255, 128)
            vcase = txtFOOT.Text
            ' Checking the option that matches the typed code keeps the buttons in step with the
            ' box; when an option's Click handler called this method, the same button is simply
            ' re-checked.
            Select Case vcase
                Case "1"
                    optFOOT1.Checked = True
                Case "2"
                    optFOOT2.Checked = True
                Case "3"
                    optFOOT3.Checked = True
                Case "9"
                    optFOOT9.Checked = True
            End Select
        End If


        ' Retina accepts 1, 2, 3, 4, 8 and 9, and each of these codes has its own option button
        ' below.
        vSTATUS = New String() {"1", "2", "3", "4", "8", "9"}

        If Array.IndexOf(vSTATUS, txtRETINA.Text) = -1 Then
            chkData = False
            txtRETINA.BackColor = Color.LightPink
        Else
            txtRETINA.BackColor = Color.FromArgb(255, 255, 128)
            vData = txtRETINA.Text

            Select Case vData
                Case "1"
                    optRETINA1.Checked = True
                Case "2"
                    optRETINA2.Checked = True
                Case "3"
                    optRETINA3.Checked = True
                Case "4"
                    optRETINA4.Checked = True
                Case "8"
                    optRETINA8.Checked = True
                Case "9"
                    optRETINA9.Checked = True
            End Select
        End If

        'ส่วนสูง
        If CInt(txtWEIGHT.Text) <= 0 Then
            ' Weight is compared after CInt rounding, so 0.4 counts as zero and fails, while 0.6
            ' rounds to 1 and passes; a negative weight also fails.
            chkData = False
            txtWEIGHT.BackColor = Color.LightPink
        Else
            txtWEIGHT.BackColor = Color.FromArgb(255, 255, 128)
        End If
        ' Height only has to be positive here; the 20 to 300 cm range is enforced by the height
        ' handlers, not by this check.
        If CInt(txtHEIGHT.Text) <= 0 Then
            chkData = False
            txtHEIGHT.BackColor = Color.LightPink
        Else
            txtHEIGHT.BackColor = Color.FromArgb(255, 255, 128)
        End If
        ' Testing for empty first keeps CInt from throwing on a blank waist box, a guard the other
        ' numeric fields here do not have.
        If txtWAIST_CM.Text = "" Then
            chkData = False
            txtWAIST_CM.BackColor = Color.LightPink
        Else
            If CInt(txtWAIST_CM.Text) <= 0 Or txtWAIST_CM.Text = "" Then
                chkData = False
                txtWAIST_CM.BackColor = Color.LightPink
            Else
                txtWAIST_CM.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If


        '///////////////////

        If CInt(txtSBP.Text) <= 0 Then
            ' Blood pressure only needs a positive value; no upper bound and no relation between
            ' SBP and DBP is applied.
            chkData = False
            txtSBP.BackColor = Color.LightPink
        Else
            txtSBP.BackColor = Color.FromArgb(255, 255, 128)
        End If
        If CInt(txtDBP.Text) <= 0 Then
            chkData = False
            txtDBP.BackColor = Color.LightPink
        Else
            txtDBP.BackColor = Color.FromArgb(255, 255, 128)
        End If
        ' The provider result only sets the colour and never touches chkData, so a pink provider
        ' box does not by itself disable cmdSave. A valid provider gets the normal window colour
        ' rather than pale yellow.
        If txtPROVIDER.Text <> "" Then
            If CheckPROVIDER(txtPROVIDER.Text) = True Then
                txtPROVIDER.BackColor = System.Drawing.SystemColors.Window
            Else
                txtPROVIDER.BackColor = Color.LightPink
            End If
        Else
            txtPROVIDER.BackColor = Color.LightPink
        End If
        '
        If chkData = True Then
            ' cmdSave.Enabled simply mirrors chkData once every check has run.
            cmdSave.Enabled = True
        Else
            cmdSave.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' On Enter, rewrites SBP as a whole number, revalidates and moves to DBP. ##0 keeps at least
    ''' one digit: 120.6 becomes 121, 0 stays 0 and -5 stays -5. Text that CInt cannot convert shows
    ''' the error and keeps focus with the text selected. The outer Catch is empty, so an exception
    ''' from CheckData ends the handler silently before focus moves.
    ''' </summary>
    Private Sub txtSBP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSBP.KeyDown
        Dim ex As Exception
        Try
            '///////
            If e.KeyCode = Keys.Enter Then
                Try
                    txtSBP.Text = CInt(txtSBP.Text).ToString("##0")
                Catch ex
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSBP.SelectAll()
                    Exit Sub
                End Try

                CheckData()
                ' Selecting the next box makes this one lose focus, so its Leave handler reformats
                ' and runs CheckData once more; both runs give the same result.
                txtDBP.Select()
            End If
        Catch ex
            '
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same normalisation as Enter for when focus leaves by mouse or Tab. CheckData
    ''' sits outside the Try, so an exception from it reaches the event caller.
    ''' </summary>
    Private Sub txtSBP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSBP.Leave
        Dim ex As Exception
        Try
            txtSBP.Text = CInt(txtSBP.Text).ToString("##0")
        Catch ex
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSBP.SelectAll()
            Exit Sub
        End Try

        CheckData()
    End Sub

    ''' <summary>
    ''' Follows the same pattern as SBP, with focus moving on to the weight box.
    ''' </summary>
    Private Sub txtDBP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDBP.KeyDown
        Dim ex As Exception
        Try
            '///////
            If e.KeyCode = Keys.Enter Then
                Try
                    txtDBP.Text = CInt(txtDBP.Text).ToString("##0")
                Catch ex
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDBP.SelectAll()
                    Exit Sub
                End Try

                CheckData()
                txtWEIGHT.Select()

            End If
        Catch ex
            '
        End Try
    End Sub

    Private Sub txtDBP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDBP.Leave
        Dim ex As Exception
        Try
            txtDBP.Text = CInt(txtDBP.Text).ToString("##0")
        Catch ex
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDBP.SelectAll()
            Exit Sub
        End Try

        CheckData()
    End Sub

    ''' <summary>
    ''' Weight keeps one decimal: 65 becomes 65.0 and 65.46 becomes 65.5, then focus goes to height.
    ''' </summary>
    Private Sub txtWEIGHT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWEIGHT.KeyDown
        Dim ex As Exception
        Try
            '///////
            If e.KeyCode = Keys.Enter Then
                Try
                    ' CDbl parses the text using the current culture's decimal separator.
                    txtWEIGHT.Text = CDbl(txtWEIGHT.Text).ToString("##0.0")
                Catch ex
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtWEIGHT.SelectAll()
                    Exit Sub
                End Try

                CheckData()
                txtHEIGHT.Select()
            End If
        Catch ex
            '
        End Try
    End Sub

    Private Sub txtWEIGHT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWEIGHT.Leave
        Dim ex As Exception
        Try
            txtWEIGHT.Text = CDbl(txtWEIGHT.Text).ToString("##0.0")
        Catch ex
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtWEIGHT.SelectAll()
            Exit Sub
        End Try

        CheckData()
    End Sub

    ''' <summary>
    ''' Height is rounded to whole centimetres and then range-checked. A value above 300, or from 1
    ''' to 19, shows a message and exits before CheckData, so the colours and cmdSave keep their
    ''' previous state. Zero and negatives pass this check and are left to CheckData, which marks
    ''' them pink; 175.4 becomes 175 and passes.
    ''' </summary>
    Private Sub txtHEIGHT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHEIGHT.KeyDown
        Dim ex As Exception

        Try
            '///////
            If e.KeyCode = Keys.Enter Then
                Try
                    txtHEIGHT.Text = CInt(txtHEIGHT.Text).ToString("##0")

                    ' The check parses the already rounded text, so 19.6 first becomes 20 and is
                    ' accepted.
                    If CInt(txtHEIGHT.Text) > 300 Then
                        MessageBox.Show("ส่วนสูงมากกว่า 3 เมตร!!!", vProgram, _
                                     MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtHEIGHT.SelectAll()
                        Exit Sub
                    ElseIf (CInt(txtHEIGHT.Text) > 0 And CInt(txtHEIGHT.Text) < 20) Then
                        MessageBox.Show("ส่วนสูงน้อยกว่า 20 เซนติเมตร!!!", vProgram, _
                                     MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtHEIGHT.SelectAll()
                        Exit Sub
                    End If

                Catch ex
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtHEIGHT.SelectAll()
                    Exit Sub
                End Try

                CheckData()
                txtWAIST_CM.Select()
            End If
        Catch ex

        End Try
    End Sub

    ''' <summary>
    ''' Applies the same height rules on Leave, without moving focus.
    ''' </summary>
    Private Sub txtHEIGHT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHEIGHT.Leave
        Dim ex As Exception

        Try
            txtHEIGHT.Text = CInt(txtHEIGHT.Text).ToString("##0")
            If CInt(txtHEIGHT.Text) > 300 Then
                MessageBox.Show("ส่วนสูงมากกว่า 3 เมตร!!!", vProgram, _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtHEIGHT.SelectAll()
                Exit Sub
            ElseIf (CInt(txtHEIGHT.Text) > 0 And CInt(txtHEIGHT.Text) < 20) Then
                MessageBox.Show("ส่วนสูงน้อยกว่า 20 เซนติเมตร!!!", vProgram, _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtHEIGHT.SelectAll()
                Exit Sub
            End If

        Catch ex
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtHEIGHT.SelectAll()
            Exit Sub
        End Try

        CheckData()
    End Sub

    ''' <summary>
    ''' Waist is rounded to whole centimetres like SBP, and focus then goes to the foot code.
    ''' </summary>
    Private Sub txtWAIST_Cm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWAIST_CM.KeyDown
        Dim ex As Exception
        Try
            '///////
            If e.KeyCode = Keys.Enter Then
                Try
                    ' CInt throws on an empty box here, so a blank waist shows the number error on
                    ' Enter and CheckData's own blank test is never reached.
                    txtWAIST_CM.Text = CInt(txtWAIST_CM.Text).ToString("##0")
                Catch ex
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtWAIST_CM.SelectAll()
                    Exit Sub
                End Try
                CheckData()
                txtFOOT.Select()
            End If
        Catch ex
            '
        End Try
    End Sub

    ''' <summary>
    ''' On Leave, a blank waist likewise shows the number error and skips CheckData.
    ''' </summary>
    Private Sub txtWAIST_Cm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWAIST_CM.Leave
        Dim ex As Exception
        Try
            txtWAIST_CM.Text = CInt(txtWAIST_CM.Text).ToString("##0")
        Catch ex
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtWAIST_CM.SelectAll()
            Exit Sub
        End Try

        CheckData()
    End Sub

    ''' <summary>
    ''' The foot code is not reformatted; Enter only checks it against 1, 2, 3 and 9 and moves on to
    ''' retina when it matches. CheckData runs in both branches so the colour updates even when the
    ''' message is shown. Because CheckData also accepts 4, a 4 shows the message yet is coloured as
    ''' valid.
    ''' </summary>
    Private Sub txtFOOT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFOOT.KeyDown
        Dim ex As Exception
        Dim vData As String()
        Try
            '//////////
            If e.KeyCode = Keys.Enter Then
                vData = New String() {"1", "2", "3", "9"}
                If Array.IndexOf(vData, txtFOOT.Text) = -1 Then
                    MessageBox.Show("บันทึกประวัติการสูบบุหรี่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    CheckData()
                    Exit Sub
                Else
                    CheckData()
                    txtRETINA.Select()
                End If
            End If
        Catch ex

        End Try
    End Sub

    Private Sub txtFOOT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFOOT.Leave
        ' Leaving only revalidates and shows no message, so an invalid code appears just as a pink
        ' box.
        CheckData()
    End Sub

    Private Sub optFOOT1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optFOOT1.Click
        ' Each option click writes its code into the box and revalidates, which re-checks this
        ' same option.
        txtFOOT.Text = "1"
        CheckData()
    End Sub

    Private Sub optFOOT2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optFOOT2.Click
        txtFOOT.Text = "2"
        CheckData()
    End Sub

    Private Sub optFOOT3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optFOOT3.Click
        txtFOOT.Text = "3"
        CheckData()
    End Sub

    Private Sub optFOOT9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optFOOT9.Click
        txtFOOT.Text = "9"
        CheckData()
    End Sub

    Private Sub txtRETINA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRETINA.KeyDown
        Dim ex As Exception
        Dim vStatus As String()
        Try
            '//////////
            If e.KeyCode = Keys.Enter Then

                ' The list matches the one in CheckData, so the message and the pink colour agree;
                ' a valid code moves focus to the provider box.
                vStatus = New String() {"1", "2", "3", "4", "8", "9"}
                If Array.IndexOf(vStatus, txtRETINA.Text) = -1 Then
                    MessageBox.Show("บันทึกข้อมูลการตรวจตาไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    CheckData()
                    Exit Sub
                Else
                    CheckData()
                    txtPROVIDER.Select()
                End If
            End If
        Catch ex

        End Try
    End Sub

    Private Sub txtRETINA_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRETINA.Leave
        CheckData()
    End Sub

    Private Sub optRETINA1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optRETINA1.Click
        txtRETINA.Text = "1"
        CheckData()
    End Sub

    Private Sub optRETINA2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optRETINA2.Click
        txtRETINA.Text = "2"
        CheckData()
    End Sub

    Private Sub optRETINA3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optRETINA3.Click
        txtRETINA.Text = "3"
        CheckData()
    End Sub

    Private Sub optRETINA4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optRETINA4.Click
        txtRETINA.Text = "4"
        CheckData()
    End Sub

    Private Sub optRETINA8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optRETINA8.Click
        txtRETINA.Text = "8"
        CheckData()
    End Sub

    Private Sub optRETINA9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optRETINA9.Click
        txtRETINA.Text = "9"
        CheckData()
    End Sub

    ''' <summary>
    ''' CheckPROVIDER decides validity, and a valid code is pushed into cboPROVIDER.SelectedValue so
    ''' the combo shows the same provider. The inner Catch is empty, so an exception from the lookup
    ''' or the combo still lets CheckData run and focus move on.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Dim ex As Exception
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
                Catch ex
                End Try

                CheckData()
                ' Focus goes straight to cmdSave, which CheckData has just enabled or disabled.
                cmdSave.Focus()
            End If
        Catch ex

        End Try
    End Sub

    Private Sub txtPROVIDER_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROVIDER.Leave
        ' An empty provider skips the lookup and is only coloured pink by CheckData; an invalid
        ' one shows the message and exits before CheckData runs.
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

    ''' <summary>
    ''' SelectionChangeCommitted fires only when the user picks an item, not when SelectedValue is
    ''' set in code, so syncing text and combo in both directions does not loop.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = CStr(cboPROVIDER.SelectedValue)
        CheckData()
    End Sub

End Class
