' Loads, clears and validates one person's record on the person form. SearchPerson reads a row
' from m_person by pPID, decodes the stored CID and names, and converts stored yyyyMMdd dates into
' a display year 543 higher. CheckDATA is the shared validator: it recolours every input, syncs
' the lookup combos, sets ChkData, and can overwrite txtSex from the prename. Each field's
' KeyDown(Enter) and Leave handlers run CheckDATA, and Enter also moves focus to the next field in
' a fixed order. The CID and birth handlers first check for a duplicate CID or a bad or future
' date.
Imports MySql.Data.MySqlClient
Imports ZipForge2003
Imports WebCam_Capture


Partial Public Class frmPerson
    Inherits System.Windows.Forms.Form

    Private Sub SearchPerson()

        ' pPID & "" turns Nothing into an empty string before escaping. Only row 0 is read below,
        ' so with several matches the row that sorts first by BIRTH DESC wins.
        Dim Rs As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(pPID & "") & "' ORDER BY BIRTH DESC ")

        If Rs.Tables(0).Rows.Count > 0 Then

            If Not IsDBNull(Rs.Tables(0).Rows(0).Item("HID")) Then
                hHID = Rs.Tables(0).Rows(0).Item("HID").ToString
            Else
                hHID = ""
            End If

            lblPID.Text = Rs.Tables(0).Rows(0).Item("PID").ToString

            If Not IsDBNull(Rs.Tables(0).Rows(0).Item("HN")) Then
                lblHN.Text = Rs.Tables(0).Rows(0).Item("HN").ToString
            Else
                lblHN.Text = ""
            End If

            If Not IsDBNull(Rs.Tables(0).Rows(0).Item("CID")) Then
                ' CID, NAME and LNAME are stored encoded and pass through Decode. tmpCID keeps the
                ' decoded CID as it was loaded, separate from what the user later types.
                txtCID.Text = Decode(Rs.Tables(0).Rows(0).Item("CID")).ToString
                tmpCID = Decode(Rs.Tables(0).Rows(0).Item("CID")).ToString
            Else
                txtCID.Text = ""
            End If

            If Not IsDBNull(Rs.Tables(0).Rows(0).Item("PRENAME")) Then
                txtPrename.Text = Rs.Tables(0).Rows(0).Item("PRENAME").ToString
            Else
                txtPrename.Text = ""
            End If

            If Not IsDBNull(Rs.Tables(0).Rows(0).Item("NAME")) Then
                txtName.Text = Decode(Rs.Tables(0).Rows(0).Item("NAME")).ToString
            Else
                txtName.Text = ""
            End If

            If Not IsDBNull(Rs.Tables(0).Rows(0).Item("LNAME")) Then
                txtLName.Text = Decode(Rs.Tables(0).Rows(0).Item("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If


            If Not IsDBNull(Rs.Tables(0).Rows(0).Item("SEX")) Then
                txtSex.Text = Rs.Tables(0).Rows(0).Item("SEX").ToString
            Else
                txtSex.Text = ""
            End If

            If Not IsDBNull(Rs.Tables(0).Rows(0).Item("BIRTH")) Then
                If Rs.Tables(0).Rows(0).Item("BIRTH") <> "" Then
                    ' The first four characters are the year and get 543 added; the next four are
                    ' MMdd. For example, "19900115" becomes "2533" & "0115" = "25330115", which is
                    ' parsed as yyyyMMdd and shown as "15/01/2533". CheckDate and the birth
                    ' handlers work on this shifted display year.
                    txtBirth.Text = Date.ParseExact((CDbl((Rs.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(0, 4))) + 543) & Rs.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                Else
                    txtBirth.Text = ""
                End If
            Else
                txtBirth.Text = ""
            End If

            If Not IsDBNull(Rs.Tables(0).Rows(0).Item("MSTATUS")) Then
                txtMSTATUS.Text = Rs.Tables(0).Rows(0).Item("MSTATUS").ToString
            Else
                txtMSTATUS.Text = ""
            End If

            If Not IsDBNull(Rs.Tables(0).Rows(0).Item("OCCUPATION_NEW")) Then
                txtOCCUPATION_NEW.Text = Rs.Tables(0).Rows(0).Item("OCCUPATION_NEW").ToString
            Else
                txtOCCUPATION_NEW.Text = ""
            End If

            If Not IsDBNull(Rs.Tables(0).Rows(0).Item("RACE")) Then
                txtRACE.Text = Rs.Tables(0).Rows(0).Item("RACE").ToString
            Else
                txtRACE.Text = ""
            End If

            If Not IsDBNull(Rs.Tables(0).Rows(0).Item("NATION")) Then
                txtNATION.Text = Rs.Tables(0).Rows(0).Item("NATION").ToString
            Else
                txtNATION.Text = ""
            End If


            If Not IsDBNull(Rs.Tables(0).Rows(0).Item("RELIGION")) Then
                txtRELIGION.Text = Rs.Tables(0).Rows(0).Item("RELIGION").ToString
            Else
                txtRELIGION.Text = ""
            End If

            If Not IsDBNull(Rs.Tables(0).Rows(0).Item("EDUCATION")) Then
                txtEDUCATION.Text = Rs.Tables(0).Rows(0).Item("EDUCATION").ToString
            Else
                txtEDUCATION.Text = ""
            End If

            If Not IsDBNull(Rs.Tables(0).Rows(0).Item("TYPEAREA")) Then
                txtTYPEAREA.Text = Rs.Tables(0).Rows(0).Item("TYPEAREA").ToString
            Else
                txtTYPEAREA.Text = ""
            End If

            If Not IsDBNull(Rs.Tables(0).Rows(0).Item("CODE_ID")) Then
                lblErrorCode.Text = Rs.Tables(0).Rows(0).Item("CODE_ID").ToString
            Else
                ' A Label's Text reads back as an empty string after being set to Nothing, so
                ' LoadValidateResult gets "" when the row has no CODE_ID.
                lblErrorCode.Text = Nothing
            End If
            LoadValidateResult(lblErrorCode.Text)


            Dim uUPDATE As String = ""
            If Not IsDBNull(Rs.Tables(0).Rows(0).Item("USER_REC")) Then
                uUPDATE = Lc_Business.SELECT_NAME_USERID(Rs.Tables(0).Rows(0).Item("USER_REC"))
            End If

            ' CheckDATA runs after every field is filled so the colours and combos match the
            ' loaded values. With a valid prename it also replaces txtSex with SELECT_SEX's
            ' result, which can differ from the stored SEX.
            CheckDATA()

            ' D_UPDATE is split the same way as BIRTH, but Substring(4, 10) keeps MMddHHmmss. For
            ' example, "20240305143015" becomes "25670305143015" and is shown through the "d MMM
            ' yyyy HH:mm:ss" format, followed by the user name from USER_REC.
            lblUpdate.Text = "ปรับปรุงข้อมูลเมื่อ " & Date.ParseExact((CDbl((Rs.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 4))) + 543) & Rs.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & _
                " โดย " & uUPDATE
        End If

        ' These run even when no row matched, so the form is in update mode with cleared or stale
        ' fields.
        cmdDetail.Enabled = True
        tmpUpdate = True

    End Sub

    Private Sub ListView2_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView2.ItemSelectionChanged

        ListView2Action()

    End Sub

    Private Sub ClearData()

        ' Only direct children of the form whose exact type is GroupBox are scanned. Inside them,
        ' only exact TextBox and MaskedTextBox controls are cleared, because GetType Is skips
        ' subclasses and nested containers. The labels outside the groups are reset by hand below.
        For Each ctl As Control In Me.Controls
            If ctl.GetType Is GetType(GroupBox) Then
                For Each c As Control In ctl.Controls
                    Dim m1 As MaskedTextBox = Nothing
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
            End If
        Next

        lblPID.Text = ""
        lblHN.Text = ""
        lblUpdate.Text = ""


        lblCIDError.Visible = False
        lblErrorCode.Text = ""
    End Sub

    Private Sub ListView2_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView2.ColumnClick
        ' Clicking the same column again toggles Order between None and Ascending. Clicking a new
        ' column selects it with Order None.
        If e.Column = lvwColumnSorter.SortColumn Then
            If lvwColumnSorter.Order = SortOrder.None Then
                lvwColumnSorter.Order = SortOrder.Ascending
            Else
                lvwColumnSorter.Order = SortOrder.None
            End If
        Else
            lvwColumnSorter.SortColumn = e.Column
            lvwColumnSorter.Order = SortOrder.None
        End If
        ' The sorter is attached only while sorting: Mono sorts on every Items.Add, even inside
        ' BeginUpdate, before DisplayData2 has added the sub-items the sorter compares.
        Me.ListView2.ListViewItemSorter = lvwColumnSorter
        Me.ListView2.Sort()
        Me.ListView2.ListViewItemSorter = Nothing
    End Sub

    Private Sub cmdAddPerson2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddPerson2.Click

        ' ClearData followed by CheckDATA leaves every required field pink and enables chkNoCID,
        ' since the CID is now empty.
        tmpAdd = True

        ClearData()
        cmdSave.Enabled = True
        CheckDATA()
        txtCID.Select()

        tmpAdd = True
        cmdDetail.Enabled = False

    End Sub

    Private Sub CheckDATA()
        ' ChkData starts True, and any required field that is empty or fails its lookup sets it
        ' False. Colours: LightPink means missing or invalid, Orange means a CID that fails
        ' CheckCID, yellow (255,255,128) means a valid coded value, and Window means valid free
        ' text.
        ChkData = True
        ' The mask prompt "_" and spaces are removed so an untouched mask counts as empty.
        ' chkNoCID is enabled only in that case.
        If Trim(txtCID.Text.Replace("_", "")).Replace(" ", "") = "" Then
            txtCID.BackColor = Color.LightPink
            ChkData = False
            chkNoCID.Enabled = True
        Else

            ' A CID that fails CheckCID is marked orange with lblCIDError shown, but ChkData is
            ' left unchanged.
            If Not (CheckCID(txtCID.Text)) Then

                txtCID.BackColor = Color.Orange
                lblCIDError.Visible = True

            Else

                lblCIDError.Visible = False
                txtCID.BackColor = SystemColors.Window

            End If
            chkNoCID.Enabled = False
        End If

        If txtPrename.Text = Nothing Then
            txtPrename.BackColor = Color.LightPink
            ChkData = False
        Else
            ' The prename is checked before sex because a valid prename selects cboPrename and
            ' rewrites txtSex through SELECT_SEX, and the sex check below then sees that derived
            ' value.
            If Not (CheckPRENAME(txtPrename.Text)) Then
                txtPrename.BackColor = Color.LightPink
                ChkData = False
            Else
                txtPrename.BackColor = Color.FromArgb(255, 255, 128)
                cboPrename.SelectedValue = txtPrename.Text
                txtSex.Text = Lc_Business.SELECT_SEX(txtPrename.Text)
            End If
        End If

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

        If txtSex.Text = Nothing Then
            txtSex.BackColor = Color.LightPink
            ChkData = False
        Else
            If (txtSex.Text <> "1") And (txtSex.Text <> "2") Then
                txtSex.BackColor = Color.LightPink
                ChkData = False
            Else
                txtSex.BackColor = Color.FromArgb(255, 255, 128)
                ' The code maps to a zero-based combo index: "1" gives 0 and "2" gives 1. The
                ' range is guaranteed by the test above.
                cboSEX.SelectedIndex = CDbl(txtSex.Text - 1)
            End If

        End If

        If Trim(txtMSTATUS.Text.Replace("_", "")).Replace(" ", "") = "" Then
            txtMSTATUS.BackColor = Color.LightPink
            ChkData = False
        Else
            If txtMSTATUS.Text = "0" And txtMSTATUS.Text = "7" And txtMSTATUS.Text = "8" Then
                txtMSTATUS.BackColor = Color.LightPink
                ChkData = False
            Else
                txtMSTATUS.BackColor = Color.FromArgb(255, 255, 128)
                ' Codes "1" to "7" select combo indexes 0 to 6. Any other non-empty code leaves
                ' cboMSTATUS on its previous selection.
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

        ' "_" and "/" are stripped so an untouched "__/__/____" mask becomes "" and is treated as
        ' missing.
        If Trim(txtBirth.Text.Replace("_", "")).Replace("/", "") = "" Then
            txtBirth.BackColor = Color.LightPink
            ChkData = False
        Else
            If Not (CheckDate(txtBirth.Text)) Then
                txtBirth.BackColor = Color.LightPink
                ChkData = False
            Else
                txtBirth.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If
        '====================================================================
        If txtOCCUPATION_NEW.Text = Nothing Then
            txtOCCUPATION_NEW.BackColor = Color.LightPink
            ChkData = False
        Else
            If Not (CheckOCCUPATION(txtOCCUPATION_NEW.Text)) Then
                txtOCCUPATION_NEW.BackColor = Color.LightPink
                ChkData = False
            Else
                ' Each coded field after this point follows the same pattern: empty or failing its
                ' Check function gives pink and ChkData False, otherwise the text is pushed into
                ' the matching combo's SelectedValue and the field turns yellow.
                cboOCCUPATION_NEW.SelectedValue = txtOCCUPATION_NEW.Text
                txtOCCUPATION_NEW.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If

        If txtRACE.Text = Nothing Then
            txtRACE.BackColor = Color.LightPink
            ChkData = False
        Else
            ' The race code is validated with CheckNATION, the same check used for nationality.
            If Not (CheckNATION(txtRACE.Text)) Then
                txtRACE.BackColor = Color.LightPink
                ChkData = False
            Else
                cboRACE.SelectedValue = txtRACE.Text
                txtRACE.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If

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
            If Not (CheckTYPEAREA(txtTYPEAREA.Text)) Then
                txtTYPEAREA.BackColor = Color.LightPink
                ChkData = False
            Else
                cboTYPEAREA.SelectedValue = txtTYPEAREA.Text
                txtTYPEAREA.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If

    End Sub

    Private Sub txtCID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown

        Try

            If e.KeyCode = Keys.Enter Then

                ' The typed CID has its mask "_" and spaces removed and is then encoded, because
                ' CID is stored encoded. Rows with STATUS_AF '8' are not counted as duplicates.
                Dim rs As DataSet = Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & MySqlHelper.EscapeString(Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "") & "' AND STATUS_AF <> '8' ")

                ' When a duplicate is found, a warning is shown and the handler exits before
                ' CheckDATA, so focus stays on txtCID.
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

    Private Sub txtCID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCID.Leave

        ' This repeats the Enter duplicate check when focus leaves txtCID. There is no Try here,
        ' so a failing query escapes the handler.
        Dim rs As DataSet = Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & MySqlHelper.EscapeString(Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "") & "' AND STATUS_AF <> '8' ")

        If rs.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีข้อมูลประชากรรายนี้แล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        CheckDATA()

    End Sub

    Private Sub txtPrename_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrename.KeyDown

        Try

            If e.KeyCode = Keys.Enter Then

                CheckDATA()

                txtName.Select()

            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtPrename_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrename.Leave

        CheckDATA()

    End Sub

    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown

        Try

            If e.KeyCode = Keys.Enter Then

                CheckDATA()

                txtLName.Select()

            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Leave

        CheckDATA()

    End Sub

    Private Sub txtLName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown

        Try

            If e.KeyCode = Keys.Enter Then

                CheckDATA()

                ' txtSex is normally filled already by the prename lookup inside CheckDATA, so
                ' focus usually skips straight to txtBirth.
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

    Private Sub txtSEX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSex.KeyDown

        Try

            If e.KeyCode = Keys.Enter Then

                CheckDATA()

                txtBirth.Select()

            End If

        Catch ex As Exception


        End Try

    End Sub

    Private Sub txtSEX_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSex.Leave

        CheckDATA()

    End Sub

    Private Sub txtBIRTH_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBirth.KeyDown

        Try

            If e.KeyCode = Keys.Enter Then

                ' CheckDate runs first so that CDate below only receives text that passes it. On
                ' failure the field is cleared, turned pink and refocused, and CheckDATA is
                ' skipped.
                If Not CheckDate(txtBirth.Text) Then
                    MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtBirth.Clear()
                    txtBirth.BackColor = Color.LightPink
                    txtBirth.Select()
                    Exit Sub
                End If

                ' CDate parses the text with the current culture. Subtracting 543 years undoes the
                ' display shift, so "15/01/2533" becomes 1990-01-15 and is passed as "19900115" to
                ' CheckDateToday.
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

                txtMSTATUS.Select()

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' This repeats the Enter-key validation when focus leaves the field. Calling txtBirth.Select()
    ''' from inside Leave puts focus back on the rejected field.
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

    Private Sub cldBirth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cldBirth.Click

        ' The picker is shown only on request and hidden again in its LostFocus handler.
        DateTimePicker1.Visible = True

    End Sub

    Private Sub DateTimePicker1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus

        ' The picked date is written as dd/MM/yyyy in the current culture without the 543-year
        ' adjustment used elsewhere. Focus moves on from the picker, so txtBirth's handlers and
        ' CheckDateToday do not run; only CheckDATA's CheckDate test applies.
        txtBirth.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        DateTimePicker1.Visible = False

        txtMSTATUS.Select()

        CheckDATA()

    End Sub

    Private Sub txtMSTATUS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMSTATUS.KeyDown

        Try

            If e.KeyCode = Keys.Enter Then

                CheckDATA()

                ' Enter moves focus along a fixed order: CID, prename, name, last name, sex or
                ' birth, birth, marital status, occupation, race, nationality.
                txtOCCUPATION_NEW.Select()

            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtMSTATUS_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMSTATUS.Leave

        CheckDATA()

    End Sub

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
    ''' Any exception raised by CheckDATA or Select inside these Enter handlers is caught and
    ''' discarded, so focus simply stays where it was.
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

    ''' <summary>
    ''' Leaving the field re-runs CheckDATA on the whole form, so a change here can also recolour
    ''' other fields and reset ChkData.
    ''' </summary>
    Private Sub txtRACE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRACE.Leave

        CheckDATA()

    End Sub

End Class
