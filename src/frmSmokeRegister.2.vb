' Runs the smoking-cessation registration form for one person. On load it fills the provider list
' and sets the service date to the server's current date. It then calls SearchService and either
' loads that person's existing n_smoking row into the controls or proposes the next register
' number. Each coded answer (alcohol, income and similar) is kept twice: as a digit in a text box
' and as a checked radio button. Text-box KeyDown (Enter) and Leave handlers validate the digit
' and tick the matching radio button, while radio Click handlers write the digit back. Dates are
' shown with years 543 higher than the Gregorian year and are converted back before being compared
' with today.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Partial Public Class frmSmokeRegister
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters here: the provider list and the default date are set first, so that an
    ''' existing record loaded further down can overwrite both.
    ''' </summary>
    Private Sub frmSmokeRegister_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "ลงทะเบียนการบำบัดเลิกบุหรี่ ของ " & sName
        '-----------ชื่อหน่วยบริการ---------
        Dim ds As DataSet
        ' Lists active providers (STATUS '1') ordered by NAME, each shown as "PROVIDER : "
        ' followed by prename, name and surname. The LEFT JOIN with IFNULL leaves an empty prefix
        ' for a provider with no matching prename rather than dropping that provider.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        ' The combo box is bound only when at least one provider row came back; otherwise it stays
        ' unbound.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = 0
            End With
        End If
        ' A preset provider id replaces the default selection in both the text box and the combo
        ' box; a stored record found below can replace it again.
        If Not (vPROVIDER_ID = "") Then
            txtPROVIDER.Text = vPROVIDER_ID
            cboPROVIDER.SelectedValue = vPROVIDER_ID
        End If
        '----------------------------------
        txtDATE_SERV.Text = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        ' Focus is placed on the date field before SearchService runs, so data entry starts there.
        txtDATE_SERV.Select()
        SearchService()

        ' ----------------------- ค้นหาง่าย ประวัติการลงทะเบียนประชาชนในสถานบริการ ---------------------
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "n_smoking", " WHERE PID = '" & pPID.Replace("\", "\\").Replace("'", "''") & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            ' Marks that this person already has a row, and keeps its ROWID in tmpRoWID to
            ' identify it.
            tmpUpdate = True
            tmpRoWID = ds.Tables(0).Rows(0).Item("ROWID")
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("DATE_SERV")) Then
                If ds.Tables(0).Rows(0).Item("DATE_SERV") <> "" Then
                    ' The stored DATE_SERV is read as yyyyMMdd with a Gregorian year. The first
                    ' four characters are added numerically to 543 and then concatenated with
                    ' month and day, e.g. "20230415" gives 2023+543=2566, then "25660415", shown
                    ' as "15/04/2566".
                    txtDATE_SERV.Text = DateTime.ParseExact(ds.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(0, 4) + 543 _
                                                      & ds.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                End If
            End If
            lblREGISTER_NO.Text = ds.Tables(0).Rows(0).Item("REGISTER_NO")

            txtCHILD.Text = ds.Tables(0).Rows(0).Item("CHILD")
            txtALCOHOL.Text = ds.Tables(0).Rows(0).Item("ALCOHOL")
            Select Case txtALCOHOL.Text
                Case "1" : optALCOHOL1.Checked = True
                Case "2" : optALCOHOL2.Checked = True
                Case "3" : optALCOHOL3.Checked = True
            End Select
            ' CHRONIC is a flag string in which position n (0-based) ticks chkCHRONIC(n+1) when it
            ' holds "1". For example, "1000000001" ticks boxes 1 and 10 only. The string must be
            ' at least 10 characters long, or Substring throws.
            If ds.Tables(0).Rows(0).Item("CHRONIC").ToString.Substring(0, 1) = "1" Then chkCHRONIC1.Checked = True Else chkCHRONIC1.Checked = False
            If ds.Tables(0).Rows(0).Item("CHRONIC").ToString.Substring(1, 1) = "1" Then chkCHRONIC2.Checked = True Else chkCHRONIC2.Checked = False
            If ds.Tables(0).Rows(0).Item("CHRONIC").ToString.Substring(2, 1) = "1" Then chkCHRONIC3.Checked = True Else chkCHRONIC3.Checked = False
            If ds.Tables(0).Rows(0).Item("CHRONIC").ToString.Substring(3, 1) = "1" Then chkCHRONIC4.Checked = True Else chkCHRONIC4.Checked = False
            If ds.Tables(0).Rows(0).Item("CHRONIC").ToString.Substring(4, 1) = "1" Then chkCHRONIC5.Checked = True Else chkCHRONIC5.Checked = False
            If ds.Tables(0).Rows(0).Item("CHRONIC").ToString.Substring(5, 1) = "1" Then chkCHRONIC6.Checked = True Else chkCHRONIC6.Checked = False
            If ds.Tables(0).Rows(0).Item("CHRONIC").ToString.Substring(6, 1) = "1" Then chkCHRONIC7.Checked = True Else chkCHRONIC7.Checked = False
            If ds.Tables(0).Rows(0).Item("CHRONIC").ToString.Substring(7, 1) = "1" Then chkCHRONIC8.Checked = True Else chkCHRONIC8.Checked = False
            If ds.Tables(0).Rows(0).Item("CHRONIC").ToString.Substring(8, 1) = "1" Then chkCHRONIC9.Checked = True Else chkCHRONIC9.Checked = False
            If ds.Tables(0).Rows(0).Item("CHRONIC").ToString.Substring(8, 1) = "1" Then chkCHRONIC9.Checked = True Else chkCHRONIC9.Checked = False
            If ds.Tables(0).Rows(0).Item("CHRONIC").ToString.Substring(9, 1) = "1" Then chkCHRONIC10.Checked = True Else chkCHRONIC10.Checked = False
            ' CHRONIC_TEXT holds the free-text detail that goes with chkCHRONIC10.
            txtCHRONIC_OTHER.Text = ds.Tables(0).Rows(0).Item("CHRONIC_TEXT")
            txtINCOME.Text = ds.Tables(0).Rows(0).Item("INCOME")
            Select Case txtINCOME.Text
                Case "1" : optINCOME1.Checked = True
                Case "2" : optINCOME2.Checked = True
                Case "3" : optINCOME3.Checked = True
                Case "4" : optINCOME4.Checked = True
                Case "5" : optINCOME5.Checked = True
                Case "6" : optINCOME6.Checked = True
            End Select
            txtSMOKE_TYPE.Text = ds.Tables(0).Rows(0).Item("SMOKE_TYPE")
            Select Case txtSMOKE_TYPE.Text
                Case "1" : optSMOKE_TYPE1.Checked = True
                Case "2" : optSMOKE_TYPE2.Checked = True
                Case "3" : optSMOKE_TYPE3.Checked = True
            End Select
            txtSMOKE_YEAR.Text = ds.Tables(0).Rows(0).Item("SMOKE_YEAR")
            txtSMOKE_DAY.Text = ds.Tables(0).Rows(0).Item("SMOKE_DAY")
            txtSMOKE_FIRST.Text = ds.Tables(0).Rows(0).Item("SMOKE_FIRST")
            Select Case txtSMOKE_FIRST.Text
                Case "1" : optSMOKE_FIRST1.Checked = True
                Case "2" : optSMOKE_FIRST2.Checked = True
                Case "3" : optSMOKE_FIRST3.Checked = True
                Case "4" : optSMOKE_FIRST4.Checked = True
            End Select
            txtCO.Text = ds.Tables(0).Rows(0).Item("CO")
            txtWEIGHT.Text = ds.Tables(0).Rows(0).Item("WEIGHT")
            txtSBP.Text = ds.Tables(0).Rows(0).Item("SBP")
            txtDBP.Text = ds.Tables(0).Rows(0).Item("DBP")
            txtPR.Text = ds.Tables(0).Rows(0).Item("PR")
            txtREADY.Text = ds.Tables(0).Rows(0).Item("READY")
            ' READY and CARE are 1-based codes, while the combo boxes are 0-based, so code "3"
            ' selects index 2.
            cboREADY.SelectedIndex = CInt(txtREADY.Text) - 1
            txtCARE.Text = ds.Tables(0).Rows(0).Item("CARE")
            cboCARE.SelectedIndex = CInt(txtCARE.Text) - 1
            ' DRUG uses the same flag-string layout as CHRONIC, with 8 positions mapped to
            ' chkDRUG1 to chkDRUG8.
            If ds.Tables(0).Rows(0).Item("DRUG").ToString.Substring(0, 1) = "1" Then chkDRUG1.Checked = True Else chkDRUG1.Checked = False
            If ds.Tables(0).Rows(0).Item("DRUG").ToString.Substring(1, 1) = "1" Then chkDRUG2.Checked = True Else chkDRUG2.Checked = False
            If ds.Tables(0).Rows(0).Item("DRUG").ToString.Substring(2, 1) = "1" Then chkDRUG3.Checked = True Else chkDRUG3.Checked = False
            If ds.Tables(0).Rows(0).Item("DRUG").ToString.Substring(3, 1) = "1" Then chkDRUG4.Checked = True Else chkDRUG4.Checked = False
            If ds.Tables(0).Rows(0).Item("DRUG").ToString.Substring(4, 1) = "1" Then chkDRUG5.Checked = True Else chkDRUG5.Checked = False
            If ds.Tables(0).Rows(0).Item("DRUG").ToString.Substring(5, 1) = "1" Then chkDRUG6.Checked = True Else chkDRUG6.Checked = False
            If ds.Tables(0).Rows(0).Item("DRUG").ToString.Substring(6, 1) = "1" Then chkDRUG7.Checked = True Else chkDRUG7.Checked = False
            If ds.Tables(0).Rows(0).Item("DRUG").ToString.Substring(7, 1) = "1" Then chkDRUG8.Checked = True Else chkDRUG8.Checked = False
            txtREFER.Text = ds.Tables(0).Rows(0).Item("REFER")
            txtPROVIDER.Text = ds.Tables(0).Rows(0).Item("PROVIDER")
            ' The stored provider takes precedence over any preset vPROVIDER_ID set earlier in
            ' this method.
            cboPROVIDER.SelectedValue = txtPROVIDER.Text
        Else
            ' There is no existing row, so the form is filled in as a new registration.
            tmpUpdate = False
            ' ----------------------------------------------------------------------------------------------------------

            ds = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(REGISTER_NO) AS REGISTER_NO ", "n_smoking", " GROUP BY HOSPCODE ")
            If ds.Tables(0).Rows.Count > 0 Then
                ' Takes the REGISTER_NO value from the first returned row and adds 1, formatted as
                ' six zero-padded digits, e.g. a maximum of "000041" gives "000042".
                tmpREGISTER_NO = CInt(ds.Tables(0).Rows(0).Item("REGISTER_NO") + 1).ToString("000000")
            Else
                ' With no rows at all, numbering starts at 000001.
                tmpREGISTER_NO = "000001"
            End If
            lblREGISTER_NO.Text = tmpREGISTER_NO
        End If
    End Sub
    ''' <summary>
    ''' Pressing Enter validates the date and, if it is acceptable or empty, moves focus to
    ''' txtCHILD. Any invalid date is cleared, tinted pink and keeps focus. Any exception is
    ''' swallowed, so focus then stays put.
    ''' </summary>
    Private Sub txtDATE_SERV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' When only slashes and underscores remain, the masked field is treated as empty
                ' and validation is skipped.
                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If Not CheckDate(txtDATE_SERV.Text) Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.BackColor = Color.LightPink
                        txtDATE_SERV.Select()
                        Exit Sub
                    Else
                        ' The text is converted to a Date using the current culture, then 543
                        ' years are removed to reach a Gregorian date for the today check, e.g.
                        ' "15/04/2566" gives "20230415".
                        Dim newDate As Date = txtDATE_SERV.Text
                        Dim sDate As Date = newDate.AddYears(-543)
                        If Not CheckDateToday(sDate.ToString("yyyyMMdd")) Then
                            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtDATE_SERV.Clear()
                            txtDATE_SERV.BackColor = Color.LightPink
                            txtDATE_SERV.Select()
                            Exit Sub
                        End If
                    End If
                End If
                ' An empty date is allowed through and focus still advances.
                txtCHILD.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Applies the same checks as the Enter path when focus leaves the field. It does not reselect
    ''' the field, so focus moves on even after a rejected date has been cleared.
    ''' </summary>
    Private Sub txtDATE_SERV_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDATE_SERV.Leave
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
            If Not CheckDate(txtDATE_SERV.Text) Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.BackColor = Color.LightPink
                Exit Sub
            Else
                Dim newDate As Date = txtDATE_SERV.Text
                Dim sDate As Date = newDate.AddYears(-543)
                If Not CheckDateToday(sDate.ToString("yyyyMMdd")) Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATE_SERV.Clear()
                    txtDATE_SERV.BackColor = Color.LightPink
                    Exit Sub
                Else
                End If
            End If
        Else
        End If

    End Sub
    ''' <summary>
    ''' Shows DateTimePicker1; its ValueChanged handler then copies each picked date into
    ''' txtDATE_SERV.
    ''' </summary>
    Private Sub cmdDATE_SERV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DateTimePicker1.Visible = True
    End Sub
    ''' <summary>
    ''' Enter copies the picker's current value into the date text box in dd/MM/yyyy form; any error
    ''' is ignored.
    ''' </summary>
    Private Sub DateTimePicker1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Every change of the picker value overwrites txtDATE_SERV using current-culture formatting.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub
    ''' <summary>
    ''' On Enter, the child count must convert to an integer. The value is rewritten in plain form
    ''' before focus moves to txtALCOHOL; otherwise an error is shown and the text is selected for
    ''' retyping.
    ''' </summary>
    Private Sub txtCHILD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCHILD.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' CInt followed by ToString("0") normalises the input, e.g. "007" becomes "7".
                    ' Non-numeric text throws, and the inner Catch handles that case.
                    txtCHILD.Text = CInt(txtCHILD.Text).ToString("0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCHILD.SelectAll()
                    Exit Sub
                End Try
                txtALCOHOL.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Performs the same normalisation on leaving the field, but without moving focus back, so an
    ''' invalid count stays in the box after the message.
    ''' </summary>
    Private Sub txtCHILD_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHILD.Leave
        Try
            txtCHILD.Text = CInt(txtCHILD.Text).ToString("0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtCHILD.SelectAll()
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' On Enter, the alcohol code must be exactly "1", "2" or "3". A valid code ticks the matching
    ''' radio button and moves focus to chkCHRONIC1; an invalid one shows an error and keeps focus.
    ''' </summary>
    Private Sub txtALCOHOL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtALCOHOL.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                '---ค่าที่ถูกต้อง---
                Dim aCHILD(2) As String
                aCHILD(0) = "1"
                aCHILD(1) = "2"
                aCHILD(2) = "3"
                ' Array.IndexOf matches whole strings, so " 1" or "01" are rejected as well as
                ' out-of-range digits.
                If Array.IndexOf(aCHILD, txtALCOHOL.Text) = -1 Then
                    MessageBox.Show("บันทึกประวัติดื่มสุรา/เครื่องดื่มแอลกอฮอร์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    '---------- ประวัติดื่มสุรา/เครื่องดื่มแอลกอฮอร์ -------
                    Select Case txtALCOHOL.Text
                        Case "1" : optALCOHOL1.Checked = True
                        Case "2" : optALCOHOL2.Checked = True
                        Case "3" : optALCOHOL3.Checked = True
                    End Select
                    '-------------------------------------------
                End If
                ' This is reached only for a valid code, because the invalid branch exits first.
                chkCHRONIC1.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Applies the same validation and radio sync on leaving the field. Focus is not held, so an
    ''' invalid code stays in the text box.
    ''' </summary>
    Private Sub txtALCOHOL_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtALCOHOL.Leave
        '---ค่าที่ถูกต้อง---
        Dim aCHILD(2) As String
        aCHILD(0) = "1"
        aCHILD(1) = "2"
        aCHILD(2) = "3"
        If Array.IndexOf(aCHILD, txtALCOHOL.Text) = -1 Then
            MessageBox.Show("บันทึกประวัติดื่มสุรา/เครื่องดื่มแอลกอฮอร์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else
            '---------- ประวัติดื่มสุรา/เครื่องดื่มแอลกอฮอร์ -------
            Select Case txtALCOHOL.Text
                Case "1" : optALCOHOL1.Checked = True
                Case "2" : optALCOHOL2.Checked = True
                Case "3" : optALCOHOL3.Checked = True
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Clicking a radio button writes its code back into txtALCOHOL, keeping the text box and the
    ''' radio group in agreement.
    ''' </summary>
    Private Sub optALCOHOL1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optALCOHOL1.Click
        If optALCOHOL1.Checked = True Then txtALCOHOL.Text = "1"
    End Sub
    Private Sub optALCOHOL2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optALCOHOL2.Click
        If optALCOHOL2.Checked = True Then txtALCOHOL.Text = "2"
    End Sub
    Private Sub optALCOHOL3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optALCOHOL3.Click
        If optALCOHOL3.Checked = True Then txtALCOHOL.Text = "3"
    End Sub
    ''' <summary>
    ''' A click always leaves chkCHRONIC10 ticked, so it cannot be cleared by clicking it. Focus
    ''' then goes to the free-text box for the other condition.
    ''' </summary>
    Private Sub chkCHRONIC10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCHRONIC10.Click
        chkCHRONIC10.Checked = True
        txtCHRONIC_OTHER.Select()
    End Sub
    ''' <summary>
    ''' On Enter, the income code must be one of "1" to "6". A valid code ticks the matching
    ''' optINCOME button and moves focus to txtSMOKE_TYPE; an invalid one shows an error and keeps
    ''' focus.
    ''' </summary>
    Private Sub txtINCOME_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtINCOME.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                '---ค่าที่ถูกต้อง---
                Dim aCHILD(5) As String
                aCHILD(0) = "1"
                aCHILD(1) = "2"
                aCHILD(2) = "3"
                aCHILD(3) = "4"
                aCHILD(4) = "5"
                aCHILD(5) = "6"
                ' An exact string match is required, so empty text, "7" or "1 " are all rejected.
                If Array.IndexOf(aCHILD, txtINCOME.Text) = -1 Then
                    MessageBox.Show("บันทึกรายได้ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    '---------- รายได้ -------
                    Select Case txtINCOME.Text
                        Case "1" : optINCOME1.Checked = True
                        Case "2" : optINCOME2.Checked = True
                        Case "3" : optINCOME3.Checked = True
                        Case "4" : optINCOME4.Checked = True
                        Case "5" : optINCOME5.Checked = True
                        Case "6" : optINCOME6.Checked = True
                    End Select
                    '-------------------------------------------
                End If
                ' This is reached only after a valid income code has been synced to its radio
                ' button.
                txtSMOKE_TYPE.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Applies the same income check when focus leaves the field, without reselecting it, so an
    ''' invalid value stays visible.
    ''' </summary>
    Private Sub txtINCOME_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtINCOME.Leave
        '---ค่าที่ถูกต้อง---
        Dim aCHILD(5) As String
        aCHILD(0) = "1"
        aCHILD(1) = "2"
        aCHILD(2) = "3"
        aCHILD(3) = "4"
        aCHILD(4) = "5"
        aCHILD(5) = "6"
        If Array.IndexOf(aCHILD, txtINCOME.Text) = -1 Then
            MessageBox.Show("บันทึกรายได้ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else
            '---------- รายได้ -------
            Select Case txtINCOME.Text
                Case "1" : optINCOME1.Checked = True
                Case "2" : optINCOME2.Checked = True
                Case "3" : optINCOME3.Checked = True
                Case "4" : optINCOME4.Checked = True
                Case "5" : optINCOME5.Checked = True
                Case "6" : optINCOME6.Checked = True
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Each income radio button writes its own digit, 1 to 6, back into txtINCOME so that the saved
    ''' code follows the mouse choice.
    ''' </summary>
    Private Sub optINCOME1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optINCOME1.Click
        If optINCOME1.Checked = True Then txtINCOME.Text = "1"
    End Sub
    Private Sub optINCOME2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optINCOME2.Click
        If optINCOME2.Checked = True Then txtINCOME.Text = "2"
    End Sub
    Private Sub optINCOME3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optINCOME3.Click
        If optINCOME3.Checked = True Then txtINCOME.Text = "3"
    End Sub
    Private Sub optINCOME4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optINCOME4.Click
        If optINCOME4.Checked = True Then txtINCOME.Text = "4"
    End Sub
    Private Sub optINCOME5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optINCOME5.Click
        If optINCOME5.Checked = True Then txtINCOME.Text = "5"
    End Sub
    Private Sub optINCOME6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optINCOME6.Click
        If optINCOME6.Checked = True Then txtINCOME.Text = "6"
    End Sub

End Class
