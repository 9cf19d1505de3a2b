''' <summary>
''' Records a follow-up visit for stop-smoking treatment for the patient in pPID. The load handler
''' either numbers a new visit or fills every control from an existing n_smokingfu row chosen by
''' pROWID. Paired KeyDown and Leave handlers check and tidy each field, and Enter moves focus along
''' a fixed chain of controls. Several values live both in a text box and in a radio group or combo
''' box, and handlers on each side keep the two in step. cmdSave_Click checks the required fields,
''' packs the check boxes into 8-character flag strings, shifts the year by 543 and then inserts or
''' updates the row, depending on tmpUpdate.
''' </summary>
Public Class frmSmokingFU
    ''' <summary>
    ''' Chooses the branch in cmdSave_Click: False inserts a new row and True updates the row named
    ''' by pROWID. The load handler sets it when pROWID is not empty, and every save sets it to
    ''' True.
    ''' </summary>
    Dim tmpUpdate As Boolean = False
    ''' <summary>
    ''' Next visit number for a new record, shown in lblREGISTER_NO. On save the label text, not
    ''' this field, is written as TIME_FU.
    ''' </summary>
    Dim tmpREGISTER_NO As String = ""

    Private Sub frmSmokingFU_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Text = "แบบบันทึกการติดตามผลการบำบัดเลิกบุหรี่ ของ " & sName

        ' Builds the provider list from active providers only (STATUS = '1'). The display text is
        ' the code, " : ", then prefix and name. IFNULL replaces a missing prefix with an empty
        ' string so the whole CONCAT does not become NULL.
        Dim DtPROVIDER As DataSet = Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If DtPROVIDER.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = DtPROVIDER.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = 0
            End With
        End If
        ' A non-empty vPROVIDER_ID sets the default provider in both the text box and the combo.
        ' For an existing record, the stored PROVIDER overwrites it further down.
        If vPROVIDER_ID <> "" Then
            txtPROVIDER.Text = vPROVIDER_ID
            cboPROVIDER.SelectedValue = vPROVIDER_ID
        End If

        ' Takes the first 14 characters of the database time as yyyyMMddHHmmss and shows only the
        ' date part, with no year shift. For example, "25670115103000" is shown as "15/01/2567".
        ' How the year is read depends on the calendar of the current culture.
        txtDATE_SERV.Text = Date.ParseExact(Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) & Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        txtDATE_SERV.Select()

        ' An empty pROWID means a new visit, so only the next visit number is worked out.
        ' Otherwise the existing row is loaded into the controls.
        If pROWID = "" Then
            ' Finds the highest TIME_FU already recorded for this patient, grouped per HOSPCODE.
            ' Only the first returned row is read below, so with several hospital codes only that
            ' group's maximum counts.
            Dim D_DF As DataSet = Lc_Business.SELECT_TABLE("MAX(TIME_FU) AS REGISTER_NO ", "n_smokingfu", " WHERE PID = '" & pPID & "' GROUP BY HOSPCODE ")
            If D_DF.Tables(0).Rows.Count > 0 Then
                ' Adds one to the highest number. For example, a MAX of 3 gives "4". With no
                ' earlier follow-ups there are no rows, and numbering starts at "1".
                tmpREGISTER_NO = CInt(D_DF.Tables(0).Rows(0).Item("REGISTER_NO") + 1).ToString("0")
            Else
                tmpREGISTER_NO = "1"
            End If
            lblREGISTER_NO.Text = tmpREGISTER_NO
        Else
            tmpUpdate = True
            ' Loads the stored visit by ROWID. If no row matches, the controls keep their
            ' defaults, but tmpUpdate is still True, so a save takes the update branch.
            Dim D_DF As DataSet = Lc_Business.SELECT_TABLE("*", "n_smokingfu", " WHERE ROWID = '" & pROWID & "'")
            If D_DF.Tables(0).Rows.Count > 0 Then
                tmpUpdate = True
                If Not IsDBNull(D_DF.Tables(0).Rows(0).Item("DATE_SERV")) Then
                    If D_DF.Tables(0).Rows(0).Item("DATE_SERV") <> "" Then
                        ' The stored DATE_SERV is yyyyMMdd, and 543 is added to its year for
                        ' display. For example, "20240115" becomes 2024 + 543 = 2567, then
                        ' "25670115", shown as "15/01/2567". A NULL or empty value keeps today's
                        ' date set above.
                        txtDATE_SERV.Text = Date.ParseExact(((D_DF.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(0, 4)) + 543) & D_DF.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                    End If
                End If
                lblREGISTER_NO.Text = D_DF.Tables(0).Rows(0).Item("TIME_FU")
                txtCO.Text = D_DF.Tables(0).Rows(0).Item("CO")
                txtWEIGHT.Text = D_DF.Tables(0).Rows(0).Item("WEIGHT")
                txtSBP.Text = D_DF.Tables(0).Rows(0).Item("SBP")
                txtDBP.Text = D_DF.Tables(0).Rows(0).Item("DBP")
                txtPR.Text = D_DF.Tables(0).Rows(0).Item("PR")
                ' SYMTOMP is an 8-character flag string in which character i controls
                ' chkWANT(i+1). For example, "10100000" ticks only chkWANT1 and chkWANT3.
                ' cmdSave_Click builds the string in the same order.
                If D_DF.Tables(0).Rows(0).Item("SYMTOMP").ToString.Substring(0, 1) = "1" Then chkWANT1.Checked = True Else chkWANT1.Checked = False
                If D_DF.Tables(0).Rows(0).Item("SYMTOMP").ToString.Substring(1, 1) = "1" Then chkWANT2.Checked = True Else chkWANT2.Checked = False
                If D_DF.Tables(0).Rows(0).Item("SYMTOMP").ToString.Substring(2, 1) = "1" Then chkWANT3.Checked = True Else chkWANT3.Checked = False
                If D_DF.Tables(0).Rows(0).Item("SYMTOMP").ToString.Substring(3, 1) = "1" Then chkWANT4.Checked = True Else chkWANT4.Checked = False
                If D_DF.Tables(0).Rows(0).Item("SYMTOMP").ToString.Substring(4, 1) = "1" Then chkWANT5.Checked = True Else chkWANT5.Checked = False
                If D_DF.Tables(0).Rows(0).Item("SYMTOMP").ToString.Substring(5, 1) = "1" Then chkWANT6.Checked = True Else chkWANT6.Checked = False
                If D_DF.Tables(0).Rows(0).Item("SYMTOMP").ToString.Substring(6, 1) = "1" Then chkWANT7.Checked = True Else chkWANT7.Checked = False
                If D_DF.Tables(0).Rows(0).Item("SYMTOMP").ToString.Substring(7, 1) = "1" Then chkWANT8.Checked = True Else chkWANT8.Checked = False
                txtWANT_OTHER.Text = D_DF.Tables(0).Rows(0).Item("SYMTOMP_TEXT")
                txtLEVEL.Text = D_DF.Tables(0).Rows(0).Item("LEVEL")
                ' Selects the radio button that matches the stored LEVEL code "1"–"5". Any other
                ' value leaves all five unchanged.
                Select Case txtLEVEL.Text
                    Case "1"
                        optLEVEL1.Checked = True
                    Case "2"
                        optLEVEL2.Checked = True
                    Case "3"
                        optLEVEL3.Checked = True
                    Case "4"
                        optLEVEL4.Checked = True
                    Case "5"
                        optLEVEL5.Checked = True
                End Select
                ' STOP_SMOKE is a code "1"–"3" shown in the text box and in its radio group.
                ' Unlike the Enter and Leave handlers, loading does not force SMOKE_DAY to "0" for
                ' code "1".
                txtSMOKE_STOP.Text = D_DF.Tables(0).Rows(0).Item("STOP_SMOKE")
                Select Case txtSMOKE_STOP.Text
                    Case "1"
                        optSMOKE_STOP1.Checked = True
                    Case "2"
                        optSMOKE_STOP2.Checked = True
                    Case "3"
                        optSMOKE_STOP3.Checked = True
                End Select
                txtSMOKE_DAY.Text = D_DF.Tables(0).Rows(0).Item("SMOKE_DAY")
                txtCARE.Text = D_DF.Tables(0).Rows(0).Item("CARE")
                ' CARE codes 1–4 map to combo indexes 0–3. For example, CARE "3" selects index 2.
                ' cboCARE_SelectionChangeCommitted applies the reverse mapping.
                cboCARE.SelectedIndex = CInt(txtCARE.Text) - 1
                ' DRUG uses the same 8-character flag layout as SYMTOMP: character i controls
                ' chkDRUG(i+1).
                If D_DF.Tables(0).Rows(0).Item("DRUG").ToString.Substring(0, 1) = "1" Then chkDRUG1.Checked = True Else chkDRUG1.Checked = False
                If D_DF.Tables(0).Rows(0).Item("DRUG").ToString.Substring(1, 1) = "1" Then chkDRUG2.Checked = True Else chkDRUG2.Checked = False
                If D_DF.Tables(0).Rows(0).Item("DRUG").ToString.Substring(2, 1) = "1" Then chkDRUG3.Checked = True Else chkDRUG3.Checked = False
                If D_DF.Tables(0).Rows(0).Item("DRUG").ToString.Substring(3, 1) = "1" Then chkDRUG4.Checked = True Else chkDRUG4.Checked = False
                If D_DF.Tables(0).Rows(0).Item("DRUG").ToString.Substring(4, 1) = "1" Then chkDRUG5.Checked = True Else chkDRUG5.Checked = False
                If D_DF.Tables(0).Rows(0).Item("DRUG").ToString.Substring(5, 1) = "1" Then chkDRUG6.Checked = True Else chkDRUG6.Checked = False
                If D_DF.Tables(0).Rows(0).Item("DRUG").ToString.Substring(6, 1) = "1" Then chkDRUG7.Checked = True Else chkDRUG7.Checked = False
                If D_DF.Tables(0).Rows(0).Item("DRUG").ToString.Substring(7, 1) = "1" Then chkDRUG8.Checked = True Else chkDRUG8.Checked = False
                txtREMARK.Text = D_DF.Tables(0).Rows(0).Item("REMARK")
                txtPROVIDER.Text = D_DF.Tables(0).Rows(0).Item("PROVIDER")
                ' Selects the stored provider in the combo by value, so the code must be among the
                ' active providers loaded above.
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter validates the service date and then moves to txtCO. A date the checks reject clears
    ''' the box, turns it pink and keeps focus there. An empty box skips the checks and still moves
    ''' on.
    ''' </summary>
    Private Sub txtDATE_SERV_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Removing "/" and "_" strips what a date mask leaves in an untouched box, so an
                ' empty result means nothing was typed.
                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
                    'ตรวจสอบวันที่ถูกต้อง
                    If Not CheckDate(txtDATE_SERV.Text) Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.BackColor = Color.LightPink
                        txtDATE_SERV.Select()
                        Exit Sub
                    Else
                        Dim date_fix1 As Date = CDate(txtDATE_SERV.Text)
                        ' The text is read as a date with a year 543 too high, so it is shifted
                        ' back before the future-date check. For example, "15/01/2567" is tested
                        ' as "20240115".
                        Dim date_fix2 As Date = date_fix1.AddYears(-543)
                        If Not CheckDateToday(date_fix2.ToString("yyyyMMdd")) Then
                            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtDATE_SERV.Clear()
                            txtDATE_SERV.BackColor = Color.LightPink
                            txtDATE_SERV.Select()
                            Exit Sub
                        End If
                    End If

                End If
                ' Focus moves on only when the date was empty or passed both checks, because every
                ' failure path exits first.
                txtCO.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Repeats the Enter checks when the user leaves the date box by other means. It does not keep
    ''' focus in the box, so a cleared date still reaches the save check.
    ''' </summary>
    Private Sub txtDATE_SERV_Leave(sender As Object, e As System.EventArgs) Handles txtDATE_SERV.Leave
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
            'ตรวจสอบวันที่ถูกต้อง
            If Not CheckDate(txtDATE_SERV.Text) Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.BackColor = Color.LightPink
            Else
                Dim date_fix1 As Date = CDate(txtDATE_SERV.Text)
                Dim date_fix2 As Date = date_fix1.AddYears(-543)
                If Not CheckDateToday(date_fix2.ToString("yyyyMMdd")) Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATE_SERV.Clear()
                    txtDATE_SERV.BackColor = Color.LightPink

                    Exit Sub
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only makes the date picker visible. The picker's own handlers copy its value into
    ''' txtDATE_SERV.
    ''' </summary>
    Private Sub cmdDATE_SERV_Click(sender As System.Object, e As System.EventArgs)
        DateTimePicker1.Visible = True
    End Sub


    Private Sub DateTimePicker1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Copies the picked value in dd/MM/yyyy form, the same text format the date box is
                ' parsed from elsewhere.
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DateTimePicker1_LostFocus(sender As Object, e As System.EventArgs) Handles DateTimePicker1.LostFocus
        ' Leaving the picker commits its value again and continues the entry chain at the carbon
        ' monoxide field.
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        txtCO.Select()
    End Sub

    ''' <summary>
    ''' Each change of the picked date rewrites the date box and calls SearchService, which can
    ''' overwrite weight, blood pressure and pulse with that day's service readings.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        SearchService()
    End Sub

    ''' <summary>
    ''' An empty CO field is allowed. Otherwise CInt normalises the entry, for example "012" to
    ''' "12", and text that is not a number shows an error and keeps focus with the text selected.
    ''' </summary>
    Private Sub txtCO_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCO.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtCO.Text <> "" Then
                    Try
                        txtCO.Text = CInt(txtCO.Text).ToString("0")
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtCO.SelectAll()
                        Exit Sub
                    End Try
                End If
                txtWEIGHT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Repeats the Enter normalisation on leaving. It reports an error but does not stop focus from
    ''' moving.
    ''' </summary>
    Private Sub txtCO_Leave(sender As Object, e As System.EventArgs) Handles txtCO.Leave
        If txtCO.Text <> "" Then
            Try
                txtCO.Text = CInt(txtCO.Text).ToString("0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCO.SelectAll()
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Weight is kept to one decimal place. For example, "65" becomes "65.0" and "64.87" becomes
    ''' "64.9". Unlike CO, an empty box fails the conversion and shows the error.
    ''' </summary>
    Private Sub txtWEIGHT_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtWEIGHT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtWEIGHT.Text = CDbl(txtWEIGHT.Text).ToString("0.0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtWEIGHT.SelectAll()
                    Exit Sub
                End Try
                txtSBP.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Normalises weight again on leaving, so text typed and then tabbed away from is formatted
    ''' too. An empty box also shows the error here.
    ''' </summary>
    Private Sub txtWEIGHT_Leave(sender As Object, e As System.EventArgs) Handles txtWEIGHT.Leave
        Try
            txtWEIGHT.Text = CDbl(txtWEIGHT.Text).ToString("0.0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtWEIGHT.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Systolic pressure must convert to a whole number. The tidied text replaces the entry and
    ''' Enter moves to txtDBP.
    ''' </summary>
    Private Sub txtSBP_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSBP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtSBP.Text = CInt(txtSBP.Text).ToString("0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSBP.SelectAll()
                    Exit Sub
                End Try
                txtDBP.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same check on leaving. A failure selects the text but does not hold focus.
    ''' </summary>
    Private Sub txtSBP_Leave(sender As Object, e As System.EventArgs) Handles txtSBP.Leave
        Try
            txtSBP.Text = CInt(txtSBP.Text).ToString("0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSBP.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Diastolic pressure follows the same rule as systolic, and Enter moves to the pulse field.
    ''' </summary>
    Private Sub txtDBP_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDBP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtDBP.Text = CInt(txtDBP.Text).ToString("0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDBP.SelectAll()
                    Exit Sub
                End Try
                txtPR.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same whole-number check on leaving the diastolic field.
    ''' </summary>
    Private Sub txtDBP_Leave(sender As Object, e As System.EventArgs) Handles txtDBP.Leave
        Try
            txtDBP.Text = CInt(txtDBP.Text).ToString("0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDBP.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Pulse must be a whole number. Enter only normalises the value here and does not move focus
    ''' to another field.
    ''' </summary>
    Private Sub txtPR_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPR.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtPR.Text = CInt(txtPR.Text).ToString("0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPR.SelectAll()
                    Exit Sub
                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same whole-number check on leaving the pulse field.
    ''' </summary>
    Private Sub txtPR_Leave(sender As Object, e As System.EventArgs) Handles txtPR.Leave
        Try
            txtPR.Text = CInt(txtPR.Text).ToString("0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPR.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Accepts only the codes "1" to "5", ticks the matching radio button and moves to
    ''' txtSMOKE_STOP. A bad code shows an error and leaves focus where it is.
    ''' </summary>
    Private Sub txtLEVEL_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtLEVEL.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim STR_SEARCH() As String = {"1", "2", "3", "4", "5"}
                If Array.IndexOf(STR_SEARCH, txtLEVEL.Text) = -1 Then
                    MessageBox.Show("บันทึกระดับความรุนแรงไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                Select Case txtLEVEL.Text
                    Case "1"
                        optLEVEL1.Checked = True
                    Case "2"
                        optLEVEL2.Checked = True
                    Case "3"
                        optLEVEL3.Checked = True
                    Case "4"
                        optLEVEL4.Checked = True
                    Case "5"
                        optLEVEL5.Checked = True
                End Select
                txtSMOKE_STOP.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leaving repeats the code check and the radio sync. An invalid or empty code is only reported
    ''' and is left in the box.
    ''' </summary>
    Private Sub txtLEVEL_Leave(sender As Object, e As System.EventArgs) Handles txtLEVEL.Leave
        Dim STR_SEARCH() As String = {"1", "2", "3", "4", "5"}
        If Array.IndexOf(STR_SEARCH, txtLEVEL.Text) = -1 Then
            MessageBox.Show("บันทึกระดับความรุนแรงไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else
            Select Case txtLEVEL.Text
                Case "1"
                    optLEVEL1.Checked = True
                Case "2"
                    optLEVEL2.Checked = True
                Case "3"
                    optLEVEL3.Checked = True
                Case "4"
                    optLEVEL4.Checked = True
                Case "5"
                    optLEVEL5.Checked = True
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Each level radio writes its own code into txtLEVEL, which is the value that is saved. The
    ''' five handlers differ only in the digit.
    ''' </summary>
    Private Sub optLEVEL1_Click(sender As System.Object, e As System.EventArgs) Handles optLEVEL1.Click
        If optLEVEL1.Checked = True Then
            txtLEVEL.Text = "1"
        End If
    End Sub

    Private Sub optLEVEL2_Click(sender As System.Object, e As System.EventArgs) Handles optLEVEL2.Click
        If optLEVEL2.Checked = True Then
            txtLEVEL.Text = "2"
        End If
    End Sub

    Private Sub optLEVEL3_Click(sender As System.Object, e As System.EventArgs) Handles optLEVEL3.Click
        If optLEVEL3.Checked = True Then
            txtLEVEL.Text = "3"
        End If
    End Sub

    Private Sub optLEVEL4_Click(sender As System.Object, e As System.EventArgs) Handles optLEVEL4.Click
        If optLEVEL4.Checked = True Then
            txtLEVEL.Text = "4"
        End If
    End Sub

    Private Sub optLEVEL5_Click(sender As System.Object, e As System.EventArgs) Handles optLEVEL5.Click
        If optLEVEL5.Checked = True Then
            txtLEVEL.Text = "5"
        End If
    End Sub

    ''' <summary>
    ''' Accepts codes "1" to "3" and syncs the radio group. Code "1" also sets the daily cigarette
    ''' count to "0" before focus moves to that field.
    ''' </summary>
    Private Sub txtSMOKE_STOP_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSMOKE_STOP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim STR_SEARCH() As String = {"1", "2", "3"}
                If Array.IndexOf(STR_SEARCH, txtSMOKE_STOP.Text) = -1 Then
                    MessageBox.Show("บันทึกผลการเลิกบุหรี่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                Select Case txtSMOKE_STOP.Text
                    Case "1"
                        optSMOKE_STOP1.Checked = True
                        txtSMOKE_DAY.Text = "0"
                    Case "2"
                        optSMOKE_STOP2.Checked = True
                    Case "3"
                        optSMOKE_STOP3.Checked = True
                End Select
                txtSMOKE_DAY.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Applies the same check and sync on leaving, including the forced zero count for code "1".
    ''' </summary>
    Private Sub txtSMOKE_STOP_Leave(sender As Object, e As System.EventArgs) Handles txtSMOKE_STOP.Leave
        Dim STR_SEARCH() As String = {"1", "2", "3"}
        If Array.IndexOf(STR_SEARCH, txtSMOKE_STOP.Text) = -1 Then
            MessageBox.Show("บันทึกผลการเลิกบุหรี่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else
            Select Case txtSMOKE_STOP.Text
                Case "1"
                    optSMOKE_STOP1.Checked = True
                    txtSMOKE_DAY.Text = "0"
                Case "2"
                    optSMOKE_STOP2.Checked = True
                Case "3"
                    optSMOKE_STOP3.Checked = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Choosing the first smoking-result radio writes code "1" and zeroes txtSMOKE_DAY, matching
    ''' the text-entry handlers.
    ''' </summary>
    Private Sub optSMOKE_STOP1_Click(sender As System.Object, e As System.EventArgs) Handles optSMOKE_STOP1.Click
        If optSMOKE_STOP1.Checked = True Then
            txtSMOKE_STOP.Text = "1"
            txtSMOKE_DAY.Text = "0"
        End If
    End Sub

    ''' <summary>
    ''' Writes code "2" into the text box. The daily count is left as it is.
    ''' </summary>
    Private Sub optSMOKE_STOP2_Click(sender As System.Object, e As System.EventArgs) Handles optSMOKE_STOP2.Click
        If optSMOKE_STOP2.Checked = True Then
            txtSMOKE_STOP.Text = "2"
        End If
    End Sub

    ''' <summary>
    ''' Writes code "3" into the text box. The daily count is left as it is.
    ''' </summary>
    Private Sub optSMOKE_STOP3_Click(sender As System.Object, e As System.EventArgs) Handles optSMOKE_STOP3.Click
        If optSMOKE_STOP3.Checked = True Then
            txtSMOKE_STOP.Text = "3"
        End If
    End Sub

    ''' <summary>
    ''' The daily cigarette count must be a whole number. Enter tidies it and moves to txtCARE.
    ''' </summary>
    Private Sub txtSMOKE_DAY_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSMOKE_DAY.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtSMOKE_DAY.Text = CInt(txtSMOKE_DAY.Text).ToString("0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSMOKE_DAY.SelectAll()
                    Exit Sub
                End Try
                txtCARE.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same whole-number check on leaving. An empty box fails and shows the error.
    ''' </summary>
    Private Sub txtSMOKE_DAY_Leave(sender As Object, e As System.EventArgs) Handles txtSMOKE_DAY.Leave
        Try
            txtSMOKE_DAY.Text = CInt(txtSMOKE_DAY.Text).ToString("0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSMOKE_DAY.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Accepts care codes "1"–"4" and selects combo index code − 1. It then moves focus into the
    ''' drug check boxes, whose ticks matter on save only for codes 2 and 4.
    ''' </summary>
    Private Sub txtCARE_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCARE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim STR_SEARCH() As String = {"1", "2", "3", "4"}
                If Array.IndexOf(STR_SEARCH, txtCARE.Text) = -1 Then
                    MessageBox.Show("บันทึกวิธีได้รับการดูแลไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                cboCARE.SelectedIndex = CInt(txtCARE.Text) - 1
                chkDRUG1.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leaving repeats the check and selects the combo item. An invalid code is reported but stays
    ''' in the box.
    ''' </summary>
    Private Sub txtCARE_Leave(sender As Object, e As System.EventArgs) Handles txtCARE.Leave
        Dim STR_SEARCH() As String = {"1", "2", "3", "4"}
        If Array.IndexOf(STR_SEARCH, txtCARE.Text) = -1 Then
            MessageBox.Show("บันทึกวิธีได้รับการดูแลไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else
            cboCARE.SelectedIndex = CInt(txtCARE.Text) - 1
        End If
    End Sub

    Private Sub cboCARE_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboCARE.SelectionChangeCommitted
        ' Turns the chosen combo index back into a care code. For example, index 0 gives "1". This
        ' handler only runs when the user commits a choice, not when code sets the index.
        txtCARE.Text = CStr(cboCARE.SelectedIndex + 1)
    End Sub

    ''' <summary>
    ''' Enter checks the provider code with CheckPROVIDER and, if it passes, selects it in the
    ''' combo. Focus then moves to cmdSave. If the check throws, the exception is ignored and focus
    ''' still moves on.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If CheckPROVIDER(txtPROVIDER.Text) Then
                        cboPROVIDER.SelectedValue = txtPROVIDER.Text
                    Else
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try
                cmdSave.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        ' Copies the selected provider's code (the PROVIDER column) into the text box, which is
        ' the value that is saved.
        txtPROVIDER.Text = CStr(cboPROVIDER.SelectedValue)
    End Sub

    ''' <summary>
    ''' An empty provider box is skipped on leaving. A non-empty code is checked and synced as on
    ''' Enter.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(sender As Object, e As System.EventArgs) Handles txtPROVIDER.Leave
        If txtPROVIDER.Text <> "" Then
            If CheckPROVIDER(txtPROVIDER.Text) Then
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            Else
                MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPROVIDER.SelectAll()
                Exit Sub
            End If
        End If
    End Sub


    ''' <summary>
    ''' Checks required fields in screen order and stops at the first one missing, moving focus to
    ''' it. After that it builds the values and either inserts a new row or updates the one loaded.
    ''' </summary>
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        ' The date test strips "/" and spaces, while the other tests strip "_" and spaces,
        ' matching the placeholder each box can hold.
        If txtDATE_SERV.Text.Replace("/", "").Replace(" ", "") = "" Then
            MessageBox.Show("กำหนดวันที่เข้ารับการติดตามก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        End If
        If txtWEIGHT.Text.Replace("_", "").Replace(" ", "") = "" Then
            MessageBox.Show("บันทึกข้อมูลน้ำหนักก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtWEIGHT.Select()
            Exit Sub
        End If

        If txtSBP.Text.Replace("_", "").Replace(" ", "") = "" Then
            MessageBox.Show("บันทึกข้อมูลความดันฯก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSBP.Select()
            Exit Sub
        End If

        If txtDBP.Text.Replace("_", "").Replace(" ", "") = "" Then
            MessageBox.Show("บันทึกข้อมูลความดันฯก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDBP.Select()
            Exit Sub
        End If

        If txtPR.Text.Replace("_", "").Replace(" ", "") = "" Then
            MessageBox.Show("บันทึกข้อมูลชีพจรก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPR.Select()
            Exit Sub
        End If

        'ตรวจรับความอยากบุหรี่
        Dim U_SYMTOMP As String = ""
        ' Builds SYMTOMP one character per check box, "1" for ticked and "0" otherwise, in the
        ' order chkWANT1 to chkWANT8. This is the order the load handler reads back.
        If chkWANT1.Checked Then
            U_SYMTOMP = "1"
        Else
            U_SYMTOMP = "0"
        End If
        If chkWANT2.Checked Then
            U_SYMTOMP = U_SYMTOMP & "1"
        Else
            U_SYMTOMP = U_SYMTOMP & "0"
        End If
        If chkWANT3.Checked Then
            U_SYMTOMP = U_SYMTOMP & "1"
        Else
            U_SYMTOMP = U_SYMTOMP & "0"
        End If
        If chkWANT4.Checked Then
            U_SYMTOMP = U_SYMTOMP & "1"
        Else
            U_SYMTOMP = U_SYMTOMP & "0"
        End If
        If chkWANT5.Checked Then
            U_SYMTOMP = U_SYMTOMP & "1"
        Else
            U_SYMTOMP = U_SYMTOMP & "0"
        End If
        If chkWANT6.Checked Then
            U_SYMTOMP = U_SYMTOMP & "1"
        Else
            U_SYMTOMP = U_SYMTOMP & "0"
        End If
        If chkWANT7.Checked Then
            U_SYMTOMP = U_SYMTOMP & "1"
        Else
            U_SYMTOMP = U_SYMTOMP & "0"
        End If
        If chkWANT8.Checked Then
            U_SYMTOMP = U_SYMTOMP & "1"
        Else
            U_SYMTOMP = U_SYMTOMP & "0"
        End If
        ' At least one craving box must be ticked. For example, only chkWANT2 gives "01000000",
        ' which passes.
        If U_SYMTOMP = "00000000" Then
            MessageBox.Show("บันทึกข้อมูลความอยากบุหรี่ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If txtLEVEL.Text.Replace("_", "").Replace(" ", "") = "" Then
            MessageBox.Show("บันทึกระดับความรุนแรงก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtLEVEL.Select()
            Exit Sub
        End If

        If txtSMOKE_STOP.Text.Replace("_", "").Replace(" ", "") = "" Then
            MessageBox.Show("บันทึกผลการเลิกบุหรี่ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSMOKE_STOP.Select()
            Exit Sub
        End If

        If txtSMOKE_DAY.Text.Replace("_", "").Replace(" ", "") = "" Then
            MessageBox.Show("บันทึกข้อมูลจำนวนบุหรี่ที่สูบก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSMOKE_DAY.Select()
            Exit Sub
        End If
        If txtCARE.Text.Replace("_", "").Replace(" ", "") = "" Then
            MessageBox.Show("บันทึกข้อมูลวิธีการได้รับการดูแลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtCARE.Select()
            Exit Sub
        End If

        Dim U_DRUG As String = ""

        ' Builds DRUG the same way from chkDRUG1 to chkDRUG8.
        If chkDRUG1.Checked Then
            U_DRUG = "1"
        Else
            U_DRUG = "0"
        End If
        If chkDRUG2.Checked Then
            U_DRUG = U_DRUG & "1"
        Else
            U_DRUG = U_DRUG & "0"
        End If
        If chkDRUG3.Checked Then
            U_DRUG = U_DRUG & "1"
        Else
            U_DRUG = U_DRUG & "0"
        End If
        If chkDRUG4.Checked Then
            U_DRUG = U_DRUG & "1"
        Else
            U_DRUG = U_DRUG & "0"
        End If
        If chkDRUG5.Checked Then
            U_DRUG = U_DRUG & "1"
        Else
            U_DRUG = U_DRUG & "0"
        End If
        If chkDRUG6.Checked Then
            U_DRUG = U_DRUG & "1"
        Else
            U_DRUG = U_DRUG & "0"
        End If
        If chkDRUG7.Checked Then
            U_DRUG = U_DRUG & "1"
        Else
            U_DRUG = U_DRUG & "0"
        End If
        If chkDRUG8.Checked Then
            U_DRUG = U_DRUG & "1"
        Else
            U_DRUG = U_DRUG & "0"
        End If

        ' A drug must be ticked only when the care code is 2 or 4. The other care codes may save
        ' "00000000".
        If txtCARE.Text = "2" Or txtCARE.Text = "4" Then
            If U_DRUG = "00000000" Then
                MessageBox.Show("บันทึกปข้อมูลการให้ยาช่วยเลิกบุหรี่ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If
        ' Turns the shown date back into the stored yyyyMMdd form. For example, "15/01/2567" gives
        ' "25670115", then 2567 − 543 = 2024, giving "20240115".
        Dim D_DATE_SERV As Date = CDate(txtDATE_SERV.Text)
        Dim U_DATE_SERV As String = D_DATE_SERV.ToString("yyyyMMdd")
        U_DATE_SERV = (U_DATE_SERV.ToString.Substring(0, 4) - 543) & U_DATE_SERV.ToString.Substring(4, 4)

        ' Each typed value goes through SqlText because it is placed inside a single-quoted
        ' literal in the SQL text built below. The visit number comes from the label, whether it
        ' was computed or loaded.
        Dim V_ID_TS As String = SqlText(lblREGISTER_NO.Text)
        Dim V_CO As String = SqlText(txtCO.Text)
        Dim V_WEIGHT As String = SqlText(txtWEIGHT.Text)
        Dim V_SBP As String = SqlText(txtSBP.Text)
        Dim V_DBP As String = SqlText(txtDBP.Text)
        Dim V_PR As String = SqlText(txtPR.Text)
        ' The flag strings are built only from "0" and "1", so they are used without SqlText.
        Dim V_SYMTOMP As String = U_SYMTOMP
        Dim U_SYMTOMP_TEXT As String = SqlText(txtWANT_OTHER.Text)
        Dim V_LEVEL As String = SqlText(txtLEVEL.Text)
        Dim U_STOP_SMOKE As String = SqlText(txtSMOKE_STOP.Text)
        ' Underscores are removed from the care code before saving, so a mask placeholder is not
        ' stored with it.
        Dim U_CARE As String = SqlText(txtCARE.Text.Replace("_", ""))
        Dim U_REMARK As String = SqlText(txtREMARK.Text)
        Dim V_PROVIDER As String = SqlText(txtPROVIDER.Text)
        Dim V_SMOKE_DAY As String = SqlText(txtSMOKE_DAY.Text)
        ' The update time takes the same 14-character database time used on load and subtracts 543
        ' from its year. For example, "25670115103000" becomes "20240115103000".
        Dim V_DATE_NOW As String = (CDbl(Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

        ' A new row also stores HOSPCODE from vHcode, PID from pPID, TIME_FU from the label, the
        ' user in USER_REC, and STATUS_AF as '1'.
        If Not tmpUpdate Then
            Try
                Call Lc_BusinessEntity.Insertm_table("n_smokingfu (HOSPCODE,TIME_FU,PID,DATE_SERV,SYMTOMP,SYMTOMP_TEXT,LEVEL,STOP_SMOKE,SMOKE_DAY,CO,WEIGHT,SBP,DBP,PR,CARE,DRUG,REMARK,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & V_ID_TS & "','" & pPID & "','" & U_DATE_SERV & "','" & V_SYMTOMP & "','" & U_SYMTOMP_TEXT & "','" & V_LEVEL & "','" _
                & U_STOP_SMOKE & "','" & V_SMOKE_DAY & "','" & V_CO & "','" & V_WEIGHT & "','" & V_SBP & "','" & V_DBP & "','" & V_PR & "','" & U_CARE & "','" & U_DRUG & "','" & U_REMARK & "','" & V_PROVIDER & "','" & V_DATE_NOW & "','" & vUSERID & "','1'")
            Catch ex As Exception
            End Try
            ' After the first insert, later clicks on this form take the update branch.
            tmpUpdate = True
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

        Else
            Try
                ' The update rewrites the clinical fields, the provider, the update time and the
                ' user, but never HOSPCODE, PID or TIME_FU. It matches the row by pROWID.
                Call Lc_BusinessEntity.Updatem_table("n_smokingfu", "DATE_SERV = '" & U_DATE_SERV & "',SYMTOMP = '" _
                                                     & V_SYMTOMP & "', SYMTOMP_TEXT = '" & U_SYMTOMP_TEXT & "',LEVEL = '" & V_LEVEL & "',STOP_SMOKE = '" & U_STOP_SMOKE & "',SMOKE_DAY = '" & V_SMOKE_DAY & "',CO = '" & V_CO & "',WEIGHT = '" & V_WEIGHT & "',SBP = '" & V_SBP & "',DBP = '" & V_DBP & "',PR = '" & V_PR & "',CARE = '" & U_CARE & "',DRUG = '" & U_DRUG & "',REMARK = '" & U_REMARK & "',PROVIDER = '" & V_PROVIDER & "',D_UPDATE = '" & V_DATE_NOW & "', USER_REC = '" & vUSERID & "'", "ROWID = '" & pROWID & "'")
            Catch ex As Exception
            End Try
            tmpUpdate = True
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
    End Sub

    ''' <summary>
    ''' Doubles backslashes and single quotes so a value can sit inside a single-quoted SQL literal.
    ''' For example, O'Neil becomes O''Neil and a\b becomes a\\b. Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Fills weight, blood pressure and pulse from the m_service record for the same patient and
    ''' service date. It uses the same year shift as saving, so the date must already be in the box.
    ''' </summary>
    Private Sub SearchService()
        Dim D_DATE_SERV As Date = CDate(txtDATE_SERV.Text)
        Dim U_DATE_SERV As String = D_DATE_SERV.ToString("yyyyMMdd")
        U_DATE_SERV = (U_DATE_SERV.ToString.Substring(0, 4) - 543) & U_DATE_SERV.ToString.Substring(4, 4)

        Dim D_SERVICE As DataSet
        ' Only the first matching service row is used. With no match, the vital-sign boxes keep
        ' whatever they already hold.
        D_SERVICE = Lc_Business.SELECT_TABLE("WEIGHT,SBP,DBP,PR,SBP2,DBP2", " m_service ", " WHERE DATE_SERV = '" & U_DATE_SERV & "' AND PID = '" & pPID & "'")
        If D_SERVICE.Tables(0).Rows.Count > 0 Then
            txtWEIGHT.Text = D_SERVICE.Tables(0).Rows(0).Item("WEIGHT")

            ' The second blood-pressure reading wins when it is not empty. For example, SBP 150
            ' with SBP2 138 fills 138. The diastolic value below follows the same rule.
            If D_SERVICE.Tables(0).Rows(0).Item("SBP2") <> "" Then
                txtSBP.Text = D_SERVICE.Tables(0).Rows(0).Item("SBP2")
            Else
                txtSBP.Text = D_SERVICE.Tables(0).Rows(0).Item("SBP")
            End If

            If D_SERVICE.Tables(0).Rows(0).Item("DBP2") <> "" Then
                txtDBP.Text = D_SERVICE.Tables(0).Rows(0).Item("DBP2")
            Else
                txtDBP.Text = D_SERVICE.Tables(0).Rows(0).Item("DBP")
            End If

            txtPR.Text = D_SERVICE.Tables(0).Rows(0).Item("PR")
        End If
    End Sub


End Class
