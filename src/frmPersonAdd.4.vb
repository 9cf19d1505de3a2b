' Drives the person form's tabs: person details, death, drug allergy, insurance card, discharge,
' address, children and the OPD card print. Each tab has a check routine (CheckDATA with
' CheckPerson2, CheckDeath, checkDrug, CheckCard) that paints boxes LightPink when missing or
' rejected and light yellow when accepted. Each routine also sets a form-wide flag (ChkData,
' chkDataDeath, chkDataDrug, chkDataCard) that the tab's save button reads, so a check must have
' run since the last edit before a save is judged. Enter moves the focus field by field and Leave
' reruns the check, which keeps the flags current. A person is found through pPID and txtPID:
' SearchPerson loads the person, and AddData inserts or updates them and switches tmpAdd to update
' mode after the first insert. Dates are typed as dd/MM with a Buddhist year and stored as
' Gregorian yyyyMMdd, 543 years apart.
Imports System.Drawing
Imports MySql.Data.MySqlClient

Partial Public Class frmPersonAdd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rechecks every required person field each time it runs. ChkData starts True and any failing
    ''' field sets it False, so the flag reflects the whole tab rather than only the field just
    ''' left. Accepted code boxes also push their value into the matching combo, and an accepted
    ''' prename refills the sex code. That is why each Enter, Leave and combo handler of the tab
    ''' calls it.
    ''' </summary>
    Private Sub CheckDATA()
        ChkData = True
        ' Mask placeholders and spaces are dropped before the blank test. A blank number fails and
        ' keeps chkNoCID enabled, so a person without an ID number can still be saved through that
        ' option.
        If Trim(txtCID.Text.Replace("_", "")).Replace(" ", "") = "" Then
            txtCID.BackColor = Color.LightPink
            ChkData = False
            chkNoCID.Enabled = True
        Else

            ' A number rejected by CheckCID is shown orange with lblCIDError but leaves ChkData
            ' alone, so it warns without making the tab incomplete.
            If Not (CheckCID(txtCID.Text)) Then

                txtCID.BackColor = Color.Orange
                lblCIDError.Visible = True

            Else

                lblCIDError.Visible = False
                txtCID.BackColor = SystemColors.Window

            End If
            ' Once digits are present, the no-number option is turned off; AddData only generates
            ' a number while it is ticked.
            chkNoCID.Enabled = False
        End If

        ' In VB, comparing a string with = Nothing is also true for "", so this catches an empty
        ' box as well as an unset one.
        If txtPrename.Text = Nothing Then
            txtPrename.BackColor = Color.LightPink
            ChkData = False
        Else
            If Not (CheckPRENAME(txtPrename.Text)) Then
                txtPrename.BackColor = Color.LightPink
                ChkData = False
            Else
                txtPrename.BackColor = Color.FromArgb(255, 255, 128)
                ' An accepted prename selects itself in cboPrename and fills txtSex from
                ' SELECT_SEX, so the sex box below is checked against the value just derived.
                cboPrename.SelectedValue = txtPrename.Text
                txtSex.Text = ClsBusiness.Lc_Business.SELECT_SEX(txtPrename.Text)
            End If
        End If

        ' First name and surname only need some text. Anything typed is accepted, and the box
        ' returns to the window colour rather than the light yellow used for codes.
        If txtName.Text = "" Then
            txtName.BackColor = Color.LightPink
            ChkData = False
        Else
            txtName.BackColor = SystemColors.Window
        End If
        If txtLName.Text = "" Then
            txtLName.BackColor = Color.LightPink
            ChkData = False
        Else
            txtLName.BackColor = SystemColors.Window
        End If

        ' The sex code is normally filled from the prename above; a prename without a sex leaves
        ' it blank and pink.
        If txtSex.Text = Nothing Then
            txtSex.BackColor = Color.LightPink
            ChkData = False
        Else
            ' Only "1" and "2" pass; any other text, including a single mask character, is
            ' flagged.
            If (txtSex.Text <> "1") And (txtSex.Text <> "2") Then
                txtSex.BackColor = Color.LightPink
                ChkData = False
            Else
                txtSex.BackColor = Color.FromArgb(255, 255, 128)
                ' The subtraction converts the string code, so "1" selects index 0 and "2" selects
                ' index 1, the reverse of cboSEX_SelectionChangeCommitted.
                cboSEX.SelectedIndex = CDbl(txtSex.Text - 1)
            End If

        End If

        ' The marital status blank test runs after mask placeholders and spaces are removed.
        If Trim(txtMSTATUS.Text.Replace("_", "")).Replace(" ", "") = "" Then
            txtMSTATUS.BackColor = Color.LightPink
            ChkData = False
        Else
            If txtMSTATUS.Text = "0" And txtMSTATUS.Text = "7" And txtMSTATUS.Text = "8" Then
                txtMSTATUS.BackColor = Color.LightPink
                ChkData = False
            Else
                txtMSTATUS.BackColor = Color.FromArgb(255, 255, 128)
                ' Codes 1 to 7 select combo indexes 0 to 6; a code outside that range leaves the
                ' combo on its previous item.
                Select Case (txtMSTATUS.Text)
                    Case "1"

                        cboMSTATUS.SelectedIndex = (0)

                    Case "2"

                        cboMSTATUS.SelectedIndex = (1)

                    Case "3"

                        cboMSTATUS.SelectedIndex = (2)

                    Case "4"

                        cboMSTATUS.SelectedIndex = (3)

                    Case "5"

                        cboMSTATUS.SelectedIndex = (4)

                    Case "6"

                        cboMSTATUS.SelectedIndex = (5)

                    Case "7"

                        cboMSTATUS.SelectedIndex = (6)


                End Select
            End If
        End If

        ' The birth mask holds "_" and "/" literals, so both are removed before deciding whether
        ' the box is empty.
        If Trim(txtBirth.Text.Replace("_", "")).Replace("/", "") = "" Then
            txtBirth.BackColor = Color.LightPink
            ChkData = False
        Else
            ' Only the form of the date is tested here; the after-today test runs in the birth
            ' box's own Enter and Leave handlers.
            If Not (CheckDate(txtBirth.Text)) Then
                txtBirth.BackColor = Color.LightPink
                ChkData = False
            Else
                txtBirth.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If
        '====================================================================
        If txtOCCUPATION_NEW.Text = Nothing Then
            ' A blank new occupation is pink and clears ChkData. Occupation, race, nationality,
            ' religion, education and type area all follow this pattern: a blank or rejected code
            ' is pink, and an accepted code is light yellow and selects the same code in its
            ' combo.
            txtOCCUPATION_NEW.BackColor = Color.LightPink
            ChkData = False
        Else
            ' The new occupation must pass CheckOCCUPATION. The old occupation is checked
            ' separately in CheckPerson2 and is optional there.
            If Not (CheckOCCUPATION(txtOCCUPATION_NEW.Text)) Then
                txtOCCUPATION_NEW.BackColor = Color.LightPink
                ChkData = False
            Else
                cboOCCUPATION_NEW.SelectedValue = txtOCCUPATION_NEW.Text
                txtOCCUPATION_NEW.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If

        If txtRACE.Text = Nothing Then
            txtRACE.BackColor = Color.LightPink
            ChkData = False
        Else
            ' Race is checked with CheckNATION, the same test used for the nationality box below.
            If Not (CheckNATION(txtRACE.Text)) Then
                txtRACE.BackColor = Color.LightPink
                ChkData = False
            Else
                ' An accepted race selects the same value in cboRACE.
                cboRACE.SelectedValue = txtRACE.Text
                txtRACE.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If

        ' Nationality uses the same check as race; an accepted code selects its item in cboNATION.
        If txtNATION.Text = Nothing Then
            txtNATION.BackColor = Color.LightPink
            ChkData = False
        Else
            If Not (CheckNATION(txtNATION.Text)) Then
                txtNATION.BackColor = Color.LightPink
                ChkData = False
            Else
                cboNATION.SelectedValue = txtNATION.Text
                txtNATION.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If

        If txtRELIGION.Text = Nothing Then
            txtRELIGION.BackColor = Color.LightPink
            ChkData = False
        Else
            ' Religion is checked with CheckRELIGION and selects its item in cboRELIGION.
            If Not (CheckRELIGION(txtRELIGION.Text)) Then
                txtRELIGION.BackColor = Color.LightPink
                ChkData = False
            Else
                cboRELIGION.SelectedValue = txtRELIGION.Text
                txtRELIGION.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If

        If txtEDUCATION.Text = Nothing Then
            txtEDUCATION.BackColor = Color.LightPink
            ChkData = False
        Else
            ' Education is checked with CheckEDUCATION and selects its item in cboEDUCATION.
            If Not (CheckEDUCATION(txtEDUCATION.Text)) Then
                txtEDUCATION.BackColor = Color.LightPink
                ChkData = False
            Else
                cboEDUCATION.SelectedValue = txtEDUCATION.Text
                txtEDUCATION.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If

        If txtTYPEAREA.Text = Nothing Then
            txtTYPEAREA.BackColor = Color.LightPink
            ChkData = False
        Else
            ' Type area is checked with CheckTYPEAREA. txtTYPEAREA is also passed as pTypeArea by
            ' the address buttons, and the value 4 blocks Button2.
            If Not (CheckTYPEAREA(txtTYPEAREA.Text)) Then
                txtTYPEAREA.BackColor = Color.LightPink
                ChkData = False
            Else
                cboTYPEAREA.SelectedValue = txtTYPEAREA.Text
                txtTYPEAREA.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Enter on the number first refuses a number already held by an active person, then runs the
    ''' checks and moves to the prename. A duplicate stops before CheckDATA, so the focus stays on
    ''' the number.
    ''' </summary>
    Private Sub txtCID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown

        ' An exception here is caught and dropped, and the focus then stays where it was.
        Try

            If e.KeyCode = Keys.Enter Then

                ' The stored CID is encoded, so the typed number is stripped of mask characters
                ' and spaces, encoded and escaped before the lookup. Rows marked STATUS_AF '8' are
                ' left out, so a cancelled person's number does not count as taken.
                Dim rs As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & MySqlHelper.EscapeString(Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "") & "' AND STATUS_AF <> '8' ")

                If rs.Tables(0).Rows.Count > 0 Then
                    MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีข้อมูลประชากรรายนี้แล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                CheckDATA()

                txtPrename.Select()

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The same duplicate test runs when the box is left by mouse or Tab, so the warning does not
    ''' depend on pressing Enter.
    ''' </summary>
    Private Sub txtCID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCID.Leave

        Dim rs As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & MySqlHelper.EscapeString(Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "") & "' AND STATUS_AF <> '8' ")

        If rs.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีข้อมูลประชากรรายนี้แล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' This is reached for any number that is not found, a blank one included. CheckDATA then
        ' colours a blank box pink and enables chkNoCID.
        CheckDATA()

    End Sub

    ''' <summary>
    ''' Enter on the prename checks it, which may fill the sex code, and moves on to the first name.
    ''' </summary>
    Private Sub txtPrename_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrename.KeyDown

        Try

            If e.KeyCode = Keys.Enter Then

                CheckDATA()

                txtName.Select()

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Every person box has a Leave handler that reruns CheckDATA, so colours and ChkData stay
    ''' current however the focus moves.
    ''' </summary>
    Private Sub txtPrename_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrename.Leave

        CheckDATA()

    End Sub

    ''' <summary>
    ''' Enter on the first name moves on to the surname.
    ''' </summary>
    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown

        Try

            If e.KeyCode = Keys.Enter Then

                CheckDATA()

                txtLName.Select()

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Leaving the first name reruns the checks, so a name cleared by mouse turns pink at once.
    ''' </summary>
    Private Sub txtName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Leave

        CheckDATA()

    End Sub

    ''' <summary>
    ''' After the surname, the focus skips the sex box when a prename has already filled it.
    ''' </summary>
    Private Sub txtLName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown

        Try

            If e.KeyCode = Keys.Enter Then

                CheckDATA()

                ' txtSex is empty only when the prename did not give a sex, so the user is sent
                ' there; otherwise the focus goes straight to the birth date.
                If txtSex.Text = Nothing Then
                    txtSex.Select()
                Else
                    txtBirth.Select()
                End If

            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtLName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLName.Leave

        CheckDATA()

    End Sub

    ''' <summary>
    ''' Enter on the sex code checks it, which syncs cboSEX, and moves on to the birth date.
    ''' </summary>
    Private Sub txtSEX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSex.KeyDown

        Try

            If e.KeyCode = Keys.Enter Then

                CheckDATA()

                txtBirth.Select()

            End If

        Catch ex As Exception


        End Try

    End Sub

    ''' <summary>
    ''' Leaving the sex box reruns the checks, keeping cboSEX in step with the typed code.
    ''' </summary>
    Private Sub txtSEX_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSex.Leave

        CheckDATA()

    End Sub

    ''' <summary>
    ''' Enter on the birth date runs two checks before CheckDATA: the text must be a real date, then
    ''' its Gregorian form must not be after today. Either failure shows a message, empties the box,
    ''' paints it pink and keeps the focus there for retyping.
    ''' </summary>
    Private Sub txtBIRTH_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBirth.KeyDown

        Try

            If e.KeyCode = Keys.Enter Then

                If Not CheckDate(txtBirth.Text) Then
                    MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtBirth.Clear()
                    txtBirth.BackColor = Color.LightPink
                    txtBirth.Select()
                    Exit Sub
                End If

                Dim BirthDate As Date = CDate(txtBirth.Text)
                ' The box holds a Buddhist year. Taking 543 years off gives the Gregorian date
                ' that CheckDateToday expects as yyyyMMdd, so 15/03/2567 is tested as 20240315.
                Dim ChangeDate = BirthDate.AddYears(-543)

                If Not CheckDateToday(ChangeDate.ToString("yyyyMMdd")) Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtBirth.Clear()
                    txtBirth.BackColor = Color.LightPink
                    txtBirth.Select()
                    Exit Sub
                End If

                CheckDATA()

                ' Marital status is next in the Enter order.
                txtMSTATUS.Select()

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Leaving the birth box runs the same two checks as Enter, so a bad date cannot be kept by
    ''' clicking elsewhere.
    ''' </summary>
    Private Sub txtBIRTH_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBirth.Leave

        If Not CheckDate(txtBirth.Text) Then
            MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtBirth.Clear()
            txtBirth.BackColor = Color.LightPink
            txtBirth.Select()
            Exit Sub
        End If

        Dim BirthDate As Date = CDate(txtBirth.Text)
        Dim ChangeDate = BirthDate.AddYears(-543)

        If Not CheckDateToday(ChangeDate.ToString("yyyyMMdd")) Then
            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtBirth.Clear()
            txtBirth.BackColor = Color.LightPink
            txtBirth.Select()
            Exit Sub
        End If

        CheckDATA()

    End Sub

    ''' <summary>
    ''' When the calendar loses focus, its value is copied into the birth box as dd/MM/yyyy, the
    ''' calendar is hidden again and the checks rerun. The year written is the picker's own.
    ''' </summary>
    Private Sub DateTimePicker1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus

        txtBirth.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        DateTimePicker1.Visible = False

        txtMSTATUS.Select()

        CheckDATA()

    End Sub

    ''' <summary>
    ''' Enter on marital status moves on to the new occupation code.
    ''' </summary>
    Private Sub txtMSTATUS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMSTATUS.KeyDown

        Try

            If e.KeyCode = Keys.Enter Then

                CheckDATA()

                txtOCCUPATION_NEW.Select()

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Leaving marital status reruns the checks, which also syncs cboMSTATUS with the typed code.
    ''' </summary>
    Private Sub txtMSTATUS_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMSTATUS.Leave

        CheckDATA()

    End Sub

    ''' <summary>
    ''' Race, nationality, religion, education and type area follow in that Enter order, each
    ''' rechecked on the way.
    ''' </summary>
    Private Sub txtOCCUPATION_NEW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOCCUPATION_NEW.KeyDown

        Try

            If e.KeyCode = Keys.Enter Then

                CheckDATA()

                txtRACE.Select()

            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtOCCUPATION_NEW_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOCCUPATION_NEW.Leave

        CheckDATA()

    End Sub

    ''' <summary>
    ''' Race leads to nationality.
    ''' </summary>
    Private Sub txtRACE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRACE.KeyDown

        Try

            If e.KeyCode = Keys.Enter Then

                CheckDATA()

                txtNATION.Select()

            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtRACE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRACE.Leave

        CheckDATA()

    End Sub

    ''' <summary>
    ''' Only a MaskedTextBox or TextBox placed directly on the person tab or the form is cleared. The
    ''' exact-type test skips subclasses. Combos and nested containers keep their values, so labels
    ''' are reset by hand below.
    ''' </summary>
    Private Sub ClearData()

        For Each c As Control In TabPage1.Controls.Cast(Of Control)().Concat(Controls.Cast(Of Control)())
            Dim m1 As MaskedTextBox = Nothing
            ' GetType Is compares exact runtime types, so a control matches at most one of the two
            ' tests and is cleared once.
            If c.GetType Is GetType(MaskedTextBox) Then
                m1 = DirectCast(c, MaskedTextBox)
                m1.Clear()
            End If
            Dim m2 As TextBox = Nothing
            If c.GetType Is GetType(TextBox) Then
                m2 = DirectCast(c, TextBox)
                m2.Clear()
            End If
        Next

        ' The previous person's last-update stamp is blanked so a new entry does not show it.
        lblUpdate.Text = ""


        ' The CID warning label is hidden so it does not carry over to the next entry.
        lblCIDError.Visible = False
    End Sub

    ''' <summary>
    ''' Nationality leads to religion.
    ''' </summary>
    Private Sub txtNATION_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNATION.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckDATA()
                txtRELIGION.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtNATION_Leave(sender As Object, e As EventArgs) Handles txtNATION.Leave
        CheckDATA()
    End Sub

    ''' <summary>
    ''' Religion leads to education.
    ''' </summary>
    Private Sub txtRELIGION_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRELIGION.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckDATA()
                txtEDUCATION.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtRELIGION_Leave(sender As Object, e As EventArgs) Handles txtRELIGION.Leave
        CheckDATA()
    End Sub

    ''' <summary>
    ''' Education leads to type area.
    ''' </summary>
    Private Sub txtEDUCATION_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEDUCATION.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckDATA()
                txtTYPEAREA.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtEDUCATION_Leave(sender As Object, e As EventArgs) Handles txtEDUCATION.Leave
        CheckDATA()
    End Sub

    ''' <summary>
    ''' Type area is the last box of the tab; Enter checks it and moves to the save button.
    ''' </summary>
    Private Sub txtTYPEAREA_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTYPEAREA.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckDATA()
                cmdSave.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtTYPEAREA_Leave(sender As Object, e As EventArgs) Handles txtTYPEAREA.Leave
        CheckDATA()
    End Sub

    ''' <summary>
    ''' Each combo copies its SelectedValue into the code box, reruns the checks so the colour
    ''' follows, and moves the focus as Enter on that box would.
    ''' </summary>
    Private Sub cboPrename_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPrename.SelectionChangeCommitted
        txtPrename.Text = cboPrename.SelectedValue
        CheckDATA()
        txtName.Select()
    End Sub

    Private Sub cboSEX_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboSEX.SelectionChangeCommitted
        ' Index 0 gives code 1 and index 1 gives code 2; the sum is written as text.
        txtSex.Text = cboSEX.SelectedIndex + 1
        CheckDATA()
        txtBirth.Select()
    End Sub

    Private Sub cboOCCUPATION_NEW_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboOCCUPATION_NEW.SelectionChangeCommitted
        ' The occupation combo copies its code, rechecks and moves on to race.
        txtOCCUPATION_NEW.Text = cboOCCUPATION_NEW.SelectedValue
        CheckDATA()

        txtRACE.Select()
    End Sub

    Private Sub cboRACE_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboRACE.SelectionChangeCommitted
        txtRACE.Text = cboRACE.SelectedValue
        CheckDATA()

        txtNATION.Select()
    End Sub

    Private Sub cboNATION_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboNATION.SelectionChangeCommitted
        txtNATION.Text = cboNATION.SelectedValue
        CheckDATA()

        txtRELIGION.Select()
    End Sub

    ''' <summary>
    ''' The religion combo copies its code and moves on to education.
    ''' </summary>
    Private Sub cboRELIGION_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboRELIGION.SelectionChangeCommitted
        txtRELIGION.Text = cboRELIGION.SelectedValue
        CheckDATA()

        txtEDUCATION.Select()
    End Sub

    Private Sub cboEDUCATION_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboEDUCATION.SelectionChangeCommitted
        txtEDUCATION.Text = cboEDUCATION.SelectedValue
        CheckDATA()

        txtTYPEAREA.Select()
    End Sub

    ''' <summary>
    ''' Type area is the last combo; choosing one moves the focus to the save button.
    ''' </summary>
    Private Sub cboTYPEAREA_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboTYPEAREA.SelectionChangeCommitted
        txtTYPEAREA.Text = cboTYPEAREA.SelectedValue
        CheckDATA()

        cmdSave.Focus()
    End Sub

    Private Sub cboMSTATUS_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboMSTATUS.SelectionChangeCommitted
        ' For indexes 0 to 6, the case below replaces the raw index written first: indexes 0 to 5
        ' give codes 1 to 6 and index 6 gives code 9.
        txtMSTATUS.Text = cboMSTATUS.SelectedIndex
        Select Case cboMSTATUS.SelectedIndex
            Case 0
                txtMSTATUS.Text = "1"
            Case 1
                txtMSTATUS.Text = "2"
            Case 2
                txtMSTATUS.Text = "3"
            Case 3
                txtMSTATUS.Text = "4"
            Case 4
                txtMSTATUS.Text = "5"
            Case 5
                txtMSTATUS.Text = "6"
            Case 6
                txtMSTATUS.Text = "9"
        End Select

        CheckDATA()

        txtOCCUPATION_NEW.Select()
    End Sub

    ''' <summary>
    ''' The save runs its steps in order: duplicate number, number present, first name, surname,
    ''' then the incomplete-data question, and only then AddData. Any failed step returns without
    ''' writing.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim Ds As DataSet

        ' A new person may not reuse an active encoded number. When editing, the lookup runs only
        ' if the number differs from tmpCID, the one SearchPerson loaded, so keeping one's own
        ' number passes.
        If tmpAdd = True Then
            Ds = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & MySqlHelper.EscapeString(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
            If Ds.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีข้อมูลประชากรรายนี้แล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
        ElseIf txtCID.Text.Replace("_", "").Replace(" ", "") <> tmpCID Then
            Ds = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & MySqlHelper.EscapeString(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
            If Ds.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีข้อมูลประชากรรายนี้แล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
        End If

        ' The number is required unless chkNoCID is ticked, in which case AddData generates one
        ' from the new PID.
        If chkNoCID.Checked = False Then
            If Trim(txtCID.Text.Replace("_", "")).Replace(" ", "") = "" Then
                MessageBox.Show("กรุณาใส่เลขประจำตัวประชาชนก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
        End If


        ' Name and surname are required whatever ChkData says. Trim means a name made only of
        ' spaces counts as empty.
        If txtName.Text.Trim = "" Then
            MessageBox.Show("กรุณาใส่ชื่อก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        If txtLName.Text.Trim = "" Then
            MessageBox.Show("กรุณาใส่นามสกุลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        ' An incomplete tab does not block saving: OK goes on and AddData stores STATUS_AF '0'
        ' instead of '1', while Cancel returns.
        If ChkData = False Then
            If MessageBox.Show("การบันทึกข้อมูลยังไม่สมบูรณ์ คุณต้องการบันทึกหรือไม่" & vbCrLf & "กด OK หากต้องการบันทึก กด Cancel หากไม่ต้องการบันทึก", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Cancel Then
                Return
            End If
        End If


        AddData()
    End Sub

    ''' <summary>
    ''' Writes the person tab to m_person: a new row with the next PID when tmpAdd is set, else an
    ''' update keyed on txtPID. CID, NAME, LNAME and the parents' and couple's ID numbers are stored
    ''' encoded; dates typed with a Buddhist year are stored as Gregorian yyyyMMdd.
    ''' </summary>
    Private Sub AddData()
        Dim D_Update As String
        Dim CID As String
        Dim nPid As String = ""
        Dim HN As String
        Dim Ds As DataSet
        Dim statusAF As String

        ' MAX(PID+0) makes MySQL compare the PIDs as numbers, so "10" beats "9". An empty table
        ' gives NULL, and the first PID is then "1". The value is read on every save, but only the
        ' insert and the generated number use it.
        Ds = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(PID+0) AS PID", " m_person", "")
        If IsDBNull(Ds.Tables(0).Rows(0)("PID")) = True Then
            nPid = "1"
        Else
            ' The next PID is the maximum plus one, so a highest PID of 41 gives 42.
            nPid = CInt(Ds.Tables(0).Rows(0)("PID") + 1)
        End If

        CID = ""
        ' A number is generated only for a new person; an edit keeps the typed number even with
        ' the option ticked.
        If chkNoCID.Checked = True And tmpAdd = True Then
            ' A person without an ID number gets the new PID padded to 13 digits, so PID 42
            ' becomes 0000000000042.
            CID = CInt(nPid).ToString("0000000000000")
        Else
            ' Otherwise, the typed number is taken without mask placeholders.
            CID = Trim(txtCID.Text.Replace("_", ""))
        End If
        ' Whichever number was chosen is stripped of spaces, encoded and escaped once here. The
        ' insert and the update put CID into quotes as it is.
        CID = MySqlHelper.EscapeString(ModEnCrypt.Encode(Trim(CID.Replace(" ", ""))))

        ' A typed HN is kept; an empty one gets the next number when chkHN is ticked.
        HN = Trim(txtHN.Text)
        If HN = "" And chkHN.Checked = True Then
            ' MAX(HN+0) compares the HNs as numbers. With no HN stored yet the first is "1";
            ' otherwise it is the highest plus one.
            Ds = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(HN+0) AS HN", " m_person", "")
            If IsDBNull(Ds.Tables(0).Rows(0)("HN")) = True Then
                HN = "1"
            Else
                HN = CInt(Ds.Tables(0).Rows(0)("HN") + 1)
            End If
        End If

        ' These column and value pairs are shared by the insert and the update, so a field added
        ' here lands in both statements. Every value is escaped when the SQL is assembled.
        Dim values As New List(Of String())
        values.Add(New String() {"HN", HN})
        values.Add(New String() {"PRENAME", txtPrename.Text.Replace("_", "")})
        ' Names are encoded before storage, the same encoding that SearchPerson and the
        ' autocomplete list undo with Decode.
        values.Add(New String() {"NAME", ModEnCrypt.Encode(txtName.Text.Trim)})
        values.Add(New String() {"LNAME", ModEnCrypt.Encode(txtLName.Text.Trim)})
        values.Add(New String() {"SEX", Trim(txtSEX.Text.Replace("_", ""))})
        ' SaveDateText gives "" for a blank box, so BIRTH and MOVEIN may be stored empty.
        values.Add(New String() {"BIRTH", SaveDateText(txtBirth)})
        values.Add(New String() {"MSTATUS", txtMSTATUS.Text.Replace("_", "")})
        values.Add(New String() {"OCCUPATION_OLD", txtOCCUPATION_OLD.Text.Replace("_", "")})
        values.Add(New String() {"OCCUPATION_NEW", txtOCCUPATION_NEW.Text.Replace("_", "")})
        values.Add(New String() {"OCCUPATION", txtOcupationDesc.Text.Trim})
        values.Add(New String() {"RACE", txtRACE.Text.Replace("_", "")})
        values.Add(New String() {"NATION", txtNATION.Text.Replace("_", "")})
        values.Add(New String() {"RELIGION", txtRELIGION.Text.Replace("_", "")})
        values.Add(New String() {"EDUCATION", txtEDUCATION.Text.Replace("_", "")})
        values.Add(New String() {"FSTATUS", txtFSTATUS.Text.Replace("_", "")})
        ' The parents' and couple's numbers are stripped of mask characters and spaces and stored
        ' encoded, like CID.
        values.Add(New String() {"FATHER", ModEnCrypt.Encode(txtFATHER.Text.Replace("_", "").Replace(" ", ""))})
        values.Add(New String() {"MOTHER", ModEnCrypt.Encode(txtMOTHER.Text.Replace("_", "").Replace(" ", ""))})
        values.Add(New String() {"COUPLE", ModEnCrypt.Encode(txtCOUPLE.Text.Replace("_", "").Replace(" ", ""))})
        values.Add(New String() {"VSTATUS", txtVSTATUS.Text.Replace("_", "")})
        values.Add(New String() {"MOVEIN", SaveDateText(txtMOVEIN)})
        values.Add(New String() {"ABOGROUP", txtABOGROUP.Text.Replace("_", "")})
        values.Add(New String() {"RHGROUP", txtRHGROUP.Text.Replace("_", "")})
        values.Add(New String() {"LABOR", txtLABOR.Text.Replace("_", "")})
        values.Add(New String() {"PASSPORT", txtPASSPORT.Text.Replace("_", "").Trim})
        values.Add(New String() {"TYPEAREA", txtTYPEAREA.Text.Replace("_", "")})

        ' STATUS_AF records whether the save passed CheckDATA: "1" when complete, "0" when saved
        ' anyway after the question.
        If ChkData = False Then
            statusAF = "0"
        Else
            statusAF = "1"
        End If

        ' The year part of MySQL_Sysdate has 543 taken off and the remaining ten characters are
        ' appended, so 25670315093000 becomes 20240315093000.
        D_Update = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        If tmpAdd = True Then
            ' A new row always gets DISCHARGE '9', the current HID and the user ID.
            Dim cols As String = "HOSPCODE,HID,PID,CID"
            ' HID comes from hHID, which SearchPerson fills from a loaded row.
            Dim vals As String = "'" & MySqlHelper.EscapeString(vHcode) & "','" & MySqlHelper.EscapeString(hHID) & "','" & MySqlHelper.EscapeString(nPid) & "','" & CID & "'"
            For Each v As String() In values
                cols &= "," & v(0)
                vals &= ",'" & MySqlHelper.EscapeString(v(1)) & "'"
            Next
            ' Insertm_table takes the table with its column list and the matching value list.
            ' D_UPDATE, USER_REC, DISCHARGE and STATUS_AF are appended after the shared columns,
            ' in the same order on both sides.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_person (" & cols & ",D_UPDATE,USER_REC,DISCHARGE,STATUS_AF)", vals & ",'" & MySqlHelper.EscapeString(D_Update) & "','" & MySqlHelper.EscapeString(vUSERID) & "','9','" & statusAF & "'")
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' After an insert, later saves on this form take the update branch, and the other
            ' tabs save under the new PID.
            txtPID.Text = nPid
            txtHN.Text = HN
            pPID = nPid
            tmpAdd = False
            tmpUpdate = True
        Else
            ' The update is keyed on txtPID and leaves HID, PID and DISCHARGE unchanged.
            Dim sets As String = "CID = '" & CID & "'"
            For Each v As String() In values
                sets &= "," & v(0) & " = '" & MySqlHelper.EscapeString(v(1)) & "'"
            Next
            ' The SET list starts with the encoded CID, then the shared pairs, followed by the
            ' user, stamp and status.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person", sets & ",USER_REC = '" & MySqlHelper.EscapeString(vUSERID) & "',D_UPDATE = '" & MySqlHelper.EscapeString(D_Update) & "',STATUS_AF = '" & statusAF & "'", "PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "'")
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ' The parents', couple's names and the phone number are kept beside the person.
        UpdateFamilyname()

        ' After any save, the no-number option is turned off, so a later save cannot generate a
        ' second number.
        chkNoCID.Enabled = False

        ' MySQL_Sysdate is parsed as yyyyMMddHHmmss in the current culture and shown as d MMM yyyy
        ' HH:mm:ss with the name of the saving user.
        lblUpdate.Text = "ปรับปรุงข้อมูลเมื่อ " & Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate, "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & " โดย " & ClsBusiness.Lc_Business.SELECT_NAME_USERID(vUSERID)

    End Sub

    ''' <summary>
    ''' Rechecks the death tab and rebuilds chkDataDeath for cmdSaveDeath_Click. The death date,
    ''' cause A, the underlying cause, the pregnancy code and the place code can clear the flag.
    ''' Causes B to D and the other disease only get their names shown, and the hospital of death is
    ''' only coloured.
    ''' </summary>
    Private Sub CheckDeath()
        chkDataDeath = True
        Dim strICD10TH As String = "0"
        Dim strICD10EN As String = "0"
        ' With vICD10TH "1", the labels show the Thai name and the tooltips the English one;
        ' otherwise the two are swapped.
        If vICD10TH = "1" Then
            strICD10TH = "1"
            strICD10EN = "0"
        Else
            strICD10TH = "0"
            strICD10EN = "1"
        End If
        'txtDDEATH
        If Trim(txtDDEATH.Text.Replace("_", "")).Replace("/", "") = "" Then
            ' A death date is required; mask "_" and "/" are removed before the blank test.
            txtDDEATH.BackColor = Color.LightPink
            chkDataDeath = False
        Else
            ' Only the form of the date is tested here; the after-today test is in the date box's
            ' handlers.
            If Not CheckDate(txtDDEATH.Text) Then
                txtDDEATH.BackColor = Color.LightPink
                chkDataDeath = False
            Else
                txtDDEATH.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If
        'txtPDEATH
        If txtPDEATH.Text = "1" Then
            'txtHOSPDEATH
            If txtHOSPDEATH.Text.Replace("_", "") <> "" And CheckHOSP(txtHOSPDEATH.Text) Then
                ' For a death in a facility (place code 1), the hospital must pass CheckHOSP; its
                ' name then goes into lblHOSPDEATH and the place option is ticked. A rejected code
                ' is painted but leaves chkDataDeath as it is.
                txtHOSPDEATH.BackColor = Color.FromArgb(255, 255, 128)
                lblHOSPDEATH.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtHOSPDEATH.Text)
                optPDEATH1.Checked = True
            Else
                txtHOSPDEATH.BackColor = Color.LightPink
            End If
        Else
            ' For any other place, the hospital box is accepted whatever it holds.
            txtHOSPDEATH.BackColor = Color.FromArgb(255, 255, 128)
        End If

        'txtCDEATH_A
        If txtCDEATH_A.Text <> "" Then
            ' The lookup's "xxx" reply is treated as an unknown code. Each accepted code is looked
            ' up three times: twice for the label and once in the other language for the tooltip.
            If ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtCDEATH_A.Text, strICD10TH) <> "xxx" Then
                lblCDEATH_A.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtCDEATH_A.Text, strICD10TH)
                ToolTip1.SetToolTip(lblCDEATH_A, ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtCDEATH_A.Text, strICD10EN))
                txtCDEATH_A.BackColor = SystemColors.Window
            Else
                lblCDEATH_A.Text = "รหัสไม่ถูกต้อง"
                txtCDEATH_A.BackColor = Color.LightPink
                chkDataDeath = False
            End If
        Else
            ' Cause A is required, so an empty box clears the flag.
            txtCDEATH_A.BackColor = Color.LightPink
            chkDataDeath = False
        End If
        'txtCDEATH_B
        If txtCDEATH_B.Text <> "" Then
            ' Causes B, C and D are optional: an unknown code only changes the label text.
            If ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtCDEATH_B.Text, strICD10TH) <> "xxx" Then
                lblCDEATH_B.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtCDEATH_B.Text, strICD10TH)
                ToolTip1.SetToolTip(lblCDEATH_B, ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtCDEATH_B.Text, strICD10EN))
            Else
                lblCDEATH_B.Text = "รหัสไม่ถูกต้อง"
            End If
        End If
        'txtCDEATH_C
        If txtCDEATH_C.Text <> "" Then
            If ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtCDEATH_C.Text, strICD10TH) <> "xxx" Then
                lblCDEATH_C.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtCDEATH_C.Text, strICD10TH)
                ToolTip1.SetToolTip(lblCDEATH_C, ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtCDEATH_C.Text, strICD10EN))
            Else
                lblCDEATH_C.Text = "รหัสไม่ถูกต้อง"
            End If
        End If
        'txtCDEATH_D
        If txtCDEATH_D.Text <> "" Then
            If ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtCDEATH_D.Text, strICD10TH) <> "xxx" Then
                lblCDEATH_D.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtCDEATH_D.Text, strICD10TH)
                ToolTip1.SetToolTip(lblCDEATH_D, ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtCDEATH_D.Text, strICD10EN))
            Else
                lblCDEATH_D.Text = "รหัสไม่ถูกต้อง"
            End If
        End If
        'รหัสโรคหรือภาวะอื่นที่เป็นสาเหตุหนุน
        If txtODISEASE.Text <> "" Then
            ' The other contributing disease is optional, like causes B to D.
            If ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtODISEASE.Text, strICD10TH) <> "xxx" Then
                lblODISEASE.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtODISEASE.Text, strICD10TH)
                ToolTip1.SetToolTip(lblODISEASE, ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtODISEASE.Text, strICD10EN))
            Else
                lblODISEASE.Text = "รหัสไม่ถูกต้อง"
            End If
        End If
        'txtCDEATH
        If txtCDEATH.Text <> "" Then
            ' The underlying cause is required, like cause A.
            If ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtCDEATH.Text, strICD10TH) <> "xxx" Then
                lblCDEATH.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtCDEATH.Text, strICD10TH)
                ToolTip1.SetToolTip(lblCDEATH, ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtCDEATH.Text, strICD10EN))
                txtCDEATH.BackColor = SystemColors.Window
            Else
                lblCDEATH.Text = "รหัสไม่ถูกต้อง"
                txtCDEATH.BackColor = Color.LightPink
                chkDataDeath = False
            End If
        Else
            txtCDEATH.BackColor = Color.LightPink
            chkDataDeath = False
        End If
        'txtPREGDEATH
        If txtPREGDEATH.Text <> "1" And txtPREGDEATH.Text <> "2" And txtPREGDEATH.Text <> "3" And txtPREGDEATH.Text <> "4" And txtPREGDEATH.Text <> "9" Then
            ' Only pregnancy codes 1, 2, 3, 4 and 9 pass; a blank box fails as well.
            txtPREGDEATH.BackColor = Color.LightPink
            chkDataDeath = False
        Else
            ' An accepted code ticks its option, keeping the options in step with the typed code.
            If txtPREGDEATH.Text = "1" Then
                optPREGDEATH1.Checked = True
            ElseIf txtPREGDEATH.Text = "2" Then
                optPREGDEATH2.Checked = True
            ElseIf txtPREGDEATH.Text = "3" Then
                optPREGDEATH3.Checked = True
            ElseIf txtPREGDEATH.Text = "4" Then
                optPREGDEATH4.Checked = True
            ElseIf txtPREGDEATH.Text = "9" Then
                optPREGDEATH9.Checked = True
            End If
            ' For sex code 1, only pregnancy code 4 is accepted; any other code with that sex is
            ' flagged.
            If txtSEX.Text = "1" And Not txtPREGDEATH.Text = "4" Then
                txtPREGDEATH.BackColor = Color.LightPink
                chkDataDeath = False
            Else
                txtPREGDEATH.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If

        ' The place of death must be 1 or 2; an accepted code ticks its option.
        If txtPDEATH.Text <> "1" And txtPDEATH.Text <> "2" Then
            txtPDEATH.BackColor = Color.LightPink
            chkDataDeath = False
        Else
            If txtPDEATH.Text = "1" Then
                optPDEATH1.Checked = True
            ElseIf txtPDEATH.Text = "2" Then
                optPDEATH2.Checked = True
            End If
            txtPDEATH.BackColor = Color.FromArgb(255, 255, 128)
        End If
        'txtPROVIDER
        If txtPROVIDER.Text <> "" Then
            ' The provider code is only mirrored into the combo and is not checked.
            cboPROVIDER.SelectedValue = txtPROVIDER.Text
        End If
    End Sub

    ''' <summary>
    ''' Enter on the hospital: an empty box only clears its label, otherwise the tab is rechecked.
    ''' The focus then moves to the provider.
    ''' </summary>
    Private Sub txtHOSPDEATH_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHOSPDEATH.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtHOSPDEATH.Text.Replace("_", "") <> "" Then
                    CheckDeath()
                Else
                    lblHOSPDEATH.Text = ""
                End If
                txtPROVIDER.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtHOSPDEATH_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHOSPDEATH.Leave
        CheckDeath()
    End Sub

    ''' <summary>
    ''' frmHospSearch hands its pick back in vTmpHcode, which is emptied after reading so the value
    ''' does not linger for the next search.
    ''' </summary>
    Private Sub cmdHospDeath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHospDeath.Click
        Dim objfrmHospSearch As New frmHospSearch
        objfrmHospSearch.ShowDialog()
        txtHOSPDEATH.Text = vTmpHcode
        vTmpHcode = ""
        CheckDeath()
    End Sub

    ''' <summary>
    ''' Enter on the death date: a filled box must be a real date not after today, else it is
    ''' emptied and the focus passes to cause A. A blank box skips both tests, and CheckDeath then
    ''' flags it as missing.
    ''' </summary>
    Private Sub txtDDEATH_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDDEATH.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtDDEATH.Text.Replace("/", "").Replace("_", "") <> "" Then
                    ' CheckDate
                    If CheckDate(txtDDEATH.Text) <> True Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDDEATH.Clear()
                        txtDDEATH.BackColor = Color.LightPink
                        txtCDEATH_A.Select()
                        Exit Sub
                    End If
                    'CheckDateToday
                    Dim ds As Date
                    Dim dateSave As Date
                    Dim datesaveD1 As String

                    ds = CDate(txtDDEATH.Text)
                    ' Taking 543 years off the Buddhist year gives the date that CheckDateToday
                    ' takes, so 02/01/2567 is tested as 20240102.
                    dateSave = ds.AddYears(-543)
                    datesaveD1 = dateSave.ToString("yyyyMMdd")
                    If CheckDateToday(datesaveD1) <> True Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDDEATH.Clear()
                        txtDDEATH.BackColor = Color.LightPink
                        txtCDEATH_A.Select()
                        Exit Sub
                    End If
                End If
                CheckDeath()
                txtCDEATH_A.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the death date runs the same checks as Enter.
    ''' </summary>
    Private Sub txtDDEATH_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDDEATH.Leave
        If txtDDEATH.Text.Replace("/", "").Replace("_", "") <> "" Then
            ' CheckDate
            If CheckDate(txtDDEATH.Text) <> True Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDDEATH.Clear()
                txtDDEATH.BackColor = Color.LightPink
                txtCDEATH_A.Select()
                Exit Sub
            End If
            'CheckDateToday
            Dim ds As Date
            Dim dateSave As Date
            Dim datesaveD1 As String

            ds = CDate(txtDDEATH.Text)
            dateSave = ds.AddYears(-543)
            datesaveD1 = dateSave.ToString("yyyyMMdd")
            If CheckDateToday(datesaveD1) <> True Then
                MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDDEATH.Clear()
                txtDDEATH.BackColor = Color.LightPink
                txtCDEATH_A.Select()
                Exit Sub
            End If
        End If
        CheckDeath()
    End Sub

    ''' <summary>
    ''' The calendar is only shown here; its handlers below copy its date into the box.
    ''' </summary>
    Private Sub cmdDDEATH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDDEATH.Click
        Me.DateTimePicker7.Visible = True
    End Sub

    ''' <summary>
    ''' Enter in the calendar copies the date and rechecks without moving the focus.
    ''' </summary>
    Private Sub DateTimePicker7_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker7.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDDEATH.Text = DateTimePicker7.Value.ToString("dd/MM/yyyy")
                CheckDeath()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Losing focus copies the date once more, moves on to cause A and rechecks.
    ''' </summary>
    Private Sub DateTimePicker7_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker7.LostFocus
        txtDDEATH.Text = DateTimePicker7.Value.ToString("dd/MM/yyyy")
        txtCDEATH_A.Select()
        CheckDeath()
    End Sub

    ''' <summary>
    ''' Every change of the calendar is written into the box straight away.
    ''' </summary>
    Private Sub DateTimePicker7_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker7.ValueChanged
        txtDDEATH.Text = DateTimePicker7.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Codes are upper-cased first, so lower-case entry is looked up and later saved as capitals.
    ''' After moving on, an emptied box also blanks its label, which CheckDeath does not touch for
    ''' an empty optional code.
    ''' </summary>
    Private Sub txtCDEATH_A_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCDEATH_A.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtCDEATH_A.Text = txtCDEATH_A.Text.ToUpper
                CheckDeath()
                txtCDEATH_B.Select()
                If txtCDEATH_A.Text = "" Then lblCDEATH_A.Text = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' On leaving, the check runs before upper-casing; the save upper-cases all causes again.
    ''' </summary>
    Private Sub txtCDEATH_A_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCDEATH_A.Leave
        CheckDeath()
        txtCDEATH_A.Text = txtCDEATH_A.Text.ToUpper
        If txtCDEATH_A.Text = "" Then lblCDEATH_A.Text = ""
    End Sub

    ''' <summary>
    ''' frmICD10Search returns the picked code in dDiagCode, which is checked and then emptied so
    ''' the next search button does not reuse it.
    ''' </summary>
    Private Sub cmdCDEATH_A_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCDEATH_A.Click
        Dim objfrmICD10Search As New frmICD10Search
        objfrmICD10Search.ShowDialog()
        txtCDEATH_A.Text = dDiagCode
        CheckDeath()
        dDiagCode = ""
    End Sub

    ''' <summary>
    ''' Cause B leads to cause C.
    ''' </summary>
    Private Sub txtCDEATH_B_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCDEATH_B.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtCDEATH_B.Text = txtCDEATH_B.Text.ToUpper
                CheckDeath()
                txtCDEATH_C.Select()
                If txtCDEATH_B.Text = "" Then lblCDEATH_B.Text = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' On leaving, causes B to D are upper-cased after the check, the same as cause A.
    ''' </summary>
    Private Sub txtCDEATH_B_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCDEATH_B.Leave
        CheckDeath()
        txtCDEATH_B.Text = txtCDEATH_B.Text.ToUpper
        If txtCDEATH_B.Text = "" Then lblCDEATH_B.Text = ""
    End Sub

    Private Sub cmdCDEATH_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCDEATH_B.Click
        Dim objfrmICD10Search As New frmICD10Search
        objfrmICD10Search.ShowDialog()
        txtCDEATH_B.Text = dDiagCode
        CheckDeath()
        dDiagCode = ""
    End Sub

    ''' <summary>
    ''' Cause C leads to cause D.
    ''' </summary>
    Private Sub txtCDEATH_C_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCDEATH_C.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtCDEATH_C.Text = txtCDEATH_C.Text.ToUpper
                CheckDeath()
                txtCDEATH_D.Select()
                If txtCDEATH_C.Text = "" Then lblCDEATH_C.Text = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtCDEATH_C_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCDEATH_C.Leave
        CheckDeath()
        txtCDEATH_C.Text = txtCDEATH_C.Text.ToUpper
        If txtCDEATH_C.Text = "" Then lblCDEATH_C.Text = ""
    End Sub

    Private Sub cmdCDEATH_C_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCDEATH_C.Click
        Dim objfrmICD10Search As New frmICD10Search
        objfrmICD10Search.ShowDialog()
        txtCDEATH_C.Text = dDiagCode
        CheckDeath()
        dDiagCode = ""
    End Sub

    ''' <summary>
    ''' Cause D leads to the other contributing disease.
    ''' </summary>
    Private Sub txtCDEATH_D_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCDEATH_D.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtCDEATH_D.Text = txtCDEATH_D.Text.ToUpper
                CheckDeath()
                txtODISEASE.Select()
                If txtCDEATH_D.Text = "" Then lblCDEATH_D.Text = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtCDEATH_D_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCDEATH_D.Leave
        CheckDeath()
        txtCDEATH_D.Text = txtCDEATH_D.Text.ToUpper
        If txtCDEATH_D.Text = "" Then lblCDEATH_D.Text = ""
    End Sub

    Private Sub cmdCDEATH_D_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCDEATH_D.Click
        Dim objfrmICD10Search As New frmICD10Search
        objfrmICD10Search.ShowDialog()
        txtCDEATH_D.Text = dDiagCode
        CheckDeath()
        dDiagCode = ""
    End Sub

    ''' <summary>
    ''' The other disease leads to the underlying cause.
    ''' </summary>
    Private Sub txtODISEASE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtODISEASE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtODISEASE.Text = txtODISEASE.Text.ToUpper
                CheckDeath()
                txtCDEATH.Select()
                If txtODISEASE.Text = "" Then lblODISEASE.Text = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtODISEASE_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtODISEASE.Leave
        txtODISEASE.Text = txtODISEASE.Text.ToUpper
        CheckDeath()
        If txtODISEASE.Text = "" Then lblODISEASE.Text = ""
    End Sub

    ''' <summary>
    ''' The other disease's search button works like the cause buttons: pick, copy, recheck, then
    ''' empty dDiagCode.
    ''' </summary>
    Private Sub cmdODISEASE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdODISEASE.Click
        Dim objfrmICD10Search As New frmICD10Search
        objfrmICD10Search.ShowDialog()
        txtODISEASE.Text = dDiagCode
        CheckDeath()
        dDiagCode = ""
    End Sub

    ''' <summary>
    ''' The underlying cause leads to the pregnancy code.
    ''' </summary>
    Private Sub txtCDEATH_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCDEATH.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtCDEATH.Text = txtCDEATH.Text.ToUpper
                CheckDeath()
                txtPREGDEATH.Select()
                If txtCDEATH.Text = "" Then lblCDEATH.Text = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtCDEATH_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCDEATH.Leave
        txtCDEATH.Text = txtCDEATH.Text.ToUpper
        CheckDeath()
        If txtCDEATH.Text = "" Then lblCDEATH.Text = ""
    End Sub

    ''' <summary>
    ''' The underlying cause's search button follows the same pattern as the other search buttons.
    ''' </summary>
    Private Sub cmdCDEATH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCDEATH.Click
        Dim objfrmICD10Search As New frmICD10Search
        objfrmICD10Search.ShowDialog()
        txtCDEATH.Text = dDiagCode
        CheckDeath()
        dDiagCode = ""
    End Sub

    ''' <summary>
    ''' The pregnancy code leads to the place of death.
    ''' </summary>
    Private Sub txtPREGDEATH_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPREGDEATH.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckDeath()
                txtPDEATH.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the pregnancy code rechecks the tab so its option follows the typed code.
    ''' </summary>
    Private Sub txtPREGDEATH_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPREGDEATH.Leave
        CheckDeath()
    End Sub

    ''' <summary>
    ''' After the place code is checked, code 1 enables the hospital box and its search button and
    ''' moves there. Any other code disables both and skips to the provider.
    ''' </summary>
    Private Sub txtPDEATH_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPDEATH.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckDeath()
                If txtPDEATH.Text = "1" Then
                    txtHOSPDEATH.Enabled = True
                    cmdHospDeath.Enabled = True
                    txtHOSPDEATH.Select()
                Else
                    txtHOSPDEATH.Enabled = False
                    cmdHospDeath.Enabled = False
                    txtPROVIDER.Select()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the place code does the same enabling and focus move as Enter.
    ''' </summary>
    Private Sub txtPDEATH_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPDEATH.Leave
        CheckDeath()
        If txtPDEATH.Text = "1" Then
            txtHOSPDEATH.Enabled = True
            cmdHospDeath.Enabled = True
            txtHOSPDEATH.Select()
        Else
            txtHOSPDEATH.Enabled = False
            cmdHospDeath.Enabled = False
            txtPROVIDER.Select()
        End If
    End Sub

    ''' <summary>
    ''' Enter on the provider rechecks and moves to the death save button.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckDeath()
                cmdSaveDeath.Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the provider always sends the focus to the save button.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPROVIDER.Leave
        CheckDeath()
        cmdSaveDeath.Focus()
    End Sub

    ''' <summary>
    ''' Picking a provider only copies its code; the tab is not rechecked.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
    End Sub

    ''' <summary>
    ''' Each pregnancy option writes its code into the box and rechecks, so the box, the options and
    ''' chkDataDeath agree.
    ''' </summary>
    Private Sub optPREGDEATH1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPREGDEATH1.Click
        If optPREGDEATH1.Checked = True Then
            txtPREGDEATH.Text = "1"
        End If
        CheckDeath()
    End Sub

    Private Sub optPREGDEATH2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPREGDEATH2.Click
        If optPREGDEATH2.Checked = True Then
            txtPREGDEATH.Text = "2"
        End If
        CheckDeath()
    End Sub

    Private Sub optPREGDEATH3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPREGDEATH3.Click
        If optPREGDEATH3.Checked = True Then
            txtPREGDEATH.Text = "3"
        End If
        CheckDeath()
    End Sub

    Private Sub optPREGDEATH4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPREGDEATH4.Click
        If optPREGDEATH4.Checked = True Then
            txtPREGDEATH.Text = "4"
        End If
        CheckDeath()
    End Sub

    Private Sub optPREGDEATH9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPREGDEATH9.Click
        If optPREGDEATH9.Checked = True Then
            txtPREGDEATH.Text = "9"
        End If
        CheckDeath()
    End Sub

    ''' <summary>
    ''' The place options write their code, then enable or disable the hospital box as the place
    ''' box's handlers do, and recheck.
    ''' </summary>
    Private Sub optPDEATH1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPDEATH1.Click
        If optPDEATH1.Checked = True Then
            txtPDEATH.Text = "1"
        End If
        If txtPDEATH.Text = "1" Then
            txtHOSPDEATH.Enabled = True
            cmdHospDeath.Enabled = True
            txtHOSPDEATH.Select()
        Else
            txtHOSPDEATH.Enabled = False
            cmdHospDeath.Enabled = False
            txtPROVIDER.Select()
        End If
        CheckDeath()
    End Sub

    Private Sub optPDEATH2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPDEATH2.Click
        If optPDEATH2.Checked = True Then
            txtPDEATH.Text = "2"
        End If
        If txtPDEATH.Text = "1" Then
            txtHOSPDEATH.Enabled = True
            cmdHospDeath.Enabled = True
            txtHOSPDEATH.Select()
        Else
            txtHOSPDEATH.Enabled = False
            cmdHospDeath.Enabled = False
            txtPROVIDER.Select()
        End If
        CheckDeath()
    End Sub

    ''' <summary>
    ''' Empties the death entries after a cancellation. txtHOSPDEATH and txtPROVIDER keep their
    ''' text; only the hospital label is cleared.
    ''' </summary>
    Private Sub ClearDataDeath()
        txtDDEATH.Text = ""
        txtCDEATH_A.Text = ""
        lblCDEATH_A.Text = ""
        txtCDEATH_B.Text = ""
        lblCDEATH_B.Text = ""
        txtCDEATH_C.Text = ""
        lblCDEATH_C.Text = ""
        txtCDEATH_D.Text = ""
        lblCDEATH_D.Text = ""

        txtODISEASE.Text = ""
        lblODISEASE.Text = ""

        txtCDEATH.Text = ""
        lblCDEATH.Text = ""
        optPDEATH1.Checked = False
        optPDEATH2.Checked = False
        optPREGDEATH1.Checked = False
        optPREGDEATH2.Checked = False
        optPREGDEATH3.Checked = False
        optPREGDEATH4.Checked = False
        optPREGDEATH9.Checked = False
        txtPREGDEATH.Text = ""
        lblHOSPDEATH.Text = ""
        txtPDEATH.Text = ""
    End Sub

    ''' <summary>
    ''' Saves or cancels the person's death record. With chkDelete ticked the record is cancelled;
    ''' otherwise the tab must pass CheckDeath, and the death row is inserted or updated with the
    ''' person marked as discharged.
    ''' </summary>
    Private Sub cmdSaveDeath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveDeath.Click
        Dim ICD10_A As String
        Dim ICD10_B As String
        Dim ICD10_C As String
        Dim ICD10_D As String
        Dim ICD10_E As String
        Dim strSTATUS_DATA As String
        Dim strPREGDEATH As String
        Dim strPDEATH As String
        Dim strPROVIDER As String
        Dim strHOSPDEATH As String
        Dim date1 As String
        Dim dateDDEATH As String
        Dim dateCDEATH As String
        Dim dateDIPCH As String
        Dim strQuery As String
        Dim ds As Date
        Dim dateSave As Date

        ' The stamp is MySQL_Sysdate with 543 taken off its year, as in AddData.
        date1 = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ' Nothing is written without a loaded person.
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณาเลือกคนที่ต้องการบันทึกก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            'txtCDEATH_A
            If txtCDEATH_A.Text <> "" Then
                ' Cause A may not start with R, V, W, X, Y, U, S or T. Only the first letter is
                ' tested, and a rejected code is selected for retyping.
                If txtCDEATH_A.Text.Substring(0, 1) = "R" Or txtCDEATH_A.Text.Substring(0, 1) = "V" Or txtCDEATH_A.Text.Substring(0, 1) = "W" Or txtCDEATH_A.Text.Substring(0, 1) = "X" Or txtCDEATH_A.Text.Substring(0, 1) = "Y" Or txtCDEATH_A.Text.Substring(0, 1) = "U" Or txtCDEATH_A.Text.Substring(0, 1) = "S" Or txtCDEATH_A.Text.Substring(0, 1) = "T" Then
                    MessageBox.Show("รหัสนี้ไม่สามารถให้ได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCDEATH_A.Select()
                    txtCDEATH_A.SelectAll()
                    Exit Sub
                End If
            End If

            ' The other causes refuse U and Z codes.
            For Each box As TextBox In {txtCDEATH_B, txtCDEATH_C, txtCDEATH_D, txtCDEATH}
                ' AndAlso keeps Substring from running on an empty box.
                If box.Text <> "" AndAlso (box.Text.Substring(0, 1) = "U" Or box.Text.Substring(0, 1) = "Z") Then
                    MessageBox.Show("รหัสนี้ไม่สามารถให้ได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    box.Select()
                    box.SelectAll()
                    Exit Sub
                End If
            Next

            If chkDelete.Checked Then
                ' Cancelling needs the signed-in provider's ID number for the correction log;
                ' without one, the warning is shown and nothing changes.
                Dim strProviderCID As String = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER_CID(vPROVIDER_ID)
                If strProviderCID = "" Then
                    MessageBox.Show("ไม่สามารถยกเลิกได้ เนื่องจากผู้ยกเลิกไม่มีเลขประชาชน 13 หลัก?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
                Else
                    ' Cancel on the question unticks chkDelete and leaves the record alone.
                    If MessageBox.Show("ต้องการยกเลิกข้อมูลการตายของบุคคลรายนี้?" & vbCrLf & "ยืนยันการยกเลิกกด OK หากไม่ต้องการยกเลิก กด Cancel", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then
                        chkDelete.Checked = False
                        Exit Sub
                    End If
                    ' The death row is kept but marked STATUS_AF '8', and the person goes back to
                    ' DISCHARGE '9' with no discharge date.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_death", " STATUS_AF = '8', D_UPDATE = '" & date1 & "',USER_REC = '" & vUSERID & "' ", "PID = '" & SqlText(txtPID.Text) & "'")
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person", " DISCHARGE = '9',DDISCHARGE = '', D_UPDATE = '" & date1 & "',USER_REC = '" & vUSERID & "' ", "PID = '" & SqlText(txtPID.Text) & "'")
                    ' The correction is logged as JSON-like text with # in place of double quotes,
                    ' such as {#HOSPCODE#:#<unit>#,#PID#:#42#,#EDITOR_CID#:#<number>#}, under
                    ' TABLENAME 'DEATH'.
                    strQuery = "{#HOSPCODE#:#" & vHcode & "#,#PID#:#" & txtPID.Text & "#,#EDITOR_CID#:#" & strProviderCID & "#}"
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" & vHcode & "','DEATH','" & SqlText(strQuery) & "','" & date1 & "','1'")
                    Call ClearDataDeath()
                End If
            Else
                'CheckDate "txtDDEATH"
                'txtCDEATH_A txtCDEATH_B txtCDEATH_C txtCDEATH_D txtODISEASE txtCDEATH txtPREGDEATH txtPDEATH
                If chkDataDeath = False Then
                    ' chkDataDeath comes from the last CheckDeath run, so the save is refused
                    ' until every required death field has passed.
                    MessageBox.Show("กรุณาบันทึกข้อมูลให้ครบถ้วน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    chkDataDeath = False
                    Exit Sub
                End If
                ' Every value goes through SqlText before it is placed in quotes. Upper-casing
                ' again here covers a code that never went through its Enter or Leave handler.
                strHOSPDEATH = SqlText(txtHOSPDEATH.Text.Replace("_", ""))
                ICD10_A = SqlText(txtCDEATH_A.Text.Replace("_", "").ToUpper)
                ICD10_B = SqlText(txtCDEATH_B.Text.Replace("_", "").ToUpper)
                ICD10_C = SqlText(txtCDEATH_C.Text.Replace("_", "").ToUpper)
                ICD10_D = SqlText(txtCDEATH_D.Text.Replace("_", "").ToUpper)
                ICD10_E = SqlText(txtODISEASE.Text.Replace("_", "").ToUpper)
                strSTATUS_DATA = SqlText(txtCDEATH.Text.Replace("_", "").ToUpper)
                strPREGDEATH = SqlText(txtPREGDEATH.Text.Replace("_", ""))
                strPDEATH = SqlText(txtPDEATH.Text.Replace("_", ""))
                strPROVIDER = SqlText(txtPROVIDER.Text)
                'txtDDEATH
                dateDDEATH = ""
                ' DDEATH is stored as Gregorian yyyyMMdd, or "" when the box is blank.
                If Trim(txtDDEATH.Text.Replace("_", "")).Replace("/", "") = "" Then
                    dateDDEATH = ""
                Else
                    ds = CDate(txtDDEATH.Text)
                    dateSave = ds.AddYears(-543)
                    dateDDEATH = dateSave.ToString("yyyyMMdd")
                End If

                'txtCDEATH
                dateCDEATH = ""
                If Trim(txtCDEATH.Text.Replace("_", "")).Replace("/", "") = "" Then
                    dateCDEATH = ""
                Else
                    dateSave = CDate(txtDDEATH.Text)
                    ds = dateSave.AddYears(-543)
                    dateCDEATH = ds.ToString("yyyyMMdd")
                End If
                'txtDDISCHARGE
                dateDIPCH = ""
                ' The person's own death row decides between insert and update on this form.
                Dim dsDeath As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_death", " WHERE PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8'")
                ' An active death row decides the path: none means insert, one means an update of
                ' the row keyed on PID.
                If dsDeath.Tables(0).Rows.Count = 0 Then
                    ' New death rows are written with STATUS_AF '2'.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_death (HOSPCODE,PID,HOSPDEATH,DDEATH,CDEATH_A,CDEATH_B,CDEATH_C,CDEATH_D,ODISEASE,CDEATH,PREGDEATH,PDEATH,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & SqlText(txtPID.Text) & "','" & strHOSPDEATH & "','" & dateDDEATH & "','" & ICD10_A & "','" & ICD10_B & "','" & ICD10_C & "','" & ICD10_D & "','" & ICD10_E & "','" & strSTATUS_DATA & "','" & strPREGDEATH & "','" & strPDEATH & "','" & strPROVIDER & "','" & date1 & "','" & vUSERID & "','2'")
                    ' The person is marked DISCHARGE '1', with DDISCHARGE taken from dateCDEATH.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person", "DISCHARGE = '1',DDISCHARGE = '" & dateCDEATH & "',USER_REC = '" & vUSERID & "',D_UPDATE = '" & date1 & "',STATUS_AF = '2'", "PID = '" & SqlText(txtPID.Text) & "'")
                    ' The join sets every chronic-disease row of the person to TYPEDISCH '02' with
                    ' DATE_DISCH copied from m_death.DDEATH, so it has to run after the death row
                    ' is written.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic A JOIN m_death B ON(A.PID = B.PID) ", "TYPEDISCH = '02',DATE_DISCH = DDEATH,A.STATUS_AF  = '2' ", " A.PID = B.PID AND A.PID = '" & SqlText(txtPID.Text) & "' ")
                Else
                    ' The update rewrites every death column, so emptied optional causes are
                    ' stored empty.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_death", "HOSPDEATH = '" & strHOSPDEATH & "',DDEATH = '" & dateDDEATH & "',CDEATH_A = '" & ICD10_A & "',CDEATH_B = '" & ICD10_B & "',CDEATH_C = '" & ICD10_C & "',CDEATH_D = '" & ICD10_D & "',ODISEASE = '" & ICD10_E & "',CDEATH = '" & strSTATUS_DATA & "',PREGDEATH = '" & strPREGDEATH & "',PDEATH = '" & strPDEATH & "',PROVIDER = '" & strPROVIDER & "',USER_REC = '" & vUSERID & "',D_UPDATE = '" & date1 & "',STATUS_AF = '2'", "PID = '" & SqlText(txtPID.Text) & "'")
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person", "DISCHARGE = '1',DDISCHARGE = '" & dateCDEATH & "',USER_REC = '" & vUSERID & "',D_UPDATE = '" & date1 & "',STATUS_AF = '2'", "PID = '" & SqlText(txtPID.Text) & "'")
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic A JOIN m_death B ON(A.PID = B.PID) ", "TYPEDISCH = '02',DATE_DISCH = DDEATH,A.STATUS_AF  = '2' ", " A.PID = B.PID AND A.PID = '" & SqlText(txtPID.Text) & "' ")
                End If
                ' This confirmation is reached after either path.
                MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the person's allergy list and remark box. It runs when the allergy tab opens and
    ''' after each save or delete.
    ''' </summary>
    Private Sub ShowDataDrug()

        ' The join supplies the HN, CID, names and birth date that DisplayDataDrug shows; allergy
        ' rows marked STATUS_AF '8' are left out.
        Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_drugallergy A JOIN m_person B ON(A.PID = B.PID)", " WHERE A.PID = '" & SqlText(txtPID.Text) & "' AND  A.STATUS_AF <> '8' ")
        If ds1.Tables(0).Rows.Count > 0 Then
            Call DisplayDataDrug(ds1)
        Else
            ' An empty result empties the list, so the previous person's rows do not remain.
            ListView1.Items.Clear()
        End If
        ' The person's drug remark (n_drugallergy_remark) is shown under the list.
        Dim dsRemark As DataSet = ClsDataAccess.Query(ClsDataAccess.Conn(), "SELECT RX_REMARK FROM n_drugallergy_remark WHERE PID = @p0", txtPID.Text)
        ' Without a remark row, the box is emptied.
        If dsRemark.Tables(0).Rows.Count > 0 Then
            txtRx_Remark.Text = dsRemark.Tables(0).Rows(0).Item("RX_REMARK").ToString
        Else
            txtRx_Remark.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Fills ListView1 with one item per allergy row. The item text is ROWID, which ListView1Action
    ''' reads back to load a row for editing or deleting. The subitems follow the list's columns:
    ''' PID, HN, ID number, name, birth date, age, drug, type, level, record date, hospital and
    ''' update stamp.
    ''' </summary>
    Private Sub DisplayDataDrug(ByVal ds As DataSet)
        Dim FN() As String = Nothing
        Dim xItem1 As ListViewItem

        Dim Limit As Integer
        Dim dr As DataRow
        Dim Day As String = ""
        Dim tmpname As String = ""
        Dim strBirth As String
        Dim tmpDate As String = ""
        Dim CurrentDate As DateTime = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate, "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture)

        Try
            ListView1.Items.Clear()
            ' BeginUpdate holds repainting until the EndUpdate after the loop.
            ListView1.BeginUpdate() '========================================================Start UpdateListView1 
            For Limit = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(Limit)
                If Not IsDBNull(dr("ROWID")) Then
                    xItem1 = ListView1.Items.Add(dr("ROWID"))
                Else
                    xItem1 = ListView1.Items.Add("")
                End If
                If Not IsDBNull(dr("PID")) Then
                    xItem1.SubItems.Add(dr("PID"))
                Else
                    xItem1.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("HN")) Then
                    xItem1.SubItems.Add(dr("HN"))
                Else
                    xItem1.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("CID")) Then
                    ' The stored CID is encoded and is decoded for display.
                    xItem1.SubItems.Add(ModEnCrypt.Decode(dr("CID")))
                Else
                    xItem1.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("PRENAME")) Then
                    ' The prename code is turned into its name by SELECT_NAME_PRENAME and prefixed
                    ' to the decoded name.
                    tmpname = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If
                xItem1.SubItems.Add(tmpname & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME")))

                If IsDBNull(dr("BIRTH")) Then
                    xItem1.SubItems.Add("") 'วันเดือนปีเกิด
                Else
                    ' BIRTH is Gregorian yyyyMMdd: the first four digits get 543 added and the
                    ' next four are kept, so 20240315 becomes 25670315 before parsing.
                    strBirth = CDbl(dr("BIRTH").ToString.Substring(0, 4)) + 543 & dr("BIRTH").ToString.Substring(4, 4)
                    If ModEnCrypt.CheckDate(DateTime.ParseExact(strBirth, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                        Dim xDate2 As DateTime = Date.ParseExact(strBirth, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                        Dim xYear As Integer = 0
                        Dim xMonth As Integer = 0
                        Dim xDay As Integer = 0
                        Dim strResult As String = Nothing
                        ' Only a birth date before now gets an age; otherwise the age column shows
                        ' the invalid-birth-date text.
                        If xDate2 < DateTime.Now Then
                            ' The age is the time since birth turned into a DateTime counted from
                            ' 0001-01-01, with one taken off the year, month and day. A span of
                            ' 400 days gives 0002-02-05, shown as 1 year 1 month 4 days.
                            Dim b As TimeSpan = System.DateTime.Now - xDate2
                            Dim a As New DateTime(b.Ticks)
                            xYear = a.Year - 1
                            xMonth = a.Month - 1
                            xDay = a.Day - 1
                            strResult = xYear.ToString & " ปี " & xMonth.ToString & " เดือน " & xDay.ToString & " วัน "
                        Else
                            strResult = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        xItem1.SubItems.Add(Date.ParseExact(strBirth, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        xItem1.SubItems.Add(strResult) 'อายุ
                    Else
                        xItem1.SubItems.Add("")
                        xItem1.SubItems.Add("")
                    End If
                End If

                If dr("DNAME") <> "" Then
                    xItem1.SubItems.Add(dr("DNAME"))
                Else
                    xItem1.SubItems.Add("")
                End If

                ' Type and level codes are shown by name through their lookups.
                If dr("TYPEDX") <> "" Then
                    xItem1.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_TYPEDX(dr("TYPEDX")))
                Else
                    xItem1.SubItems.Add("")
                End If
                If dr("ALEVEL") <> "" Then
                    xItem1.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ALEVEL(dr("ALEVEL")))
                Else
                    xItem1.SubItems.Add("")
                End If
                If dr("DATERECORD") <> "" Then
                    ' DATERECORD gets the same +543 treatment as BIRTH and is shown as d MMM yyyy,
                    ' or as a wrong-date text when CheckDate rejects it.
                    Dim strDate As String = CDbl(dr("DATERECORD").ToString.Substring(0, 4)) + 543 & dr("DATERECORD").ToString.Substring(4, 4)
                    Dim xDate As DateTime = DateTime.ParseExact(strDate, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                    If ModEnCrypt.CheckDate(xDate.ToString("dd/MM/yyyy")) = True Then
                        xItem1.SubItems.Add(DateTime.ParseExact(CDbl(dr("DATERECORD").ToString.Substring(0, 4)) + 543 & dr("DATERECORD").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    Else
                        xItem1.SubItems.Add("วันที่ไม่ถูกต้อง")
                    End If
                Else
                    xItem1.SubItems.Add("")
                End If


                ' The informing hospital code is shown by name.
                If dr("INFORMHOSP") <> "" Then
                    xItem1.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dr("INFORMHOSP")))
                Else
                    xItem1.SubItems.Add("")
                End If
                If Not IsDBNull(dr("D_UPDATE")) Then
                    Try
                        ' D_UPDATE is yyyyMMddHHmmss. 543 is added to its year and its ten
                        ' remaining characters follow, so 20240315093000 is parsed as
                        ' 25670315093000 and shown as d MMM yyyy HH:mm:ss. Text that will not
                        ' parse leaves the column empty.
                        xItem1.SubItems.Add(DateTime.ParseExact(CDbl(dr("D_UPDATE").ToString.Substring(0, 4)) + 543 & dr("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                    Catch ex As Exception
                        xItem1.SubItems.Add("")
                    End Try

                    xItem1.SubItems.Add("")
                Else
                    xItem1.SubItems.Add("")
                End If

                ' Even rows get a tint. A row with STATUS_AF '0' is painted orange afterwards,
                ' which overrides the tint.
                If xItem1.Index Mod 2 = 0 Then
                    xItem1.BackColor = Color.MintCream
                End If

                If Not IsDBNull(dr("STATUS_AF")) Then
                    If dr("STATUS_AF") = "0" Then
                        xItem1.BackColor = Color.Orange
                    End If
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            ' Any failure during the fill is shown with the caption Error002.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds chkDataDrug for SaveDataDrug. The record date, drug code, drug name, type,
    ''' informant and informing hospital must be present and accepted, and level codes 0 and 9 fail.
    ''' The symptom is optional but must pass CheckSYMPTOM when given.
    ''' </summary>
    Private Sub checkDrug()
        chkDataDrug = True
        If txtDATERECORD.Text = Nothing Then
            txtDATERECORD.BackColor = Color.LightPink
            chkDataDrug = False
        Else
            ' Only the form of the record date is tested here; its after-today test is in the date
            ' box's handlers.
            If ModEnCrypt.CheckDate(txtDATERECORD.Text) = False Then
                txtDATERECORD.BackColor = Color.LightPink
                chkDataDrug = False
            Else
                txtDATERECORD.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If

        If txtDRUGALLERGY.Text.Replace("_", "") = "" Then
            txtDRUGALLERGY.BackColor = Color.LightPink
            chkDataDrug = False
        Else
            txtDRUGALLERGY.BackColor = Color.FromArgb(255, 255, 128)
        End If

        If txtDNAME.Text = "" Then
            txtDNAME.BackColor = Color.LightPink
            chkDataDrug = False
        Else
            txtDNAME.BackColor = System.Drawing.SystemColors.Window
        End If

        If txtTYPEDX.Text = Nothing Then
            txtTYPEDX.BackColor = Color.LightPink
            chkDataDrug = False
        Else
            ' Type codes 1 to 5 pass and select the same value in cboTYPEDX.
            If txtTYPEDX.Text = "1" Or txtTYPEDX.Text = "2" Or txtTYPEDX.Text = "3" Or txtTYPEDX.Text = "4" Or txtTYPEDX.Text = "5" Then
                txtTYPEDX.BackColor = Color.FromArgb(255, 255, 128)
                cboTYPEDX.SelectedValue = txtTYPEDX.Text
            Else
                txtTYPEDX.BackColor = Color.LightPink
                chkDataDrug = False
            End If
        End If

        If txtALEVEL.Text = Nothing Then
            ' A blank level is painted pink.
            txtALEVEL.BackColor = Color.LightPink
        Else
            ' Levels 0 and 9, or a box holding only mask characters, fail; any other code passes
            ' and selects its combo item.
            If txtALEVEL.Text = "0" Or txtALEVEL.Text = "9" Or txtALEVEL.Text.Replace("_", "") = "" Then
                txtALEVEL.BackColor = Color.LightPink
                chkDataDrug = False
            Else
                txtALEVEL.BackColor = Color.FromArgb(255, 255, 128)
                cboALEVEL.SelectedValue = txtALEVEL.Text
            End If
        End If


        If txtINFORMANT.Text = Nothing Then
            txtINFORMANT.BackColor = Color.LightPink
            chkDataDrug = False
        Else
            If txtINFORMANT.Text = "1" Or txtINFORMANT.Text = "2" Or txtINFORMANT.Text = "3" Or txtINFORMANT.Text = "4" Then
                txtINFORMANT.BackColor = Color.FromArgb(255, 255, 128)
                ' The informant code is used as the combo index, so code n selects item n;
                ' cboINFORMANT_SelectionChangeCommitted maps the index back the same way.
                cboINFORMANT.SelectedIndex = txtINFORMANT.Text
            Else
                txtINFORMANT.BackColor = Color.LightPink
                chkDataDrug = False
            End If
        End If
        If txtINFORMHOSP.Text = Nothing Then
            txtINFORMHOSP.BackColor = Color.LightPink
            chkDataDrug = False
        Else
            ' The informing hospital must pass CheckHOSP; its name then goes into lblINFORMHOSP.
            If txtINFORMHOSP.Text.Replace("_", "") <> "" And ModEnCrypt.CheckHOSP(txtINFORMHOSP.Text) = True Then
                txtINFORMHOSP.BackColor = Color.FromArgb(255, 255, 128)
                lblINFORMHOSP.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtINFORMHOSP.Text)
            Else
                txtINFORMHOSP.BackColor = Color.LightPink
                chkDataDrug = False
            End If
        End If

        If txtSYMPTOM.Text.Replace("_", "") <> "" Then
            ' A symptom is only checked when one is typed; a blank symptom counts as accepted.
            If ModEnCrypt.CheckSYMPTOM(txtSYMPTOM.Text.Replace("_", "")) = False Then
                txtSYMPTOM.BackColor = Color.LightPink
                chkDataDrug = False
            Else
                txtSYMPTOM.BackColor = Color.FromArgb(255, 255, 128)
                cboSYMPTOM.SelectedValue = txtSYMPTOM.Text
            End If
        Else
            txtSYMPTOM.BackColor = Color.FromArgb(255, 255, 128)
        End If

    End Sub

    ''' <summary>
    ''' A click loads the clicked allergy row into the entry boxes for editing.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub

    ''' <summary>
    ''' Enter on the record date: a filled box must be a real date not after today, else it is
    ''' emptied and refocused. Then the tab is rechecked and the focus moves to the drug code.
    ''' </summary>
    Private Sub txtDATERECORD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATERECORD.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtDATERECORD.Text.Replace("/", "").Replace("_", "") <> "" Then
                If ModEnCrypt.CheckDate(txtDATERECORD.Text) = False Then
                    MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATERECORD.Clear()
                    txtDATERECORD.BackColor = Color.LightPink
                    txtDATERECORD.Select()
                    Exit Sub
                Else
                    Dim vThaiToEng As Date = CDate(txtDATERECORD.Text)
                    ' Taking 543 years off the Buddhist year gives the Gregorian date, so
                    ' 01/02/2567 is tested as 20240201.
                    Dim vC As Date = vThaiToEng.AddYears(-543)
                    If ModEnCrypt.CheckDateToday(vC.ToString("yyyyMMdd")) = False Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATERECORD.Clear()
                        txtDATERECORD.BackColor = Color.LightPink
                        txtDATERECORD.Select()
                        Exit Sub
                    End If
                End If
            End If
            checkDrug()
            txtDRUGALLERGY.Select()
        End If
    End Sub

    ''' <summary>
    ''' Leaving the box runs the same tests as Enter.
    ''' </summary>
    Private Sub txtDATERECORD_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDATERECORD.Leave
        If txtDATERECORD.Text.Replace("/", "").Replace("_", "") <> "" Then
            If ModEnCrypt.CheckDate(txtDATERECORD.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATERECORD.Clear()
                txtDATERECORD.BackColor = Color.LightPink
                txtDATERECORD.Select()
                Exit Sub
            Else
                Dim vThaiToEng As Date = CDate(txtDATERECORD.Text)
                Dim vC As Date = vThaiToEng.AddYears(-543)
                If ModEnCrypt.CheckDateToday(vC.ToString("yyyyMMdd")) = False Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATERECORD.Clear()
                    txtDATERECORD.BackColor = Color.LightPink
                    txtDATERECORD.Select()
                    Exit Sub
                End If
            End If
        End If
        checkDrug()
        txtDRUGALLERGY.Select()
    End Sub

    ''' <summary>
    ''' The calendar's date is copied into the record date both when it changes and when it loses
    ''' focus; the calendar does not recheck by itself.
    ''' </summary>
    Private Sub DateTimePicker4_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker4.LostFocus
        txtDATERECORD.Text = DateTimePicker4.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub DateTimePicker4_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker4.ValueChanged
        txtDATERECORD.Text = DateTimePicker4.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Enter on the drug code looks its name up in l_drugs by STD_CODE. A match fills the name and
    ''' skips to the type; no match sends the user to type the name.
    ''' </summary>
    Private Sub txtDRUGALLERGY_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDRUGALLERGY.KeyDown
        Dim ds1 As DataSet
        Try
            If e.KeyCode = Keys.Enter Then
                ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("DRUGNAME", "l_drugs", " WHERE STD_CODE = '" & SqlText(txtDRUGALLERGY.Text) & "'")
                If ds1.Tables(0).Rows.Count > 0 Then
                    txtDNAME.Text = ds1.Tables(0).Rows(0).Item("DRUGNAME").ToString
                    txtTYPEDX.Select()
                Else
                    txtDNAME.Select()
                End If
                checkDrug()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' On leaving, the lookup runs only while the name is empty, so a typed or edited name is kept.
    ''' </summary>
    Private Sub txtDRUGALLERGY_Leave(sender As Object, e As System.EventArgs) Handles txtDRUGALLERGY.Leave
        Dim ds1 As DataSet
        If txtDNAME.Text = "" Then
            ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("DRUGNAME", "l_drugs", " WHERE STD_CODE = '" & SqlText(txtDRUGALLERGY.Text) & "'")
            If ds1.Tables(0).Rows.Count > 0 Then
                txtDNAME.Text = ds1.Tables(0).Rows(0).Item("DRUGNAME").ToString
                txtTYPEDX.Select()
            Else
                txtDNAME.Select()
            End If
        End If
        checkDrug()
    End Sub

    ''' <summary>
    ''' Leaving the drug name rechecks, so a name cleared by hand turns pink.
    ''' </summary>
    Private Sub txtDNAME_Leave(sender As Object, e As System.EventArgs) Handles txtDNAME.Leave
        checkDrug()
    End Sub

    Private Sub txtTYPEDX_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTYPEDX.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                checkDrug()
                txtALEVEL.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leaving the type box rechecks, which syncs cboTYPEDX.
    ''' </summary>
    Private Sub txtTYPEDX_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTYPEDX.Leave
        checkDrug()
    End Sub

    ''' <summary>
    ''' The type combo copies its value into the code box and rechecks.
    ''' </summary>
    Private Sub cboTYPEDX_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTYPEDX.SelectionChangeCommitted
        txtTYPEDX.Text = cboTYPEDX.SelectedValue.ToString
        checkDrug()
    End Sub

    ''' <summary>
    ''' The level leads to the symptom.
    ''' </summary>
    Private Sub txtALEVEL_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtALEVEL.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                checkDrug()
                txtSYMPTOm.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leaving the level rechecks, which syncs cboALEVEL.
    ''' </summary>
    Private Sub txtALEVEL_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtALEVEL.Leave
        checkDrug()
    End Sub

    Private Sub cboALEVEL_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboALEVEL.SelectionChangeCommitted
        txtALEVEL.Text = cboALEVEL.SelectedValue.ToString
        checkDrug()
    End Sub

    ''' <summary>
    ''' Enter on the symptom leads to the informant.
    ''' </summary>
    Private Sub txtSYMPTOm_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSYMPTOM.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                checkDrug()
                txtINFORMANT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtSYMPTOm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSYMPTOm.Leave
        checkDrug()
    End Sub

    ''' <summary>
    ''' The symptom combo copies its code and rechecks.
    ''' </summary>
    Private Sub cboSYMPTOm_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSYMPTOm.SelectionChangeCommitted
        txtSYMPTOM.Text = cboSYMPTOM.SelectedValue.ToString
        checkDrug()
    End Sub

    ''' <summary>
    ''' Informant codes 1 and 4 fill the informing hospital with this unit's code vHcode and jump to
    ''' the add button; other codes send the user to the hospital box.
    ''' </summary>
    Private Sub txtINFORMANT_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtINFORMANT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                checkDrug()
                If txtINFORMANT.Text = "1" Or txtINFORMANT.Text = "4" Then
                    txtINFORMHOSP.Text = ModVariable.vHcode
                    cmdAddDrug.Focus()
                Else
                    txtINFORMHOSP.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leaving the informant applies the same jump as Enter before rechecking.
    ''' </summary>
    Private Sub txtINFORMANT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtINFORMANT.Leave
        If txtINFORMANT.Text = "1" Or txtINFORMANT.Text = "4" Then
            txtINFORMHOSP.Text = ModVariable.vHcode
            cmdAddDrug.Focus()
        Else
            txtINFORMHOSP.Select()
        End If
        checkDrug()
    End Sub

    ''' <summary>
    ''' Here the combo index is the informant code, the reverse of checkDrug's mapping.
    ''' </summary>
    Private Sub cboINFORMANT_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboINFORMANT.SelectionChangeCommitted
        txtINFORMANT.Text = cboINFORMANT.SelectedIndex.ToString
        If txtINFORMANT.Text = "1" Or txtINFORMANT.Text = "4" Then
            txtINFORMHOSP.Text = ModVariable.vHcode
            cmdAddDrug.Focus()
        Else
            txtINFORMHOSP.Select()
        End If
        checkDrug()
    End Sub

    ''' <summary>
    ''' Enter on the hospital rechecks and moves to the add button.
    ''' </summary>
    Private Sub txtINFORMHOSP_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtINFORMHOSP.KeyDown

        Try
            If e.KeyCode = Keys.Enter Then
                checkDrug()
                cmdAddDrug.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leaving the hospital rechecks and moves to the add button.
    ''' </summary>
    Private Sub txtINFORMHOSP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtINFORMHOSP.Leave
        checkDrug()
        cmdAddDrug.Focus()
    End Sub

    ''' <summary>
    ''' The picked hospital comes back through vTmpHcode, which is emptied after reading.
    ''' </summary>
    Private Sub cmdSearchInform_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearchInform.Click
        Dim frm As New frmHospSearch
        frm.ShowDialog()
        txtINFORMHOSP.Text = ModVariable.vTmpHcode
        ModVariable.vTmpHcode = ""
        checkDrug()
    End Sub

    ''' <summary>
    ''' txtProvider2 is not cleared here, so the provider carries over to the next entry.
    ''' </summary>
    Private Sub ClearDataDrug()
        txtDATERECORD.Text = ""
        txtDRUGALLERGY.Text = ""
        txtDNAME.Text = ""
        txtTYPEDX.Text = ""
        ' The combos go back to their first item.
        cboTYPEDX.SelectedIndex = 0
        txtALEVEL.Text = ""
        cboALEVEL.SelectedIndex = 0
        txtSYMPTOM.Text = ""
        txtINFORMANT.Text = ""
        cboINFORMANT.SelectedIndex = 0
        txtINFORMHOSP.Text = ""
        lblINFORMHOSP.Text = ""
        ' Emptying tmpROWID makes the next save insert a new row instead of updating the last one
        ' picked.
        tmpROWID = ""
        cboSYMPTOM.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Writes the entry boxes to m_drugallergy: an insert when no row was picked, an update of the
    ''' picked row otherwise. Both paths clear the boxes and reload the list.
    ''' </summary>
    Private Sub SaveDataDrug()
        Dim strINFORMANT As String
        Dim strTYPEDX As String
        Dim strSYMPTOM As String
        Dim strDRUGALLERGY As String
        Dim strDNAME As String
        Dim strDATERECORD As String
        Dim strALEVEL As String
        Dim strINFORMHOSP As String

        ' The allergy needs a loaded person.
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณาเลือกคนที่ต้องการบันทึกก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' chkDataDrug is the result of the last checkDrug run.
        If chkDataDrug = False Then
            MessageBox.Show("กรุณาบันทึกข้อมูลให้ครบถ้วนหรือถูกต้องก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        txtDATERECORD.BackColor = Color.FromArgb(255, 255, 128)

        txtDRUGALLERGY.Select()
        strDATERECORD = ""
        ' The record date is stored as Gregorian yyyyMMdd, or "" when blank.
        If Trim(txtDATERECORD.Text.Replace("_", "")).Replace("/", "") = "" Then
            strDATERECORD = ""
        Else
            Dim vThaiToEng As Date = CDate(txtDATERECORD.Text)

            Dim vC As Date = vThaiToEng.AddYears(-543)
            strDATERECORD = vC.ToString("yyyyMMdd")
        End If
        strDRUGALLERGY = txtDRUGALLERGY.Text.Replace("_", "")
        strDNAME = Trim(txtDNAME.Text)
        strTYPEDX = txtTYPEDX.Text.Replace("_", "")
        strALEVEL = txtALEVEL.Text.Replace("_", "")
        strSYMPTOM = txtSYMPTOm.Text.Replace("_", "")
        strINFORMANT = txtINFORMANT.Text.Replace("_", "")
        strINFORMHOSP = txtINFORMHOSP.Text.Replace("_", "")
        ' vBirthday holds the D_UPDATE stamp: MySQL_Sysdate with 543 taken off the year, so
        ' 25670315093000 becomes 20240315093000.
        Dim vBirthday As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

        ' With no row picked, a new row is written only when a drug name is present.
        If tmpROWID = "" And strDNAME <> "" Then

            ' New rows carry this unit's code, STATUS_AF '2' and the provider from txtProvider2.
            Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_drugallergy (HOSPCODE,PID,DATERECORD,DRUGALLERGY,DNAME,TYPEDX,ALEVEL,SYMPTOM,INFORMANT,INFORMHOSP,D_UPDATE,USER_REC,STATUS_AF,PROVIDER)", _
                                      "'" & SqlText(ModVariable.vHcode) & "','" & SqlText(txtPID.Text) & "','" & SqlText(strDATERECORD) & "','" & SqlText(strDRUGALLERGY) & "','" & SqlText(strDNAME) & "','" & SqlText(strTYPEDX) & "','" & SqlText(strALEVEL) & "','" & SqlText(strSYMPTOM) & "','" & SqlText(strINFORMANT) & "','" & SqlText(strINFORMHOSP) & "','" & vBirthday & "','" & SqlText(ModVariable.vUSERID) & "','2','" & SqlText(txtProvider2.Text) & "'")

            Call ClearDataDrug()
            Call ShowDataDrug()
        ElseIf tmpROWID <> "" Then
            ' The update is keyed on the picked ROWID and also sets STATUS_AF '2'.
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drugallergy", _
                                            "STATUS_AF = '2', DATERECORD = '" & SqlText(strDATERECORD) & "',DRUGALLERGY = '" & SqlText(strDRUGALLERGY) & "', DNAME = '" & SqlText(strDNAME) & "', " & _
                                            "TYPEDX = '" & SqlText(strTYPEDX) & "',ALEVEL = '" & SqlText(strALEVEL) & "',SYMPTOM = '" & SqlText(strSYMPTOM) & "',INFORMANT = '" & SqlText(strINFORMANT) & "',INFORMHOSP = '" & SqlText(strINFORMHOSP) & "',D_UPDATE = '" & vBirthday & "',USER_REC = '" & SqlText(ModVariable.vUSERID) & "',PROVIDER = '" & SqlText(txtProvider2.Text) & "'", _
                                            "ROWID = '" & SqlText(tmpROWID) & "'")
            Call ClearDataDrug()
            Call ShowDataDrug()
        End If

    End Sub

    ''' <summary>
    ''' The add button saves through SaveDataDrug, which chooses insert or update from tmpROWID.
    ''' </summary>
    Private Sub cmdAddDrug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddDrug.Click
        Call SaveDataDrug()

    End Sub

    ''' <summary>
    ''' Loads the allergy row picked in ListView1 into the entry boxes. With several items selected
    ''' the last one's ROWID wins; with none, tmpROWID keeps its previous value.
    ''' </summary>
    Private Sub ListView1Action()


        Dim i As Integer
        For i = 0 To ListView1.SelectedItems.Count - 1
            Dim lvw As ListViewItem = ListView1.SelectedItems(i)
            tmpROWID = lvw.SubItems(0).Text

        Next i

        ' The row is read again from m_drugallergy, so the boxes get the stored codes rather than
        ' the names the list shows.
        Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_drugallergy", " WHERE ROWID = '" & SqlText(tmpROWID) & "'")

        If ds1.Tables(0).Rows.Count > 0 Then
            If IsDBNull(ds1.Tables(0).Rows(0).Item("DATERECORD")) = False Then
                If ds1.Tables(0).Rows(0).Item("DATERECORD") <> "" Then
                    ' DATERECORD goes back to dd/MM/yyyy with 543 added to the year, so 20240201
                    ' shows as 01/02/2567.
                    txtDATERECORD.Text = DateTime.ParseExact(CDbl(ds1.Tables(0).Rows(0).Item("DATERECORD").ToString.Substring(0, 4)) + 543 & ds1.Tables(0).Rows(0).Item("DATERECORD").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                Else
                    txtDATERECORD.Text = ""
                End If
            Else
                txtDATERECORD.Text = ""
            End If
        End If

        ' Every other column is copied as stored, with NULL read as an empty box.
        If IsDBNull(ds1.Tables(0).Rows(0).Item("DRUGALLERGY")) = False Then
            txtDRUGALLERGY.Text = ds1.Tables(0).Rows(0).Item("DRUGALLERGY").ToString()
        Else
            txtDRUGALLERGY.Text = ""
        End If

        If IsDBNull(ds1.Tables(0).Rows(0).Item("DNAME")) = False Then
            txtDNAME.Text = ds1.Tables(0).Rows(0).Item("DNAME").ToString()
        Else
            txtDNAME.Text = ""
        End If

        If IsDBNull(ds1.Tables(0).Rows(0).Item("TYPEDX")) = False Then
            txtTYPEDX.Text = ds1.Tables(0).Rows(0).Item("TYPEDX").ToString()
        Else
            txtTYPEDX.Text = ""
        End If

        If IsDBNull(ds1.Tables(0).Rows(0).Item("ALEVEL")) = False Then
            txtALEVEL.Text = ds1.Tables(0).Rows(0).Item("ALEVEL").ToString()
        Else
            txtALEVEL.Text = ""
        End If
        If IsDBNull(ds1.Tables(0).Rows(0).Item("SYMPTOM")) = False Then
            txtSYMPTOM.Text = ds1.Tables(0).Rows(0).Item("SYMPTOM").ToString()
        Else
            txtSYMPTOM.Text = ""
        End If
        If IsDBNull(ds1.Tables(0).Rows(0).Item("INFORMANT")) = False Then
            txtINFORMANT.Text = ds1.Tables(0).Rows(0).Item("INFORMANT").ToString()
        Else
            txtINFORMANT.Text = ""
        End If
        If IsDBNull(ds1.Tables(0).Rows(0).Item("INFORMHOSP")) = False Then
            txtINFORMHOSP.Text = ds1.Tables(0).Rows(0).Item("INFORMHOSP").ToString()
        Else
            txtINFORMHOSP.Text = ""
        End If
        If IsDBNull(ds1.Tables(0).Rows(0).Item("PROVIDER")) = False Then
            ' The provider code fills its box and selects the same value in cboProvider2.
            txtProvider2.Text = ds1.Tables(0).Rows(0).Item("PROVIDER").ToString()
            cboProvider2.SelectedValue = txtProvider2.Text
        Else
            txtProvider2.Text = ""
        End If

        ' The loaded values are checked at once, so chkDataDrug matches them before any save.
        checkDrug()
    End Sub

    ''' <summary>
    ''' Runs contest once and then stops the timer, so the connection test of the second database
    ''' happens a single time after the timer is started.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        contest()
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Reads the second database's connection settings and enables cmdOnline only when
    ''' getDB_Conn_db3 reports a connection. Without a settings row, the button keeps its state.
    ''' </summary>
    Private Sub contest()
        ' The wait cursor is shown during the test and reset at the end.
        Cursor.Current = Cursors.WaitCursor
        Dim ds1 As DataSet
        Dim strDatabase As String
        Dim strHost As String = ""
        Dim strPassword As String
        Dim strPort As String
        Dim strUser As String = ""
        strPassword = ""
        strPort = ""
        strDatabase = ""
        ' The settings row is looked up by ROWID '01'.
        ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If ds1.Tables(0).Rows.Count > 0 Then
            strHost = CStr(ds1.Tables(0).Rows(0).Item("HOST"))
            strUser = CStr(ds1.Tables(0).Rows(0).Item("USERNAME"))
            strPassword = CStr(ds1.Tables(0).Rows(0).Item("PASSWORD"))
            strPort = CStr(ds1.Tables(0).Rows(0).Item("PORT"))
            strDatabase = CStr(ds1.Tables(0).Rows(0).Item("DATABASENAME"))
            ' The host, port, user, password and database name are stored in ClsDataAccess3's
            ' shared fields before the connection test.
            ClsDataAccess3.G_DBIPServer3 = strHost
            ClsDataAccess3.G_DBPortServer3 = strPort
            ClsDataAccess3.G_DBUserName3 = strUser
            ClsDataAccess3.G_DBPassword3 = strPassword
            ClsDataAccess3.G_DBName3 = strDatabase
            ' A connection attempt that throws disables the button, the same as one that fails.
            Try
                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3() Then
                    cmdOnline.Enabled = True
                Else
                    cmdOnline.Enabled = False
                End If
            Catch ex As Exception
                cmdOnline.Enabled = False
            End Try
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Imports this person's allergies recorded at other units in two steps. They are first copied
    ''' into the local my_drugallergy table keyed on the ID number; then those whose drug code the
    ''' person lacks in m_drugallergy are added under this unit.
    ''' </summary>
    Private Sub cmdOnline_Click(sender As System.Object, e As System.EventArgs) Handles cmdOnline.Click
        Cursor.Current = Cursors.WaitCursor
        ' The remote query takes rows of other units (A.HOSPCODE not vHcode) for ID numbers that
        ' belong to a person of this unit with DISCHARGE '9', limited to rows whose PID equals
        ' txtPID.
        Dim TMPds As DataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE("A.HOSPCODE,CID,DATERECORD,DRUGALLERGY,DNAME,TYPEDX,ALEVEL,SYMPTOM,INFORMANT", "m_drugallergy A JOIN  m_person B ON(A.HOSPCODE = B.HOSPCODE AND A.PID = B.PID )", " WHERE A.HOSPCODE <> '" & SqlText(ModVariable.vHcode) & "' " & _
                                          " AND CID IN(SELECT CID FROM m_person WHERE HOSPCODE = '" & SqlText(ModVariable.vHcode) & "' " & _
                                          " AND DISCHARGE = '9')" & _
                                          " AND A.PID = '" & SqlText(txtPID.Text) & "'" & _
                                          " ORDER BY A.PID DESC")

        If TMPds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To TMPds.Tables(0).Rows.Count - 1
                ' A row is copied only when my_drugallergy has no row yet with the same ID number,
                ' unit and drug code, so repeated clicks add nothing twice there.
                Dim dsMy As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "my_drugallergy", " WHERE PID = '" & SqlText(TMPds.Tables(0).Rows(i).Item("CID")) & "' AND HOSPCODE = '" & SqlText(TMPds.Tables(0).Rows(i).Item("HOSPCODE")) & "' AND DRUGALLERGY = '" & SqlText(TMPds.Tables(0).Rows(i).Item("DRUGALLERGY")) & "' ")
                If dsMy.Tables(0).Rows.Count = 0 Then
                    Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("my_drugallergy (HOSPCODE,PID,DATERECORD,DRUGALLERGY,DNAME,TYPEDX,ALEVEL,SYMPTOM,INFORMANT)", "'" & SqlText(TMPds.Tables(0).Rows(i).Item("HOSPCODE")) & "','" & SqlText(TMPds.Tables(0).Rows(i).Item("CID")) & "','" & SqlText(TMPds.Tables(0).Rows(i).Item("DATERECORD")) & "','" & SqlText(TMPds.Tables(0).Rows(i).Item("DRUGALLERGY")) & "','" & SqlText(TMPds.Tables(0).Rows(i).Item("DNAME")) & "','" & SqlText(TMPds.Tables(0).Rows(i).Item("TYPEDX")) & "','" & SqlText(TMPds.Tables(0).Rows(i).Item("ALEVEL")) & "','" & SqlText(TMPds.Tables(0).Rows(i).Item("SYMPTOM")) & "','" & SqlText(TMPds.Tables(0).Rows(i).Item("INFORMANT")) & "'")
                End If
            Next

            ' The LEFT JOIN with C.PID IS NULL keeps copied allergies whose drug code the person
            ' does not yet have in m_drugallergy. my_drugallergy.PID holds the ID number, so it
            ' joins on m_person.CID.
            Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("B.PID,A.DATERECORD,A.DRUGALLERGY,A.DNAME,A.TYPEDX,A.ALEVEL,A.SYMPTOM,A.INFORMANT,A.INFORMHOSP", "my_drugallergy A JOIN m_person B ON(A.PID = B.CID) LEFT JOIN m_drugallergy C ON(B.PID = C.PID AND A.DRUGALLERGY = C.DRUGALLERGY ) ", " WHERE DISCHARGE = '9' AND B.PID = '" & SqlText(txtPID.Text) & "' AND C.PID IS NULL GROUP BY B.PID ")
            If ds1.Tables(0).Rows.Count > 0 Then
                For j As Integer = 0 To ds1.Tables(0).Rows.Count - 1
                    ' Each imported row's stamp is MySQL_Sysdate with 543 taken off its year.
                    Dim vDay As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
                    ' Imported rows are stored under this facility's code and the person's PID,
                    ' with STATUS_AF '1'.
                    Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_drugallergy (HOSPCODE,PID,DATERECORD,DRUGALLERGY,DNAME,TYPEDX,ALEVEL,SYMPTOM,INFORMANT,INFORMHOSP,D_UPDATE,USER_REC,STATUS_AF)", "" & _
                                                         "'" & SqlText(ModVariable.vHcode) & "','" & SqlText(txtPID.Text) & "','" & SqlText(ds1.Tables(0).Rows(j).Item("DATERECORD")) & "','" & SqlText(ds1.Tables(0).Rows(j).Item("DRUGALLERGY")) & "','" & SqlText(ds1.Tables(0).Rows(j).Item("DNAME")) & "','" & SqlText(ds1.Tables(0).Rows(j).Item("TYPEDX")) & "'" & _
                                                                       ",'" & SqlText(ds1.Tables(0).Rows(j).Item("ALEVEL")) & "','" & SqlText(ds1.Tables(0).Rows(j).Item("SYMPTOM")) & "','" & SqlText(ds1.Tables(0).Rows(j).Item("INFORMANT")) & "','" & SqlText(ds1.Tables(0).Rows(j).Item("INFORMHOSP")) & "','" & vDay & "','" & SqlText(ModVariable.vUSERID) & "','1'")
                Next
                ' The count shown is the number of rows imported in this step.
                MessageBox.Show("ดึงข้อมูลจาก MyData เรียบร้อยแล้ว มีข้อมูล " & ds1.Tables(0).Rows.Count & " ราย", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("ไม่มีข้อมูลจาก MyData", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        Else
            ' Reached when the remote query returned nothing.
            MessageBox.Show("ไม่มีข้อมูลจาก MyData", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmdSearchDrugs_Click(sender As Object, e As System.EventArgs) Handles cmdSearchDrugs.Click
        Dim FRM As New frmDrugSearch
        ' frmDrugSearch returns a pick only while SearchForm is "", as the allergy screens open it;
        ' frmPerson holds "1" while this form is open from it, so it is put back after the search.
        Dim opener As String = SearchForm
        SearchForm = ""
        FRM.ShowDialog()
        SearchForm = opener
        ' The search form returns the standard code and name in dDIDSTD and dDNAME, which are
        ' emptied after reading.
        txtDRUGALLERGY.Text = dDIDSTD
        txtDNAME.Text = dDNAME
        dDIDSTD = ""
        dDNAME = ""
        checkDrug()
        txtTYPEDX.Select()
    End Sub

    Private Sub cmdDelDrug_Click(sender As Object, e As System.EventArgs) Handles cmdDelDrug.Click
        ' Only Yes goes on; No leaves the row as it is.
        Select Case MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case Windows.Forms.DialogResult.Yes

            Case Windows.Forms.DialogResult.No
                Exit Sub
        End Select

        Dim DT As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' The row picked in the list is kept but marked STATUS_AF '8', so ShowDataDrug no longer
        ' lists it.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drugallergy", " STATUS_AF = '8', D_UPDATE = '" & DT & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & tmpROWID & "'")

        ' After a delete, the delete button is disabled and adding is enabled.
        cmdDelDrug.Enabled = False
        cmdAddDrug.Enabled = True

        ' The boxes are emptied, which also empties tmpROWID, and the list is reloaded without the
        ' row.
        ClearDataDrug()
        ShowDataDrug()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        If txtPID.Text = "" Then
            MessageBox.Show("เลือกบุคคลที่ต้องการบันทึกก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' One remark row per person, as frmDrugAllergy keeps it: updated when there, else added.
        If ClsDataAccess.Query(ClsDataAccess.Conn(), "SELECT PID FROM n_drugallergy_remark WHERE PID = @p0", txtPID.Text).Tables(0).Rows.Count > 0 Then
            ' Parameterized update of the existing remark row.
            ClsDataAccess.Execute(ClsDataAccess.Conn(), "UPDATE n_drugallergy_remark SET RX_REMARK = @p0 WHERE PID = @p1", txtRx_Remark.Text, txtPID.Text)
        Else
            ClsDataAccess.Execute(ClsDataAccess.Conn(), "INSERT INTO n_drugallergy_remark (PID,RX_REMARK) VALUES (@p0,@p1)", txtPID.Text, txtRx_Remark.Text)
        End If
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Rebuilds chkDataCard for cmdCardSave_Click. The new insurance type is required and must pass
    ''' CheckINSTYPE_NEW. The old type, start and expiry dates and main and sub hospitals are
    ''' optional but must pass their tests when filled.
    ''' </summary>
    Private Sub CheckCard()
        chkDataCard = True
        If txtINSTYPE_NEW.Text = Nothing Then
            txtINSTYPE_NEW.BackColor = Color.LightPink
            chkDataCard = False
        Else
            If txtINSTYPE_NEW.Text.Replace("_", "") <> "" And CheckINSTYPE_NEW(txtINSTYPE_NEW.Text) Then
                ' The accepted colour is the same light yellow, 255,255,128, used on the other
                ' tabs.
                txtINSTYPE_NEW.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
                cboINSTYPE_NEW.SelectedValue = txtINSTYPE_NEW.Text
            Else
                txtINSTYPE_NEW.BackColor = Color.LightPink
                chkDataCard = False
            End If
        End If
        ' An old type is only checked when one is typed.
        If txtINSTYPE_OLD.Text.Replace("_", "") <> "" Then
            If CheckINSTYPE_OLD(txtINSTYPE_OLD.Text) Then
                txtINSTYPE_OLD.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
                cboINSTYPE_OLD.SelectedValue = txtINSTYPE_OLD.Text
            Else
                chkDataCard = False
                txtINSTYPE_OLD.BackColor = Color.LightPink
            End If
        Else
            txtINSTYPE_OLD.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        End If
        If txtSTARTDATE.Text.Replace("/", "").Replace("_", "") <> "" Then
            If Not CheckDate(txtSTARTDATE.Text) Then
                txtSTARTDATE.BackColor = Color.LightPink
                chkDataCard = False
            Else
                ' The text is converted to Date implicitly, like CDate, and 543 years come off, so
                ' a start of 01/10/2566 is tested as 20231001.
                Dim vStartDate As Date = txtSTARTDATE.Text
                Dim vStartDateAD As Date = vStartDate.AddYears(-543)
                ' A start date after today fails; the expiry date has no such limit.
                If Not CheckDateToday(vStartDateAD.ToString("yyyyMMdd")) Then
                    txtSTARTDATE.BackColor = Color.LightPink
                    chkDataCard = False
                Else
                    txtSTARTDATE.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
                End If
            End If
        Else
            txtSTARTDATE.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        End If

        If txtEXPIREDATE.Text.Replace("/", "").Replace("_", "") <> "" Then
            If Not CheckDate(txtEXPIREDATE.Text) Then
                txtEXPIREDATE.BackColor = Color.LightPink
                chkDataCard = False
            Else
                txtEXPIREDATE.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
            End If
        Else
            txtEXPIREDATE.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        End If
        ' The main and sub hospitals must pass CheckHOSP when filled; an accepted code shows its
        ' name in the label.
        If txtMAIN.Text.Replace("_", "") <> "" Then
            If txtMAIN.Text.Replace("_", "") <> "" And CheckHOSP(txtMAIN.Text) Then
                txtMAIN.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
                lblMAIN.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtMAIN.Text)
            Else
                txtMAIN.BackColor = Color.LightPink
                chkDataCard = False
            End If
        Else
            txtMAIN.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        End If
        If txtSUB.Text.Replace("_", "") <> "" Then
            If txtSUB.Text.Replace("_", "") <> "" And CheckHOSP(txtSUB.Text) Then
                txtSUB.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
                lblSUB.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtSUB.Text)

            Else
                txtSUB.BackColor = Color.LightPink
                chkDataCard = False
            End If
        Else
            txtSUB.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        End If
    End Sub

    ''' <summary>
    ''' Empties the card boxes and returns both type combos to their first item.
    ''' </summary>
    Private Sub ClearCard()
        txtINSTYPE_OLD.Text = Nothing
        txtINSTYPE_NEW.Text = ""
        txtINSID.Text = Nothing
        txtSTARTDATE.Text = ""
        txtEXPIREDATE.Text = ""
        txtMAIN.Text = ""
        txtSUB.Text = ""
        cboINSTYPE_NEW.SelectedIndex = 0
        cboINSTYPE_OLD.SelectedIndex = 0
        lblMAIN.Text = ""
        lblSUB.Text = ""
    End Sub

    ''' <summary>
    ''' Enter on the new type leads to the old type.
    ''' </summary>
    Private Sub txtINSTYPE_NEW_KeyDown(sender As Object, e As KeyEventArgs) Handles txtINSTYPE_NEW.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckCard()
                txtINSTYPE_OLD.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtINSTYPE_NEW_Leave(sender As Object, e As EventArgs) Handles txtINSTYPE_NEW.Leave
        CheckCard()
    End Sub

    ''' <summary>
    ''' The type combos copy their value into the code box and recheck.
    ''' </summary>
    Private Sub cboINSTYPE_NEW_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboINSTYPE_NEW.SelectionChangeCommitted
        txtINSTYPE_NEW.Text = cboINSTYPE_NEW.SelectedValue.ToString
        CheckCard()
    End Sub

    ''' <summary>
    ''' The old type leads to the card number.
    ''' </summary>
    Private Sub txtINSTYPE_OLD_KeyDown(sender As Object, e As KeyEventArgs) Handles txtINSTYPE_OLD.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckCard()
                txtINSID.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtINSTYPE_OLD_Leave(sender As Object, e As EventArgs) Handles txtINSTYPE_OLD.Leave
        CheckCard()
    End Sub

    Private Sub cboINSTYPE_OLD_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboINSTYPE_OLD.SelectionChangeCommitted
        txtINSTYPE_OLD.Text = cboINSTYPE_OLD.SelectedValue.ToString
        CheckCard()
    End Sub

    ''' <summary>
    ''' The card number is not validated; Enter only rechecks the tab and moves to the start date.
    ''' </summary>
    Private Sub txtINSID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtINSID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckCard()
                txtSTARTDATE.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enter on the start date: a filled box must be a real date not after today, else it is
    ''' emptied and refocused. A blank box leaves the focus where it is.
    ''' </summary>
    Private Sub txtSTARTDATE_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSTARTDATE.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtSTARTDATE.Text.Replace("/", "").Replace("_", "") <> "" Then
                If Not CheckDate(txtSTARTDATE.Text) Then
                    MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSTARTDATE.Clear()
                    txtSTARTDATE.BackColor = Color.LightPink
                    txtSTARTDATE.Select()
                    Exit Sub
                Else
                    Dim vDate As Date = txtSTARTDATE.Text
                    Dim vDateAD As Date = vDate.AddYears(-543)
                    If Not CheckDateToday(vDateAD.ToString("yyyyMMdd")) Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtSTARTDATE.Clear()
                        txtSTARTDATE.BackColor = Color.LightPink
                        txtSTARTDATE.Select()
                        Exit Sub
                    End If
                End If
                CheckCard()
                txtEXPIREDATE.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaving the start date runs the same tests; a blank box does nothing.
    ''' </summary>
    Private Sub txtSTARTDATE_Leave(sender As Object, e As EventArgs) Handles txtSTARTDATE.Leave
        If txtSTARTDATE.Text.Replace("/", "").Replace("_", "") <> "" Then
            If Not CheckDate(txtSTARTDATE.Text) Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtSTARTDATE.Clear()
                txtSTARTDATE.BackColor = Color.LightPink
                txtSTARTDATE.Select()
                Exit Sub
            Else
                Dim vDate As Date = txtSTARTDATE.Text
                Dim vDateAD As Date = vDate.AddYears(-543)
                If Not CheckDateToday(vDateAD.ToString("yyyyMMdd")) Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSTARTDATE.Clear()
                    txtSTARTDATE.BackColor = Color.LightPink
                    txtSTARTDATE.Select()
                    Exit Sub
                End If
            End If
            CheckCard()
            txtEXPIREDATE.Select()
        End If

    End Sub

    ''' <summary>
    ''' Enter on the expiry date only tests that it is a real date; a date after today is accepted.
    ''' </summary>
    Private Sub txtEXPIREDATE_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEXPIREDATE.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtEXPIREDATE.Text.Replace("/", "").Replace("_", "") <> "" Then
                If Not CheckDate(txtEXPIREDATE.Text) Then
                    MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtEXPIREDATE.Clear()
                    txtEXPIREDATE.BackColor = Color.LightPink
                    txtEXPIREDATE.Select()
                    Exit Sub
                Else

                    CheckCard()
                    txtMAIN.Select()
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaving the expiry date runs the same single test as Enter.
    ''' </summary>
    Private Sub txtEXPIREDATE_Leave(sender As Object, e As EventArgs) Handles txtEXPIREDATE.Leave
        If txtEXPIREDATE.Text.Replace("/", "").Replace("_", "") <> "" Then
            If Not CheckDate(txtEXPIREDATE.Text) Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtEXPIREDATE.Clear()
                txtEXPIREDATE.BackColor = Color.LightPink
                txtEXPIREDATE.Select()
                Exit Sub
            Else

                CheckCard()
                txtMAIN.Select()
            End If

        End If
    End Sub

    ''' <summary>
    ''' The calendar buttons only show their pickers; the pickers' handlers copy the date into the
    ''' start or expiry box.
    ''' </summary>
    Private Sub cndCld5_Click(sender As Object, e As EventArgs) Handles cndCld5.Click
        DateTimePicker5.Visible = True
    End Sub

    ''' <summary>
    ''' The picker writes its date both when it changes and when it loses focus; the card is not
    ''' rechecked from here.
    ''' </summary>
    Private Sub DateTimePicker5_LostFocus(sender As Object, e As EventArgs) Handles DateTimePicker5.LostFocus
        txtSTARTDATE.Text = DateTimePicker5.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub DateTimePicker5_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker5.ValueChanged
        txtSTARTDATE.Text = DateTimePicker5.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub cmdCld6_Click(sender As Object, e As EventArgs) Handles cmdCld6.Click
        DateTimePicker6.Visible = True
    End Sub

    Private Sub DateTimePicker6_LostFocus(sender As Object, e As EventArgs) Handles DateTimePicker6.LostFocus
        txtEXPIREDATE.Text = DateTimePicker6.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub DateTimePicker6_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker6.ValueChanged
        txtEXPIREDATE.Text = DateTimePicker6.Value.ToString("dd/MM/yyyy")

    End Sub

    ''' <summary>
    ''' The main hospital leads to the sub hospital.
    ''' </summary>
    Private Sub txtMAIN_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMAIN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckCard()
                txtSUB.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtMAIN_Leave(sender As Object, e As EventArgs) Handles txtMAIN.Leave
        CheckCard()
    End Sub

    ''' <summary>
    ''' The sub hospital is the last box; Enter moves to the card save button.
    ''' </summary>
    Private Sub txtSUB_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSUB.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckCard()
                cmdCardSave.Focus()

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leaving the sub hospital always moves the focus to the save button.
    ''' </summary>
    Private Sub txtSUB_Leave(sender As Object, e As EventArgs) Handles txtSUB.Leave
        CheckCard()
        cmdCardSave.Focus()
    End Sub

    ''' <summary>
    ''' The searched hospital arrives through vTmpHcode, which is emptied after reading.
    ''' </summary>
    Private Sub cmdSearchMAIN_Click(sender As Object, e As EventArgs) Handles cmdSearchMAIN.Click
        Dim frm As New frmHospSearch
        frm.ShowDialog()
        txtMAIN.Text = vTmpHcode
        vTmpHcode = ""
        CheckCard()
    End Sub

    Private Sub cmdSearchSUB_Click(sender As Object, e As EventArgs) Handles cmdSearchSUB.Click
        Dim frm As New frmHospSearch
        frm.ShowDialog()
        txtSUB.Text = vTmpHcode
        vTmpHcode = ""
        CheckCard()
    End Sub

    ''' <summary>
    ''' Saves the loaded person's insurance card after four gates in order: a PID, a person that
    ''' CheckPERSON accepts, a new insurance type, and a passing chkDataCard.
    ''' </summary>
    Private Sub cmdCardSave_Click(sender As Object, e As EventArgs) Handles cmdCardSave.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณาเลือกคนที่ต้องการบันทึกก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If Not CheckPERSON(txtPID.Text) Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจาก ไม่มีบุคคลดังกล่าว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The new type is tested apart from chkDataCard so this case gets its own message.
        If txtINSTYPE_NEW.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดสิทธิหลักก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If Not chkDataCard Then
            MessageBox.Show("กรุณาบันทึกข้อมูลให้ครบถ้วน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            chkDataCard = False
            Exit Sub
        Else
            ' Each value is escaped with MySqlHelper.EscapeString before it goes into quotes.
            Dim vINSTYPE_NEW As String = MySqlHelper.EscapeString(txtINSTYPE_NEW.Text.Replace("_", ""))
            Dim vINSTYPE_OLD As String = MySqlHelper.EscapeString(txtINSTYPE_OLD.Text.Replace("_", ""))
            Dim vINSID As String = MySqlHelper.EscapeString(Trim(txtINSID.Text))
            Dim vMAIN As String = MySqlHelper.EscapeString(txtMAIN.Text.Replace("_", ""))
            Dim vSUB As String = MySqlHelper.EscapeString(txtSUB.Text.Replace("_", ""))
            Dim vEXPIREDATE As String = ""
            ' Both dates are stored as Gregorian yyyyMMdd, or "" when blank.
            If Trim(txtEXPIREDATE.Text.Replace("_", "")).Replace("/", "") = "" Then
                vEXPIREDATE = ""
            Else
                Dim vExpire As Date = txtEXPIREDATE.Text
                Dim vExpireAD As Date = vExpire.AddYears(-543)
                vEXPIREDATE = vExpireAD.ToString("yyyyMMdd")
            End If
            Dim vSTARTDATE As String = ""
            If Trim(txtSTARTDATE.Text.Replace("_", "")).Replace("/", "") = "" Then
                vSTARTDATE = ""
            Else
                Dim vStart As Date = txtSTARTDATE.Text
                Dim vStartAD As Date = vStart.AddYears(-543)
                vSTARTDATE = vStartAD.ToString("yyyyMMdd")
            End If
            ' The stamp is MySQL_Sysdate with 543 taken off its year.
            Dim vSysDate As String = ((ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
            ' Update versus insert is decided here from the person's rows not marked STATUS_AF
            ' '8'.
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_card", " WHERE PID= '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count > 0 Then
                tmpCardUpdate = True
            Else
                tmpCardUpdate = False
            End If
            If tmpCardUpdate Then
                ' An exception during the write is caught and dropped, so no message appears.
                Try
                    ' The update is keyed on the person's card row.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_card", " INSTYPE_NEW = '" & vINSTYPE_NEW & "' " & _
                                                                ",INSTYPE_OLD = '" & vINSTYPE_OLD & "'" & _
                                                                ",INSID = '" & vINSID & "'" & _
                                                                ",STARTDATE = '" & vSTARTDATE & "'" & _
                                                                ",EXPIREDATE = '" & vEXPIREDATE & "'" & _
                                                                ",MAIN = '" & vMAIN & "'" & _
                                                                ",SUB = '" & vSUB & "'" & _
                                                                ",D_UPDATE = '" & vSysDate & "'" & _
                                                                ",USER_REC = '" & MySqlHelper.EscapeString(vUSERID) & "'" & _
                                                                ",STATUS_AF = '2'", "PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND STATUS_AF <> '8'")

                    MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

                Catch ex As Exception

                End Try
            Else
                Try
                    ' New card rows carry this unit's code and STATUS_AF '2'.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_card (HOSPCODE,PID,INSTYPE_NEW,INSTYPE_OLD,INSID,STARTDATE,EXPIREDATE,MAIN,SUB,D_UPDATE,USER_REC,STATUS_AF)", "'" & MySqlHelper.EscapeString(vHcode) & "','" & MySqlHelper.EscapeString(txtPID.Text) & "','" & vINSTYPE_NEW & "','" & vINSTYPE_OLD & "','" & vINSID & "','" & vSTARTDATE & "','" & vEXPIREDATE & "','" & vMAIN & "','" & vSUB & "','" & vSysDate & "','" & MySqlHelper.EscapeString(vUSERID) & "','2'")
                    MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Exception

                End Try
                ' After an insert the flag is set; it is recomputed from the table on the next
                ' save anyway.
                tmpCardUpdate = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens frmNHSOcheckPID with the person's number, card number and PID handed over in vCID,
    ''' cCardID and pPID. vCID and pPID are emptied after it closes; cCardID keeps its value.
    ''' </summary>
    Private Sub cmdRight_Click(sender As Object, e As EventArgs) Handles cmdRight.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณาเพิ่มบุคคลหรือบันทึกบุคคลให้เรียบร้อยก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            vCID = txtCID.Text
            cCardID = txtINSID.Text
            pPID = txtPID.Text
            Dim f2 As New frmNHSOcheckPID
            f2.ShowDialog()

            vCID = ""
            pPID = ""
        End If
    End Sub

    ''' <summary>
    ''' Makes a value fit between single quotes in string-built SQL. Nothing and DBNull become "",
    ''' and each backslash and each quote is doubled, so a'b becomes a''b.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return value.ToString().Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Loads the person whose PID is in pPID into the person tab. Only the first returned row is
    ''' used. CID, NAME, LNAME and the parents' and couple's CIDs are passed through Decode before
    ''' display, while code fields are shown as stored.
    ''' </summary>
    Private Sub SearchPerson()
        ' pPID is joined with "" so Nothing reads as empty, then escaped. Unlike the PID and HN
        ' lookups, rows marked STATUS_AF '8' are not excluded here.
        Dim Rs As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(pPID & "") & "' ORDER BY BIRTH DESC ")

        If Rs.Tables(0).Rows.Count > 0 Then
            Dim rw As DataRow = Rs.Tables(0).Rows(0)
            ' hHID takes the row's HID; a later insert in AddData writes it as HID.
            hHID = rw("HID").ToString
            txtPID.Text = rw("PID").ToString
            txtHN.Text = rw("HN").ToString
            If Not IsDBNull(rw("CID")) Then
                txtCID.Text = Decode(rw("CID")).ToString
                ' tmpCID keeps the loaded number, so cmdSave_Click checks for duplicates only when
                ' the number is changed.
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If
            txtPrename.Text = rw("PRENAME").ToString
            txtName.Text = Decode(rw("NAME"))
            txtLName.Text = Decode(rw("LNAME"))
            txtSEX.Text = rw("SEX").ToString
            ' BIRTH, MOVEIN and DDISCHARGE are stored as yyyyMMdd with a Gregorian year and shown
            ' as dd/MM/yyyy with 543 added to the year.
            txtBirth.Text = ThaiDateText(rw("BIRTH").ToString)
            txtMSTATUS.Text = rw("MSTATUS").ToString
            txtOCCUPATION_OLD.Text = rw("OCCUPATION_OLD").ToString
            txtOCCUPATION_NEW.Text = rw("OCCUPATION_NEW").ToString
            txtOcupationDesc.Text = rw("OCCUPATION").ToString
            txtRACE.Text = rw("RACE").ToString
            txtNATION.Text = rw("NATION").ToString
            txtRELIGION.Text = rw("RELIGION").ToString
            txtEDUCATION.Text = rw("EDUCATION").ToString
            txtFSTATUS.Text = rw("FSTATUS").ToString
            txtFATHER.Text = Decode(rw("FATHER"))
            txtMOTHER.Text = Decode(rw("MOTHER"))
            txtCOUPLE.Text = Decode(rw("COUPLE"))
            ' The parents' and couple's names come from lookups by the person's PID, not by the
            ' numbers in the boxes.
            lblFATHER.Text = ClsBusiness.Lc_Business.SELECT_NAME_FATHER(txtPID.Text)
            lblMOTHER.Text = ClsBusiness.Lc_Business.SELECT_NAME_MOTHER(txtPID.Text)
            lblCOUPLE.Text = ClsBusiness.Lc_Business.SELECT_NAME_COUPLE(txtPID.Text)
            txtVSTATUS.Text = rw("VSTATUS").ToString
            txtMOVEIN.Text = ThaiDateText(rw("MOVEIN").ToString)
            txtDISCHARGE.Text = rw("DISCHARGE").ToString
            txtDDISCHARGE.Text = ThaiDateText(rw("DDISCHARGE").ToString)
            txtABOGROUP.Text = rw("ABOGROUP").ToString
            txtRHGROUP.Text = rw("RHGROUP").ToString
            txtLABOR.Text = rw("LABOR").ToString
            txtPASSPORT.Text = rw("PASSPORT").ToString
            txtTYPEAREA.Text = rw("TYPEAREA").ToString
            ' The phone number shown comes from its own lookup by PID.
            txtTel.Text = ClsBusiness.Lc_Business.SELECT_NAME_TEL(txtPID.Text)
            ' The person is a volunteer when n_vhid holds the PID.
            chkVHVID.Checked = (ClsBusiness.Lc_Business.SELECT_TABLE("VHID", "n_vhid", " WHERE VHID = '" & MySqlHelper.EscapeString(txtPID.Text) & "'").Tables(0).Rows.Count > 0)

            ' Both checks run after loading, so every box is coloured and every combo and option
            ' follows the loaded codes.
            CheckDATA()
            CheckPerson2()

            ' The stamp shows when and by whom the row was last saved.
            lblUpdate.Text = "ปรับปรุงข้อมูลเมื่อ " & Thaidate_D_UPDATE(rw("D_UPDATE").ToString) & " โดย " & ClsBusiness.Lc_Business.SELECT_NAME_USERID(rw("USER_REC").ToString)
            ' A loaded person is edited, so the next cmdSave goes down AddData's update branch.
            tmpAdd = False
            tmpUpdate = True
            cmdSave.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' A stored yyyyMMdd date as dd/MM/yyyy with 543 added to the year; "" when the value is not
    ''' a full date.
    ''' </summary>
    Private Function ThaiDateText(ByVal value As String) As String
        ' Anything shorter than eight characters, including "" from NULL, gives "". A stored
        ' 20240315 becomes 25670315 and is shown as 15/03/2567.
        If value.Length < 8 Then Return ""
        Return Date.ParseExact((CDbl(value.Substring(0, 4)) + 543) & value.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
    End Function

    ''' <summary>
    ''' A dd/MM/yyyy box with a Buddhist year as the stored yyyyMMdd; "" when the box is blank.
    ''' </summary>
    Private Function SaveDateText(ByVal box As MaskedTextBox) As String
        ' Mask placeholders and slashes are removed for the blank test. A filled 15/03/2567
        ' becomes 15/03/2024 and is stored as 20240315.
        If Trim(box.Text.Replace("_", "")).Replace("/", "") = "" Then Return ""
        Return CDate(box.Text).AddYears(-543).ToString("yyyyMMdd")
    End Function

    ''' <summary>
    ''' Checks the person fields that CheckDATA does not cover, in the same colours: LightPink for a
    ''' missing or rejected code, light yellow for an accepted one. The options and combos follow
    ''' the typed codes. These fields are optional, so a blank box is accepted.
    ''' </summary>
    Private Sub CheckPerson2()
        ' The accepted colour, shared by every field below.
        Dim ok As Color = Color.FromArgb(255, 255, 128)
        Dim v As String

        v = txtFSTATUS.Text.Replace("_", "").Trim
        ' Father status: blank, 1 or 2 pass, and the matching option is ticked.
        txtFSTATUS.BackColor = IIf(v = "" Or v = "1" Or v = "2", ok, Color.LightPink)
        If v = "1" Then optFSTATUS1.Checked = True
        If v = "2" Then optFSTATUS2.Checked = True

        v = txtVSTATUS.Text.Replace("_", "").Trim
        ' One character between "1" and "5", compared as strings, passes; the code then selects
        ' its combo item.
        If v = "" Or (v >= "1" And v <= "5" And v.Length = 1) Then
            txtVSTATUS.BackColor = ok
            If v <> "" Then cboVSTATUS.SelectedValue = v
        Else
            txtVSTATUS.BackColor = Color.LightPink
        End If

        v = txtDISCHARGE.Text.Replace("_", "").Trim
        ' Discharge codes blank, 1, 2, 3 and 9 pass; code 9 ticks optDISCHARGE4.
        txtDISCHARGE.BackColor = IIf(v = "" Or v = "1" Or v = "2" Or v = "3" Or v = "9", ok, Color.LightPink)
        If v = "1" Then optDISCHARGE1.Checked = True
        If v = "2" Then optDISCHARGE2.Checked = True
        If v = "3" Then optDISCHARGE3.Checked = True
        If v = "9" Then optDISCHARGE4.Checked = True

        ' The blood group combo has a blank item at index 0, so code n sits at index n.
        v = txtABOGROUP.Text.Replace("_", "").Trim
        If v = "" Or (v >= "1" And v <= "4" And v.Length = 1) Then
            txtABOGROUP.BackColor = ok
            If v <> "" Then cboABOGROUP.SelectedIndex = CInt(v)
        Else
            txtABOGROUP.BackColor = Color.LightPink
        End If

        v = txtRHGROUP.Text.Replace("_", "").Trim
        ' Rh group: blank, 1 or 2 pass and tick their option.
        txtRHGROUP.BackColor = IIf(v = "" Or v = "1" Or v = "2", ok, Color.LightPink)
        If v = "1" Then optRHOGROUP1.Checked = True
        If v = "2" Then optRHOGROUP2.Checked = True

        v = txtOCCUPATION_OLD.Text.Replace("_", "").Trim
        ' An old occupation passes when its name lookup returns something.
        If v = "" Or ClsBusiness.Lc_Business.SELECT_NAME_OCCUPATION_OLD(v) <> "" Then
            txtOCCUPATION_OLD.BackColor = ok
            If v <> "" Then cboOCCUPATION_OLD.SelectedValue = v
        Else
            txtOCCUPATION_OLD.BackColor = Color.LightPink
        End If

        v = txtLABOR.Text.Replace("_", "").Trim
        ' The labour code is only mirrored into its combo and is not coloured.
        If v <> "" Then cboLABOR.SelectedValue = v

        ' The move-in and discharge dates are tested only for their form; blank passes.
        For Each box As MaskedTextBox In New MaskedTextBox() {txtMOVEIN, txtDDISCHARGE}
            If Trim(box.Text.Replace("_", "")).Replace("/", "") = "" Then
                box.BackColor = ok
            Else
                box.BackColor = IIf(CheckDate(box.Text), ok, Color.LightPink)
            End If
        Next

        ' The parents and the couple are kept by their 13-digit ID numbers.
        For Each box As MaskedTextBox In New MaskedTextBox() {txtFATHER, txtMOTHER, txtCOUPLE}
            v = box.Text.Replace("_", "").Replace(" ", "")
            ' OrElse keeps CheckCID from being called on a blank box.
            box.BackColor = IIf(v = "" OrElse CheckCID(v), ok, Color.LightPink)
        Next
    End Sub

    ''' <summary>
    ''' Enter on the old occupation leads to the new occupation code.
    ''' </summary>
    Private Sub txtOCCUPATION_OLD_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOCCUPATION_OLD.KeyDown
        If e.KeyCode = Keys.Enter Then
            CheckPerson2()
            txtOCCUPATION_NEW.Select()
        End If
    End Sub

    Private Sub txtOCCUPATION_OLD_Leave(sender As Object, e As EventArgs) Handles txtOCCUPATION_OLD.Leave
        CheckPerson2()
    End Sub

    ''' <summary>
    ''' The old occupation combo copies its value and moves on, as Enter does.
    ''' </summary>
    Private Sub cboOCCUPATION_OLD_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboOCCUPATION_OLD.SelectionChangeCommitted
        txtOCCUPATION_OLD.Text = cboOCCUPATION_OLD.SelectedValue
        CheckPerson2()
        txtOCCUPATION_NEW.Select()
    End Sub

    ''' <summary>
    ''' The occupation description is free text and is not checked.
    ''' </summary>
    Private Sub txtOcupationDesc_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOcupationDesc.KeyDown
        If e.KeyCode = Keys.Enter Then txtRACE.Select()
    End Sub

    ''' <summary>
    ''' Father status leads to the father's number.
    ''' </summary>
    Private Sub txtFSTATUS_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFSTATUS.KeyDown
        If e.KeyCode = Keys.Enter Then
            CheckPerson2()
            txtFATHER.Select()
        End If
    End Sub

    Private Sub txtFSTATUS_Leave(sender As Object, e As EventArgs) Handles txtFSTATUS.Leave
        CheckPerson2()
    End Sub

    ''' <summary>
    ''' The father status options write their code and recheck.
    ''' </summary>
    Private Sub optFSTATUS1_Click(sender As Object, e As EventArgs) Handles optFSTATUS1.Click
        If optFSTATUS1.Checked = True Then txtFSTATUS.Text = "1"
        CheckPerson2()
    End Sub

    Private Sub optFSTATUS2_Click(sender As Object, e As EventArgs) Handles optFSTATUS2.Click
        If optFSTATUS2.Checked = True Then txtFSTATUS.Text = "2"
        CheckPerson2()
    End Sub

    Private Sub txtFATHER_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFATHER.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The name is looked up by the typed number, stripped of mask characters and spaces,
            ' as soon as it is entered.
            lblFATHER.Text = ClsBusiness.Lc_Business.SELECT_NAME_CID(txtFATHER.Text.Replace("_", "").Replace(" ", ""))
            CheckPerson2()
            txtMOTHER.Select()
        End If
    End Sub

    Private Sub txtFATHER_Leave(sender As Object, e As EventArgs) Handles txtFATHER.Leave
        lblFATHER.Text = ClsBusiness.Lc_Business.SELECT_NAME_CID(txtFATHER.Text.Replace("_", "").Replace(" ", ""))
        CheckPerson2()
    End Sub

    ''' <summary>
    ''' The mother's number leads to the couple's number.
    ''' </summary>
    Private Sub txtMOTHER_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMOTHER.KeyDown
        If e.KeyCode = Keys.Enter Then
            lblMOTHER.Text = ClsBusiness.Lc_Business.SELECT_NAME_CID(txtMOTHER.Text.Replace("_", "").Replace(" ", ""))
            CheckPerson2()
            txtCOUPLE.Select()
        End If
    End Sub

    ''' <summary>
    ''' The couple's number leads to the residence status.
    ''' </summary>
    Private Sub txtCOUPLE_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCOUPLE.KeyDown
        If e.KeyCode = Keys.Enter Then
            lblCOUPLE.Text = ClsBusiness.Lc_Business.SELECT_NAME_CID(txtCOUPLE.Text.Replace("_", "").Replace(" ", ""))
            CheckPerson2()
            txtVSTATUS.Select()
        End If
    End Sub

    Private Sub txtCOUPLE_Leave(sender As Object, e As EventArgs) Handles txtCOUPLE.Leave
        lblCOUPLE.Text = ClsBusiness.Lc_Business.SELECT_NAME_CID(txtCOUPLE.Text.Replace("_", "").Replace(" ", ""))
        CheckPerson2()
    End Sub

    ''' <summary>
    ''' Residence status leads to the move-in date.
    ''' </summary>
    Private Sub txtVSTATUS_KeyDown(sender As Object, e As KeyEventArgs) Handles txtVSTATUS.KeyDown
        If e.KeyCode = Keys.Enter Then
            CheckPerson2()
            txtMOVEIN.Select()
        End If
    End Sub

    Private Sub txtVSTATUS_Leave(sender As Object, e As EventArgs) Handles txtVSTATUS.Leave
        CheckPerson2()
    End Sub

    Private Sub cboVSTATUS_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboVSTATUS.SelectionChangeCommitted
        txtVSTATUS.Text = cboVSTATUS.SelectedValue
        CheckPerson2()
        txtMOVEIN.Select()
    End Sub

    ''' <summary>
    ''' A rejected move-in date stops Enter, because CheckDateBox has already emptied and refocused
    ''' the box.
    ''' </summary>
    Private Sub txtMOVEIN_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMOVEIN.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Not CheckDateBox(txtMOVEIN) Then Exit Sub
            CheckPerson2()
            txtABOGROUP.Select()
        End If
    End Sub

    ''' <summary>
    ''' On leaving, CheckDateBox empties a rejected date before CheckPerson2 colours it.
    ''' </summary>
    Private Sub txtMOVEIN_Leave(sender As Object, e As EventArgs) Handles txtMOVEIN.Leave
        CheckDateBox(txtMOVEIN)
        CheckPerson2()
    End Sub

    ''' <summary>
    ''' The date checks of the other date boxes: a blank box passes; an impossible date or one
    ''' after today is reported, cleared and refocused.
    ''' </summary>
    Private Function CheckDateBox(ByVal box As MaskedTextBox) As Boolean
        If Trim(box.Text.Replace("_", "")).Replace("/", "") = "" Then Return True
        If Not CheckDate(box.Text) Then
            MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf Not CheckDateToday(CDate(box.Text).AddYears(-543).ToString("yyyyMMdd")) Then
            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            Return True
        End If
        ' Both failures share this ending: the box is emptied, painted and refocused, and False
        ' tells the Enter handlers not to move on.
        box.Clear()
        box.BackColor = Color.LightPink
        box.Select()
        Return False
    End Function

    ''' <summary>
    ''' The move-in calendar only shows itself.
    ''' </summary>
    Private Sub cmdMovin_Click(sender As Object, e As EventArgs) Handles cmdMovin.Click
        DateTimePicker2.Visible = True
    End Sub

    ''' <summary>
    ''' Enter in the calendar copies its date and rechecks.
    ''' </summary>
    Private Sub DateTimePicker2_KeyDown(sender As Object, e As KeyEventArgs) Handles DateTimePicker2.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtMOVEIN.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
            CheckPerson2()
        End If
    End Sub

    ''' <summary>
    ''' Losing focus copies the date, hides the calendar and rechecks.
    ''' </summary>
    Private Sub DateTimePicker2_LostFocus(sender As Object, e As EventArgs) Handles DateTimePicker2.LostFocus
        txtMOVEIN.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
        DateTimePicker2.Visible = False
        CheckPerson2()
    End Sub

    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        txtMOVEIN.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Enter in the birth calendar copies its date and reruns CheckDATA.
    ''' </summary>
    Private Sub DateTimePicker1_KeyDown(sender As Object, e As KeyEventArgs) Handles DateTimePicker1.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtBirth.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
            CheckDATA()
        End If
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        txtBirth.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' The ABO group leads to the Rh group.
    ''' </summary>
    Private Sub txtABOGROUP_KeyDown(sender As Object, e As KeyEventArgs) Handles txtABOGROUP.KeyDown
        If e.KeyCode = Keys.Enter Then
            CheckPerson2()
            txtRHGROUP.Select()
        End If
    End Sub

    Private Sub txtABOGROUP_Leave(sender As Object, e As EventArgs) Handles txtABOGROUP.Leave
        CheckPerson2()
    End Sub

    Private Sub cboABOGROUP_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboABOGROUP.SelectionChangeCommitted
        ' Index n is code n; the blank item 0 clears the code.
        txtABOGROUP.Text = IIf(cboABOGROUP.SelectedIndex > 0, cboABOGROUP.SelectedIndex.ToString, "")
        CheckPerson2()
        txtRHGROUP.Select()
    End Sub

    ''' <summary>
    ''' The Rh group leads to the labour code.
    ''' </summary>
    Private Sub txtRHGROUP_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRHGROUP.KeyDown
        If e.KeyCode = Keys.Enter Then
            CheckPerson2()
            txtLABOR.Select()
        End If
    End Sub

    Private Sub txtRHGROUP_Leave(sender As Object, e As EventArgs) Handles txtRHGROUP.Leave
        CheckPerson2()
    End Sub

    Private Sub optRHOGROUP1_Click(sender As Object, e As EventArgs) Handles optRHOGROUP1.Click
        If optRHOGROUP1.Checked = True Then txtRHGROUP.Text = "1"
        CheckPerson2()
    End Sub

    Private Sub optRHOGROUP2_Click(sender As Object, e As EventArgs) Handles optRHOGROUP2.Click
        If optRHOGROUP2.Checked = True Then txtRHGROUP.Text = "2"
        CheckPerson2()
    End Sub

    ''' <summary>
    ''' The labour code leads to the passport.
    ''' </summary>
    Private Sub txtLABOR_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLABOR.KeyDown
        If e.KeyCode = Keys.Enter Then
            CheckPerson2()
            txtPASSPORT.Select()
        End If
    End Sub

    Private Sub txtLABOR_Leave(sender As Object, e As EventArgs) Handles txtLABOR.Leave
        CheckPerson2()
    End Sub

    Private Sub cboLABOR_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboLABOR.SelectionChangeCommitted
        txtLABOR.Text = cboLABOR.SelectedValue
        CheckPerson2()
        txtPASSPORT.Select()
    End Sub

    ''' <summary>
    ''' The passport is the last box before the save button.
    ''' </summary>
    Private Sub txtPASSPORT_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPASSPORT.KeyDown
        If e.KeyCode = Keys.Enter Then cmdSave.Focus()
    End Sub

    ''' <summary>
    ''' Passport numbers are kept trimmed and in capitals.
    ''' </summary>
    Private Sub txtPASSPORT_Leave(sender As Object, e As EventArgs) Handles txtPASSPORT.Leave
        txtPASSPORT.Text = txtPASSPORT.Text.Trim.ToUpper
    End Sub

    ''' <summary>
    ''' Enter on a PID loads the person only when exactly one active row has it; several rows or
    ''' none give a message. An empty box moves on to the HN.
    ''' </summary>
    Private Sub txtPID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPID.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtPID.Text <> "" Then
                ' SELECT_DATA returns every column, but only the count is used here; SearchPerson
                ' reads the row again.
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND STATUS_AF <> '8'")
                If ds.Tables(0).Rows.Count = 1 Then
                    pPID = txtPID.Text
                    SearchPerson()
                ElseIf ds.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Else
                txtHN.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter on an HN finds the PID of the one active row with that HN and loads the person. An
    ''' empty box moves on to the number.
    ''' </summary>
    Private Sub txtHN_KeyDown(sender As Object, e As KeyEventArgs) Handles txtHN.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtHN.Text <> "" Then
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & MySqlHelper.EscapeString(txtHN.Text) & "' AND STATUS_AF <> '8'")
                If ds.Tables(0).Rows.Count = 1 Then
                    pPID = ds.Tables(0).Rows(0).Item("PID").ToString
                    SearchPerson()
                ElseIf ds.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Else
                txtCID.Select()
            End If
        End If
    End Sub

    Private Sub cmdRefresh_Click(sender As Object, e As EventArgs) Handles cmdRefresh.Click
        ' Reloads the saved record over any unsaved edits.
        If txtPID.Text <> "" Then
            pPID = txtPID.Text
            SearchPerson()
        End If
    End Sub

    ''' <summary>
    ''' Starts a new person: tmpAdd makes the next save insert, the boxes are emptied and pPID is
    ''' cleared.
    ''' </summary>
    Private Sub cmdAddPerson2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddPerson2.Click
        tmpAdd = True
        ClearData()
        pPID = ""
        cmdSave.Enabled = True
        ' chkNoCID is enabled for a new entry; CheckDATA turns it off again once a number is
        ' typed.
        chkNoCID.Enabled = True
        ' The checks run on the empty tab, so every required box shows pink from the start.
        CheckDATA()
        txtCID.Select()
    End Sub

    Private Sub chkNoCID_Click(sender As Object, e As EventArgs) Handles chkNoCID.Click
        ' Without an ID number AddData makes one from the new PID, so the box is locked while
        ' the option is ticked.
        txtCID.Enabled = Not chkNoCID.Checked
        ' Ticking the option moves the focus past the locked number box.
        If chkNoCID.Checked Then txtPrename.Select()
    End Sub

    Private Sub chkVHVID_Click(sender As Object, e As EventArgs) Handles chkVHVID.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณาบันทึกข้อมูลบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            chkVHVID.Checked = False
            Exit Sub
        End If
        ' Volunteers are the PIDs listed in n_vhid; the provider is set later on the volunteer
        ' form.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("VHID", "n_vhid", " WHERE VHID = '" & MySqlHelper.EscapeString(txtPID.Text) & "'")
        If chkVHVID.Checked Then
            ' Ticking adds the PID to n_vhid with an empty provider unless it is already there;
            ' unticking deletes every n_vhid row for the PID.
            If ds.Tables(0).Rows.Count = 0 Then ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_vhid(PROVIDER,VHID)", "'','" & MySqlHelper.EscapeString(txtPID.Text) & "'")
        Else
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("n_vhid", " WHERE VHID = '" & MySqlHelper.EscapeString(txtPID.Text) & "'")
        End If
    End Sub

    Private Sub chkAutoComplete_Click(sender As Object, e As EventArgs) Handles chkAutoComplete.Click
        ' Ticked, the name boxes suggest the first and last names already stored.
        If chkAutoComplete.Checked Then
            Dim names As New AutoCompleteStringCollection
            Dim lnames As New AutoCompleteStringCollection
            ' The suggestions are the decoded names of every person not marked STATUS_AF '8', read
            ' afresh each time the box is ticked.
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("NAME,LNAME", "m_person", " WHERE STATUS_AF <> '8' ")
            For Each rw As DataRow In ds.Tables(0).Rows
                names.Add(Decode(rw("NAME")).ToString)
                lnames.Add(Decode(rw("LNAME")).ToString)
            Next
            txtName.AutoCompleteCustomSource = names
            txtLName.AutoCompleteCustomSource = lnames
            txtName.AutoCompleteSource = AutoCompleteSource.CustomSource
            txtLName.AutoCompleteSource = AutoCompleteSource.CustomSource
            txtName.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            txtLName.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        Else
            ' Unticking turns the suggestions off but keeps the lists.
            txtName.AutoCompleteMode = AutoCompleteMode.None
            txtLName.AutoCompleteMode = AutoCompleteMode.None
        End If
    End Sub

#Region "Discharge"
    ''' <summary>
    ''' The discharge code leads to the discharge date.
    ''' </summary>
    Private Sub txtDISCHARGE_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDISCHARGE.KeyDown
        If e.KeyCode = Keys.Enter Then
            CheckPerson2()
            txtDDISCHARGE.Select()
        End If
    End Sub

    Private Sub txtDISCHARGE_Leave(sender As Object, e As EventArgs) Handles txtDISCHARGE.Leave
        CheckPerson2()
    End Sub

    ''' <summary>
    ''' The discharge options write their code and recheck; the fourth option writes 9.
    ''' </summary>
    Private Sub optDISCHARGE1_Click(sender As Object, e As EventArgs) Handles optDISCHARGE1.Click
        If optDISCHARGE1.Checked = True Then txtDISCHARGE.Text = "1"
        CheckPerson2()
    End Sub

    Private Sub optDISCHARGE2_Click(sender As Object, e As EventArgs) Handles optDISCHARGE2.Click
        If optDISCHARGE2.Checked = True Then txtDISCHARGE.Text = "2"
        CheckPerson2()
    End Sub

    Private Sub optDISCHARGE3_Click(sender As Object, e As EventArgs) Handles optDISCHARGE3.Click
        If optDISCHARGE3.Checked = True Then txtDISCHARGE.Text = "3"
        CheckPerson2()
    End Sub

    Private Sub optDISCHARGE4_Click(sender As Object, e As EventArgs) Handles optDISCHARGE4.Click
        If optDISCHARGE4.Checked = True Then txtDISCHARGE.Text = "9"
        CheckPerson2()
    End Sub

    ''' <summary>
    ''' A rejected discharge date stops Enter; an accepted one moves the focus to the discharge save
    ''' button.
    ''' </summary>
    Private Sub txtDDISCHARGE_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDDISCHARGE.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Not CheckDateBox(txtDDISCHARGE) Then Exit Sub
            CheckPerson2()
            cmdSaveDischarge.Focus()
        End If
    End Sub

    Private Sub txtDDISCHARGE_Leave(sender As Object, e As EventArgs) Handles txtDDISCHARGE.Leave
        CheckDateBox(txtDDISCHARGE)
        CheckPerson2()
    End Sub

    ''' <summary>
    ''' The discharge calendar only shows itself.
    ''' </summary>
    Private Sub cmdDDISCHARGE_Click(sender As Object, e As EventArgs) Handles cmdDDISCHARGE.Click
        DateTimePicker3.Visible = True
    End Sub

    Private Sub DateTimePicker3_KeyDown(sender As Object, e As KeyEventArgs) Handles DateTimePicker3.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDDISCHARGE.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
            CheckPerson2()
        End If
    End Sub

    ''' <summary>
    ''' Losing focus copies the date, hides the calendar and rechecks.
    ''' </summary>
    Private Sub DateTimePicker3_LostFocus(sender As Object, e As EventArgs) Handles DateTimePicker3.LostFocus
        txtDDISCHARGE.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
        DateTimePicker3.Visible = False
        CheckPerson2()
    End Sub

    Private Sub DateTimePicker3_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker3.ValueChanged
        txtDDISCHARGE.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub cmdSaveDischarge_Click(sender As Object, e As EventArgs) Handles cmdSaveDischarge.Click
        ' The discharge save needs a loaded person.
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณาเลือกคนที่ต้องการบันทึกก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Only codes 1, 2, 3 and 9 are saved.
        Dim vDISCHARGE As String = txtDISCHARGE.Text.Replace("_", "").Trim
        If vDISCHARGE <> "1" And vDISCHARGE <> "2" And vDISCHARGE <> "3" And vDISCHARGE <> "9" Then
            MessageBox.Show("กรุณาบันทึกข้อมูลให้ครบถ้วน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDISCHARGE.Select()
            Exit Sub
        End If
        ' A discharged person (1 to 3) needs the discharge date; code 9 (not discharged) clears
        ' it.
        Dim vDDISCHARGE As String = ""
        If vDISCHARGE <> "9" Then
            If Trim(txtDDISCHARGE.Text.Replace("_", "")).Replace("/", "") = "" OrElse Not CheckDate(txtDDISCHARGE.Text) Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDDISCHARGE.Select()
                Exit Sub
            End If
            ' A discharge date of 05/06/2567 is stored as 20240605.
            vDDISCHARGE = SaveDateText(txtDDISCHARGE)
        End If
        ' The stamp is MySQL_Sysdate with 543 taken off its year.
        Dim date1 As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' Only the discharge columns, the user, the stamp and STATUS_AF '2' change on the person
        ' row.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person", "DISCHARGE = '" & vDISCHARGE & "',DDISCHARGE = '" & vDDISCHARGE & "',USER_REC = '" & MySqlHelper.EscapeString(vUSERID) & "',D_UPDATE = '" & date1 & "',STATUS_AF = '2'", "PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "'")
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

    ''' <summary>
    ''' Enter on the provider requires a code that CheckPROVIDER accepts; a rejected code is
    ''' selected and the focus stays.
    ''' </summary>
    Private Sub txtProvider2_KeyDown(sender As Object, e As KeyEventArgs) Handles txtProvider2.KeyDown
        If e.KeyCode = Keys.Enter Then
            If CheckPROVIDER(txtProvider2.Text) = True Then
                cboProvider2.SelectedValue = txtProvider2.Text
            Else
                MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtProvider2.SelectAll() : Exit Sub
            End If
            cmdAddDrug.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Leaving a filled provider box warns on a rejected code but lets the focus go.
    ''' </summary>
    Private Sub txtProvider2_Leave(sender As Object, e As EventArgs) Handles txtProvider2.Leave
        If txtProvider2.Text <> "" Then
            If CheckPROVIDER(txtProvider2.Text) = True Then
                cboProvider2.SelectedValue = txtProvider2.Text
            Else
                MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtProvider2.SelectAll()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The provider combo copies its code without a check.
    ''' </summary>
    Private Sub cboProvider2_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboProvider2.SelectionChangeCommitted
        txtProvider2.Text = cboProvider2.SelectedValue
    End Sub

#Region "Home and address"
    ''' <summary>
    ''' House-type codes 1 to 5 sit at the same combo index, 8 at 6 and 9 at 7, as in
    ''' optADDRESSTYPE1_Click.
    ''' </summary>
    Private Function HouseTypeIndex(ByVal code As String) As Integer
        Select Case code
            Case "1", "2", "3", "4", "5" : Return CInt(code)
            Case "8" : Return 6
            Case "9" : Return 7
            ' Any other code, a blank one included, selects item 0.
            Case Else : Return 0
        End Select
    End Function

    ''' <summary>
    ''' The reverse of HouseTypeIndex: indexes 1 to 5 give codes 1 to 5, index 6 gives 8, index 7
    ''' gives 9, and 0 or any other index gives "".
    ''' </summary>
    Private Function HouseTypeCode(ByVal index As Integer) As String
        Select Case index
            Case 1 To 5 : Return index.ToString
            Case 6 : Return "8"
            Case 7 : Return "9"
            Case Else : Return ""
        End Select
    End Function

    Private Sub txtHOUSETYPE_KeyDown(sender As Object, e As KeyEventArgs) Handles txtHOUSETYPE.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter on the house type selects its combo item; an unknown code selects item 0.
            cboHOUSETYPE.SelectedIndex = HouseTypeIndex(txtHOUSETYPE.Text.Replace("_", ""))
            txtROOMNO.Select()
        End If
    End Sub

    ''' <summary>
    ''' The combo writes back the code for its index.
    ''' </summary>
    Private Sub cboHOUSETYPE_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboHOUSETYPE.SelectionChangeCommitted
        txtHOUSETYPE.Text = HouseTypeCode(cboHOUSETYPE.SelectedIndex)
        txtROOMNO.Select()
    End Sub

    ''' <summary>
    ''' The contact address's house type works the same way.
    ''' </summary>
    Private Sub txtHOUSETYPE_A_KeyDown(sender As Object, e As KeyEventArgs) Handles txtHOUSETYPE_A.KeyDown
        If e.KeyCode = Keys.Enter Then
            cboHOUSETYPE_A.SelectedIndex = HouseTypeIndex(txtHOUSETYPE_A.Text.Replace("_", ""))
            txtROOMNO_A.Select()
        End If
    End Sub

    Private Sub cboHOUSETYPE_A_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboHOUSETYPE_A.SelectionChangeCommitted
        txtHOUSETYPE_A.Text = HouseTypeCode(cboHOUSETYPE_A.SelectedIndex)
        txtROOMNO_A.Select()
    End Sub

    Private Sub optADDRESSTYPE2_Click(sender As Object, e As EventArgs) Handles optADDRESSTYPE2.Click
        ' The contact address (type 2) is shown in the same boxes as the registered one.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_address", "WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND STATUS_AF <> '8' AND ADDRESSTYPE = '2' ")
        ' Only the first active type-2 row is shown.
        If ds.Tables(0).Rows.Count > 0 Then
            Dim rw As DataRow = ds.Tables(0).Rows(0)
            txtADDRESSTYPE.Text = "2"
            ' Spaces and dashes are removed from the stored house type before its combo item is
            ' chosen.
            txtHOUSETYPE_A.Text = rw("HOUSETYPE").ToString.Replace(" ", "").Replace("-", "")
            cboHOUSETYPE_A.SelectedIndex = HouseTypeIndex(txtHOUSETYPE_A.Text)
            txtHOUSENO_A.Text = rw("HOUSENO").ToString
            txtROOMNO_A.Text = rw("ROOMNO").ToString
            txtCONDO_A.Text = rw("CONDO").ToString
            txtSOISUB_A.Text = rw("SOISUB").ToString
            txtSOIMAIN_A.Text = rw("SOIMAIN").ToString
            txtROAD_A.Text = rw("ROAD").ToString
            txtVILLANAME_A.Text = rw("VILLANAME").ToString
            txtVILLAGE_A.Text = rw("VILLAGE").ToString
            txtTAMBON_A.Text = rw("TAMBON").ToString
            txtAMPUR_A.Text = rw("AMPUR").ToString
            txtCHANGWat_A.Text = rw("CHANGWAT").ToString
            ' The province, district and subdistrict names are looked up from the codes, each
            ' narrower lookup given the wider codes.
            lblCHANGWat_A.Text = ClsBusiness.Lc_Business.SELECT_NAME_PROVINCE(txtCHANGWat_A.Text)
            lblAMPUR_A.Text = ClsBusiness.Lc_Business.SELECT_NAME_AMPHUR(txtCHANGWat_A.Text, txtAMPUR_A.Text)
            lblTAMBON_A.Text = ClsBusiness.Lc_Business.SELECT_NAME_TAMBOL(txtCHANGWat_A.Text, txtAMPUR_A.Text, txtTAMBON_A.Text)
            txtTELEPHONE.Text = rw("TELEPHONE").ToString
            txtMOBILE.Text = rw("MOBILE").ToString
            txtEMAIL.Text = rw("EMAIL").ToString
            ' Showing a stored contact address enables editing it.
            cmdEditAddress.Enabled = True
        Else
            ' Without a stored contact address, the boxes keep what they held.
            MessageBox.Show("ยังไม่มีการกำหนดไว้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub cmdEditAddress_Click(sender As Object, e As EventArgs) Handles cmdEditAddress.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดข้อมูลบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' frmAddress edits both addresses of pPID; pTypeArea decides which of them it locks.
        pPID = txtPID.Text
        pTypeArea = txtTYPEAREA.Text
        Dim f As New frmAddress
        f.ShowDialog()
        pTypeArea = ""
        ' After the address form closes, the same address type is shown again, reread from the
        ' table.
        If optADDRESSTYPE2.Checked Then
            optADDRESSTYPE2_Click(optADDRESSTYPE2, EventArgs.Empty)
        Else
            optADDRESSTYPE1.Checked = True
            optADDRESSTYPE1_Click(optADDRESSTYPE1, EventArgs.Empty)
        End If
    End Sub

    Private Sub cmdEditHome_Click(sender As Object, e As EventArgs) Handles cmdEditHome.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดข้อมูลบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' frmTypeArea opens the address form for type area 4 and the household form otherwise.
        pPID = txtPID.Text
        pTypeArea = txtTYPEAREA.Text
        Dim f As New frmTypeArea
        f.ShowDialog()
        pTypeArea = ""
        ' The person is reloaded after the household form closes.
        SearchPerson()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The address is kept for a person living outside the area (type area 4). It is cancelled
        ' once the person has moved into the area, as Button3 unlinks the home of one who moved out.
        If txtTYPEAREA.Text = "4" Then
            MessageBox.Show("ไม่สามารถยกเลิกได้เนื่องจากเป็นคนนอกเขตรับผิดชอบ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' The rows stay, marked STATUS_AF '8', which the address reads leave out.
        ClsDataAccess.Execute(ClsDataAccess.Conn(), "UPDATE m_address SET STATUS_AF = '8', D_UPDATE = @p0, USER_REC = @p1 WHERE PID = @p2 AND STATUS_AF <> '8'", DialogNow(), vUSERID, txtPID.Text)
        MessageBox.Show("ยกเลิกข้อมูลที่อยู่เรียบร้อยแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub
#End Region

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' The allergy list and the registered address are read when their tab is opened.
        If txtPID.Text = "" Then Exit Sub
        ' The allergy tab reloads its list each time it is opened.
        If TabControl1.SelectedTab Is TabPage4 Then
            ShowDataDrug()
        ElseIf TabControl1.SelectedTab Is TabPage6 Then
            ' The address tab sets pPID to the loaded person before showing the chosen address
            ' type.
            pPID = txtPID.Text
            If optADDRESSTYPE2.Checked Then
                optADDRESSTYPE2_Click(optADDRESSTYPE2, EventArgs.Empty)
            Else
                optADDRESSTYPE1_Click(optADDRESSTYPE1, EventArgs.Empty)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The NHSO button runs cmdRight's handler.
    ''' </summary>
    Private Sub cmdNHSO_Click(sender As Object, e As EventArgs) Handles cmdNHSO.Click
        cmdRight_Click(cmdRight, EventArgs.Empty)
    End Sub

    Private Sub cmdFinger_Click(sender As Object, e As EventArgs) Handles cmdFinger.Click
        ' frmFingerIdentify returns the matched person's ID number through vfgCID. It is cleared
        ' afterwards so a stale ID is not reused.
        Dim frmFpID As New frmFingerIdentify
        frmFpID.ShowDialog()
        ' An empty vfgCID means no finger was matched, and the search then does nothing.
        If vfgCID <> "" Then
            ' The matched number is encoded to compare with the stored CID, and the first active
            ' row found is loaded.
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_person", " WHERE CID = '" & MySqlHelper.EscapeString(Encode(vfgCID)) & "' AND STATUS_AF <> '8'")
            If ds.Tables(0).Rows.Count > 0 Then
                pPID = ds.Tables(0).Rows(0).Item("PID").ToString
                SearchPerson()
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
        vfgCID = ""
    End Sub

    Private Sub cmdPicture_Click(sender As Object, e As EventArgs) Handles cmdPicture.Click
        ' The photo is keyed on the plain number from the box, without mask characters or spaces.
        Dim vCIDPic As String = txtCID.Text.Replace("_", "").Replace(" ", "")
        If vCIDPic = "" Then
            MessageBox.Show("กรุณากำหนดข้อมูลบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' The filter lists jpg, jpeg, png and bmp files.
        OpenFileDialog1.Filter = "Image files (*.jpg;*.png;*.bmp)|*.jpg;*.jpeg;*.png;*.bmp"
        If OpenFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        ' The photo is kept in m_image_person under the plain ID number, where the other forms'
        ' ShowImage read it back as bytes.
        Dim b As Byte() = System.IO.File.ReadAllBytes(OpenFileDialog1.FileName)
        Using ms As New System.IO.MemoryStream(b)
            ' The image is copied into a new Bitmap so the picture box does not depend on the
            ' stream closed by Using.
            PictureBox1.Image = New Bitmap(Image.FromStream(ms))
        End Using
        ' Deleting before inserting keeps one photo row per number.
        ClsDataAccess.Execute(ClsDataAccess.Conn(), "DELETE FROM m_image_person WHERE CID = @p0", vCIDPic)
        ClsDataAccess.Execute(ClsDataAccess.Conn(), "INSERT INTO m_image_person (IMG,CID) VALUES(@p0,@p1)", b, vCIDPic)
    End Sub

#Region "Children"
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        ' The children lookup needs a loaded person with an ID number.
        Dim vCIDParent As String = txtCID.Text.Replace("_", "").Replace(" ", "")
        If txtPID.Text = "" Or vCIDParent = "" Then
            MessageBox.Show("กรุณากำหนดข้อมูลบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' The children are the people whose MOTHER or FATHER holds this person's encoded ID number.
        Dim ds As DataSet = ClsDataAccess.Query(ClsDataAccess.Conn(), "SELECT A.PID,A.CID,IFNULL(B.PRENAME,'') AS PRENAME,A.NAME,A.LNAME,A.BIRTH FROM m_person A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE) " & _
                                                "WHERE (A.MOTHER = @p0 OR A.FATHER = @p0) AND A.STATUS_AF <> '8' ORDER BY A.BIRTH", Encode(vCIDParent))
        ListView3.Items.Clear()
        ' One item per child: PID, decoded number, prename and name, and birth date with a
        ' Buddhist year.
        For Each rw As DataRow In ds.Tables(0).Rows
            Dim xItem As ListViewItem = ListView3.Items.Add(rw("PID").ToString)
            xItem.SubItems.Add(Decode(rw("CID")))
            xItem.SubItems.Add(rw("PRENAME").ToString & Decode(rw("NAME")) & " " & Decode(rw("LNAME")))
            xItem.SubItems.Add(ThaiDateText(rw("BIRTH").ToString))
        Next
        ' The count shows how many children were found.
        Label93.Text = "จำนวน " & ds.Tables(0).Rows.Count & " คน"
    End Sub

    Private Sub ListView3_Click(sender As Object, e As EventArgs) Handles ListView3.Click
        ' The picked child goes into the ID number and name boxes above the list.
        For Each lvw As ListViewItem In ListView3.SelectedItems
            ' Subitem 1 is the decoded number and subitem 2 is the name.
            txtCHILD.Text = lvw.SubItems(1).Text
            txtCHILD_NAME.Text = lvw.SubItems(2).Text
        Next
    End Sub
#End Region

#Region "OPD card"
    Private Sub cmdPrintOPD_Click(sender As Object, e As EventArgs) Handles cmdPrintOPD.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดข้อมูลบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' The card holds what frmService prints on the person's card (rptPidLabel, "DataSet10F"):
        ' unit, name, ID number and HN, birth date, address, phone and logo.
        Dim tb As New DataTable
        ' Ten text columns, filled by the row below in order: unit, name, number and HN, birth
        ' date, address, phone, three blanks and the logo path. The fifth is named FEILD5 as
        ' written.
        For Each f As String In New String() {"FIELD1", "FIELD2", "FIELD3", "FIELD4", "FEILD5", "FIELD6", "FIELD7", "FIELD8", "FIELD9", "FIELD10"}
            tb.Columns.Add(f, GetType(String))
        Next
        ' The unit name's short prefix is written out in full, and the logo is read from
        ' Reports\logo.png beside the program, which EnableExternalImages lets the report load.
        tb.Rows.Add(vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล"), txtName.Text & "  " & txtLName.Text, "เลข ปปช. : " & txtCID.Text & " HN : " & txtHN.Text, _
                    "วันเกิด : " & txtBirth.Text, "ที่อยู่ : " & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(txtPID.Text), "โทร : " & vTEL, "", "", "", Application.StartupPath & "\Reports\logo.png")
        ' dsRpt is replaced with a one-table DataSet holding just this card.
        dsRpt = New DataSet
        dsRpt.Tables.Add(tb)
        ' dDrugLabel "1" picks the second card layout; an empty vPRINTCARD previews, any other
        ' value prints straight to the card printer.
        Dim rptPath As String = Application.StartupPath & IIf(dDrugLabel = "1", "\Reports\rptPidLabel2.rdlc", "\Reports\rptPidLabel.rdlc")
        If vPRINTCARD = "" Then
            Dim objFrmView As New frmReportView
            objFrmView.ReportViewer1.LocalReport.ReportPath = rptPath
            objFrmView.ReportViewer1.LocalReport.EnableExternalImages = True
            ' The data source is registered under the name DataSet10F, which the report's dataset
            ' must carry.
            CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource("DataSet10F", dsRpt.Tables(0))
            objFrmView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
            ' When ClsLicense.strForTest is "1", the viewer is prepared but not shown.
            If ClsLicense.strForTest = "1" Then Exit Sub
            objFrmView.ShowDialog()
        Else
            ' For direct printing, the report is built without a viewer.
            Dim mReport As New Microsoft.Reporting.WinForms.LocalReport
            mReport.EnableExternalImages = True
            mReport.ReportPath = rptPath
            mReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource("DataSet10F", dsRpt.Tables(0)))
            ' Direct printing renders the card into EMF pages first; then Print sends them to
            ' Print1.
            Export(mReport)
            Print()
        End If
    End Sub

    ''' <summary>
    ''' Callback for LocalReport.Render: each page it renders gets a new MemoryStream, kept in
    ''' m_streams in page order.
    ''' </summary>
    Private Function CreateStream(ByVal name As String, ByVal fileNameExtension As String, ByVal encoding As System.Text.Encoding, ByVal mimeType As String, ByVal willSeek As Boolean) As System.IO.Stream
        Dim stream As System.IO.Stream = New System.IO.MemoryStream()
        m_streams.Add(stream)
        Return stream
    End Function

    ''' <summary>
    ''' Renders the card as EMF pages into m_streams, sized by the card printer settings.
    ''' </summary>
    Private Sub Export(ByVal report As Microsoft.Reporting.WinForms.LocalReport)
        ' The page size and margins come from the first print setting read at sign-in, in
        ' centimetres.
        Dim deviceInfo As String = "<DeviceInfo>" + "<OutputFormat>EMF</OutputFormat>" + "<PageWidth>" & Width1 & "cm</PageWidth>" + "<PageHeight>" & Height1 & "cm</PageHeight>" + "<MarginTop>" & MarginTop1 & "cm</MarginTop>" + "<MarginLeft>" & MarginLeft1 & "cm</MarginLeft>" + "<MarginRight>" & MarginRight1 & "cm</MarginRight>" + "<MarginBottom>" & MarginBottom1 & "cm</MarginBottom>" + "</DeviceInfo>"
        Dim warnings() As Microsoft.Reporting.WinForms.Warning = Nothing
        ' A fresh list is made for each render, so pages of an earlier card are not printed again.
        m_streams = New List(Of System.IO.Stream)()
        report.Render("Image", deviceInfo, AddressOf CreateStream, warnings)
        ' Each stream is rewound so PrintPage reads its page from the start.
        For Each stream As System.IO.Stream In m_streams
            stream.Position = 0
        Next
    End Sub

    ''' <summary>
    ''' Draws one rendered page per call. Subtracting the hard margins moves the drawing origin to
    ''' the physical page corner, and the page is filled white before the image is drawn.
    ''' </summary>
    Private Sub PrintPage(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim pageImage As New System.Drawing.Imaging.Metafile(m_streams(m_currentPageIndex))
        Dim adjustedRect As New Rectangle(ev.PageBounds.Left - CInt(ev.PageSettings.HardMarginX), ev.PageBounds.Top - CInt(ev.PageSettings.HardMarginY), ev.PageBounds.Width, ev.PageBounds.Height)
        ev.Graphics.FillRectangle(Brushes.White, adjustedRect)
        ev.Graphics.DrawImage(pageImage, adjustedRect)
        m_currentPageIndex += 1
        ' HasMorePages stays True until every rendered stream has been drawn, so one print job
        ' covers all pages.
        ev.HasMorePages = (m_currentPageIndex < m_streams.Count)
    End Sub

    ''' <summary>
    ''' Sends the rendered pages to the card printer named in Print1.
    ''' </summary>
    Private Sub Print()
        If m_streams Is Nothing OrElse m_streams.Count = 0 Then
            ' Export must have run first; with no pages there is nothing to print.
            Throw New Exception("Error: no stream to print.")
        End If
        Dim printDoc As New System.Drawing.Printing.PrintDocument()
        If Not printDoc.PrinterSettings.IsValid Then
            Throw New Exception("Error: cannot find the default printer.")
        End If
        AddHandler printDoc.PrintPage, AddressOf PrintPage
        ' Printing starts from the first page each time.
        m_currentPageIndex = 0
        ' The printer named in Print1 replaces the default one after the validity test.
        printDoc.PrinterSettings.PrinterName = Print1
        printDoc.Print()
    End Sub
#End Region

End Class
