' Loads one provider record picked in ListView1 into the edit fields, checks those fields, and
' handles the keys and date picker used while editing them. Selecting a row runs ListView1Action,
' which reads the matching m_provider row by ROWID, fills text boxes and combo boxes, chooses a
' photo and ends by calling CheckData. CheckData is the shared checker: most Enter and Leave
' handlers call it, and it recolours each field and sets ChkData to False when a required value is
' missing or fails its check. Dates are stored as yyyyMMdd with a year 543 lower than the one
' shown, so loading adds 543 and checking subtracts it again.
Imports System.IO

Partial Public Class frmProvider
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on both Click and ItemSelectionChanged, so one click can load the same row more than
    ''' once; ClearData empties the fields first so nothing from the previous provider survives.
    ''' </summary>
    Private Sub ListView1Action()
        ClearData()
        Dim item As ListViewItem
        tmpUpdate = True
        ' When several rows are selected, tmpROWID ends up holding the first sub-item of the last
        ' one; with no selection it keeps whatever value it had before.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            item = ListView1.SelectedItems(i)
            tmpROWID = item.SubItems(0).Text
        Next

        ' Backslashes are doubled and single quotes are doubled so the ROWID text can sit inside
        ' the quoted literal of the WHERE clause.
        Dim tblProvider = ClsBusiness.Lc_Business.SELECT_DATA("m_provider", " WHERE ROWID = '" & tmpROWID.Replace("\", "\\").Replace("'", "''") & "'")
        GroupBox1.Enabled = True
        If tblProvider.Tables(0).Rows.Count > 0 Then
            lblPROVIDER_ID.Text = tblProvider.Tables(0).Rows(0)("PROVIDER").ToString
            tmpPROVIDER_ID = tblProvider.Tables(0).Rows(0)("PROVIDER").ToString
            ' Each column is copied only when it is not an empty string, so a blank column leaves
            ' the field as ClearData left it.
            If tblProvider.Tables(0).Rows(0)("REGISTERNO") <> "" Then txtRegisterno.Text = tblProvider.Tables(0).Rows(0)("REGISTERNO").ToString
            If tblProvider.Tables(0).Rows(0)("COUNCIL") <> "" Then
                txtCouncil.Text = tblProvider.Tables(0).Rows(0)("COUNCIL").ToString

                ' Selecting the combo by value keeps it matched to the code now in the text box.
                cboCouncil.SelectedValue = txtCouncil.Text
            End If
            If tblProvider.Tables(0).Rows(0)("CID") <> "" Then
                txtCID.Text = tblProvider.Tables(0).Rows(0)("CID").ToString
                ' The return value is not used here; CheckData runs the same check again at the
                ' end and colours the field.
                CheckCID(txtCID.Text)
                tmpCID = tblProvider.Tables(0).Rows(0)("CID").ToString
            End If
            If tblProvider.Tables(0).Rows(0)("PRENAME") <> "" Then
                txtPrename.Text = tblProvider.Tables(0).Rows(0)("PRENAME").ToString
                CheckPRENAME(txtPrename.Text)
            End If
            If tblProvider.Tables(0).Rows(0)("NAME") <> "" Then
                txtName.Text = tblProvider.Tables(0).Rows(0)("NAME").ToString
            End If
            If Not IsDBNull(tblProvider.Tables(0).Rows(0)("LNAME")) Then
                txtLName.Text = tblProvider.Tables(0).Rows(0)("LNAME").ToString
            End If
            If tblProvider.Tables(0).Rows(0)("SEX") <> "" Then
                txtSex.Text = tblProvider.Tables(0).Rows(0)("SEX").ToString

                ' The stored sex code maps to a combo position: "1" gives index 0 and "2" gives
                ' index 1. cboSEX_SelectionChangeCommitted maps it back by adding 1.
                cboSEX.SelectedIndex = CInt(txtSex.Text) - 1
            End If
            If tblProvider.Tables(0).Rows(0)("BIRTH") <> "" Then
                Dim vbirth As String
                Dim Datebirth As DateTime
                ' The first four characters are turned into a number and 543 is added before the
                ' month and day are joined back on. For example "19900115" becomes "25330115",
                ' which is then parsed and shown as 15/01/2533.
                vbirth = tblProvider.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4) + 543 & tblProvider.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                Datebirth = DateTime.ParseExact(vbirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                ' The text box is filled only when the reformatted date passes CheckDate;
                ' otherwise it stays empty and CheckData marks it as missing.
                If CheckDate(Datebirth.ToString("dd/MM/yyyy")) = True Then
                    txtBirth.Text = DateTime.ParseExact(vbirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                End If
            End If

            If tblProvider.Tables(0).Rows(0)("PROVIDERTYPE") <> "" Then
                txtProviderType.Text = tblProvider.Tables(0).Rows(0)("PROVIDERTYPE").ToString

                cboPROVIDERTYPE.SelectedValue = txtProviderType.Text
            End If
            ' "00000000" is treated the same as an empty date, so no parse is attempted on an
            ' all-zero value.
            If tblProvider.Tables(0).Rows(0)("STARTDATE") <> "" And tblProvider.Tables(0).Rows(0)("STARTDATE") <> "00000000" Then
                Dim vDatetmp As DateTime
                vDatetmp = DateTime.ParseExact(tblProvider.Tables(0).Rows(0)("STARTDATE").ToString.Substring(0, 4) + 543 & tblProvider.Tables(0).Rows(0)("STARTDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                If CheckDate(vDatetmp.ToString("dd/MM/yyyy")) = True Then
                    txtStartDate.Text = DateTime.ParseExact(tblProvider.Tables(0).Rows(0)("STARTDATE").ToString.Substring(0, 4) + 543 & tblProvider.Tables(0).Rows(0)("STARTDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                End If
            End If
            If tblProvider.Tables(0).Rows(0)("OUTDATE") <> "" And tblProvider.Tables(0).Rows(0)("OUTDATE") <> "00000000" Then
                Dim vDatetmp As DateTime
                vDatetmp = DateTime.ParseExact(tblProvider.Tables(0).Rows(0)("OUTDATE").ToString.Substring(0, 4) + 543 & tblProvider.Tables(0).Rows(0)("OUTDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                If CheckDate(vDatetmp.ToString("dd/MM/yyyy")) = True Then
                    txtOutDate.Text = DateTime.ParseExact(tblProvider.Tables(0).Rows(0)("OUTDATE").ToString.Substring(0, 4) + 543 & tblProvider.Tables(0).Rows(0)("OUTDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                End If
            End If
            If tblProvider.Tables(0).Rows(0)("MOVEFROM") <> "" Then
                txtMoveForm.Text = tblProvider.Tables(0).Rows(0)("MOVEFROM").ToString
                ' The hospital code stays in the text box and its looked-up name goes in the label
                ' next to it.
                lblHospName.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtMoveForm.Text)
            End If
            If tblProvider.Tables(0).Rows(0)("MOVETO") <> "" Then
                txtMoveTo.Text = tblProvider.Tables(0).Rows(0)("MOVETO").ToString
                lblHospName2.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtMoveTo.Text)
            End If
            ' chkUser is offered only while USER_STATUS is empty (a new provider is saved with '').
            If tblProvider.Tables(0).Rows(0)("USER_STATUS").ToString <> "" Then
                chkUser.Visible = False
            Else
                chkUser.Visible = True
            End If
            ' A non-null CODE_ID is shown and its saved validation results are loaded for display.
            If Not IsDBNull(tblProvider.Tables(0).Rows(0)("CODE_ID")) Then
                lblErrorCode.Text = tblProvider.Tables(0).Rows(0)("CODE_ID")
                LoadValidateResult(lblErrorCode.Text)
            End If
            If Not IsDBNull(tblProvider.Tables(0).Rows(0)("STATUS")) Then
                ' STATUS "1" leaves chkCancle unticked; any other non-null value ticks it.
                If tblProvider.Tables(0).Rows(0)("STATUS") = "1" Then
                    chkCancle.Checked = False
                Else
                    chkCancle.Checked = True
                End If
            End If
        End If
        If Not IsDBNull(tblProvider.Tables(0).Rows(0)("POSITION")) Then
            txtPOSITION.Text = tblProvider.Tables(0).Rows(0)("POSITION")
        End If
        ' When vImage is "0", the photo is read from the PicPer folder as <CID>.png, then
        ' <CID>.jpg, and falls back to man.png. Any other value reads the photo from the database
        ' through ShowImage.
        If vImage = "0" Then
            If File.Exists(PicPer & txtCID.Text & ".png") Then
                Me.PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".png")
            ElseIf File.Exists(PicPer & txtCID.Text & ".jpg") Then
                Me.PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".jpg")
            Else
                Me.PictureBox1.Image = Image.FromFile(PicPer & "man.png")
            End If
        Else
            Call ShowImage()
        End If
        ' Save and Delete are enabled because a record is now loaded, and cmdAddPerson2 is
        ' disabled while that is so.
        cmdSave.Enabled = True
        cmdDel.Enabled = True
        cmdAddPerson2.Enabled = False
        CheckData()
    End Sub

    ''' <summary>
    ''' Reads the IMG bytes for the current CID from m_image_person and decodes them into
    ''' PictureBox1. It depends on txtCID and txtSex already being filled by ListView1Action.
    ''' </summary>
    Private Sub ShowImage()
        Dim tblImage As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & txtCID.Text.Replace("\", "\\").Replace("'", "''") & "'")
        If tblImage.Tables(0).Rows.Count > 0 Then
            Try
                ' Any failure to cast or decode the bytes is swallowed, which leaves PictureBox1
                ' showing its previous image.
                Dim imageBytes() As Byte = DirectCast(tblImage.Tables(0).Rows(0).Item("IMG"), Byte())
                Dim stream As New IO.MemoryStream(imageBytes)
                Dim image_byte As Image = Image.FromStream(stream)

                PictureBox1.Image = image_byte
                stream.Close()

            Catch ex As Exception

            End Try
        Else
            ' With no stored image, sex code "1" gets man.png and every other value, empty
            ' included, gets woman.png.
            If txtSex.Text = "1" Then
                PictureBox1.Image = Image.FromFile(PicPer & "man.png")
            Else
                PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
            End If
        End If
    End Sub

    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub

    Private Sub ListView1_ItemSelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        ListView1Action()
    End Sub

    ''' <summary>
    ''' Recomputes ChkData from scratch on each call. It starts True and is set to False by any
    ''' required field that is empty or fails its check. Light pink marks an error, yellow
    ''' (255,255,128) marks a coded field that passed, and orange marks a CID that fails CheckCID
    ''' without clearing ChkData.
    ''' </summary>
    Private Sub CheckData()
        ChkData = True

        ' Underscores and spaces left by the input mask are removed first. Council is optional, so
        ' an empty value stays yellow and ChkData is not changed.
        If Trim(txtCouncil.Text.Replace("_", "")).Replace(" ", "") <> "" Then
            If CheckCOUNCIL(txtCouncil.Text) = False Then
                txtCouncil.BackColor = Color.LightPink
            Else
                txtCouncil.BackColor = Color.FromArgb(255, 255, 128)

                cboCouncil.SelectedValue = txtCouncil.Text
            End If
        Else
            txtCouncil.BackColor = Color.FromArgb(255, 255, 128)
        End If
        If Trim(txtCID.Text.Replace("_", "")).Replace(" ", "") = "" Then
            txtCID.BackColor = Color.LightPink
            ChkData = False
        Else
            If CheckCID(txtCID.Text) = False Then
                txtCID.BackColor = Color.Orange
                lblCIDError.Visible = True
            Else
                lblCIDError.Visible = False
                txtCID.BackColor = SystemColors.Window
            End If

        End If
        If txtPrename.Text = Nothing Then
            txtPrename.BackColor = Color.LightPink
            ChkData = False
        Else
            If CheckPRENAME(txtPrename.Text) = False Then
                txtPrename.BackColor = Color.LightPink
                ChkData = False
            Else
                txtPrename.BackColor = Color.FromArgb(255, 255, 128)
                cboPrename.SelectedValue = txtPrename.Text

                ' A valid prename overwrites txtSex with the sex looked up for that prename.
                ' Because this runs before the sex check below, the prename decides the sex that
                ' is then checked.
                txtSex.Text = ClsBusiness.Lc_Business.SELECT_SEX(txtPrename.Text)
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
        ElseIf txtSex.Text <> "1" And txtSex.Text <> "2" Then
            txtSex.BackColor = Color.LightPink
            ChkData = False
        Else
            txtSex.BackColor = Color.FromArgb(255, 255, 128)
            cboSEX.SelectedIndex = CInt(txtSex.Text - 1)
        End If

        If Trim(txtBirth.Text.Replace("_", "")).Replace("/", "") = "" Then
            txtBirth.BackColor = Color.LightPink
            ChkData = False
        Else
            If CheckDate(txtBirth.Text) = False Then
                txtBirth.BackColor = Color.LightPink
                ChkData = False
            Else
                txtBirth.BackColor = Color.FromArgb(255, 255, 128)
            End If
            ' The shown date is moved back 543 years before the future-date test. For example
            ' 15/01/2533 becomes "19900115" for CheckDateToday. This later test sets the final
            ' colour, while ChkData keeps any False set just above.
            Dim PDate As Date = txtBirth.Text
            Dim NDate As Date = PDate.AddYears(-543)
            If CheckDateToday(NDate.ToString("yyyyMMdd")) = False Then
                txtBirth.BackColor = Color.LightPink
                ChkData = False
            Else
                txtBirth.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If

        If txtProviderType.Text = Nothing Then
            txtProviderType.BackColor = Color.LightPink
            ChkData = False
        Else
            If CheckPROVIDERTYPE(txtProviderType.Text) = False Then
                txtProviderType.BackColor = Color.LightPink
                ChkData = False
            Else
                txtProviderType.BackColor = Color.FromArgb(255, 255, 128)
                cboPROVIDERTYPE.SelectedValue = txtProviderType.Text
            End If
        End If


        ' Start date follows the same rules as birth date: required, a valid dd/MM/yyyy, and not
        ' later than today once 543 years are removed.
        If Trim(txtStartDate.Text.Replace("_", "")).Replace("/", "") = "" Then
            txtStartDate.BackColor = Color.LightPink
            ChkData = False
        Else
            If CheckDate(txtStartDate.Text) = False Then
                txtStartDate.BackColor = Color.LightPink
                ChkData = False
            Else
                txtStartDate.BackColor = Color.FromArgb(255, 255, 128)
            End If
            Dim PDate As Date = txtStartDate.Text
            Dim NDate As Date = PDate.AddYears(-543)
            If CheckDateToday(NDate.ToString("yyyyMMdd")) = False Then
                txtStartDate.BackColor = Color.LightPink
                ChkData = False
            Else
                txtStartDate.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If

        ' Provider type is tested a second time with the mask stripped, so a value made only of
        ' underscores or spaces is also treated as missing.
        If Trim(txtProviderType.Text.Replace("_", "")).Replace(" ", "") = "" Then
            txtProviderType.BackColor = Color.LightPink
            ChkData = False
        Else
            CheckPROVIDERTYPE(txtProviderType.Text)
        End If

    End Sub

    Private Sub txtRegisterno_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtRegisterno.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                ' Enter moves focus along the form's entry order; Council is skipped when it is
                ' disabled.
                If txtCouncil.Enabled = True Then
                    txtCouncil.Select()
                Else
                    txtCID.Select()
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtRegisterno_Leave(sender As Object, e As System.EventArgs) Handles txtRegisterno.Leave
        CheckData()
    End Sub

    Private Sub txtCouncil_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCouncil.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtCID.Select()
            End If
        Catch ex As Exception
            ' If anything fails after Enter, the fields are still checked again.
            CheckData()
        End Try
    End Sub

    Private Sub txtCouncil_Leave(sender As Object, e As System.EventArgs) Handles txtCouncil.Leave
        CheckData()
    End Sub

    Private Sub cboCouncil_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboCouncil.SelectionChangeCommitted
        ' The combo's value is copied into the text box before CheckData, because CheckData reads
        ' the text box and not the combo.
        txtCouncil.Text = cboCouncil.SelectedValue.ToString
        txtCID.Select()
        CheckData()
    End Sub

    Private Sub txtCID_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Looks for an existing m_provider row with the typed CID, after stripping mask
                ' characters. If one is found, a warning is shown and the handler stops before
                ' checking or moving focus.
                Dim tblCID As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_provider", "WHERE CID = '" & txtCID.Text.Replace("_", "").Replace(" ", "").Replace("\", "\\").Replace("'", "''") & "'")
                If tblCID.Tables(0).Rows.Count > 0 Then
                    MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีข้อมูลผู้ให้บริการรายนี้แล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                Else
                    CheckData()
                    txtPrename.Select()
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtCID_Leave(sender As Object, e As System.EventArgs) Handles txtCID.Leave
        ' The same duplicate CID test runs on Leave. Neither query leaves out the loaded ROWID, so
        ' a record opened for editing finds its own CID.
        Dim tblCID As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_provider", "WHERE CID = '" & txtCID.Text.Replace("_", "").Replace(" ", "").Replace("\", "\\").Replace("'", "''") & "'")
        If tblCID.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีข้อมูลประชากรรายนี้แล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else
            CheckData()
        End If
    End Sub

    Private Sub txtPrename_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPrename.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtName.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtPrename_Leave(sender As Object, e As System.EventArgs) Handles txtPrename.Leave
        CheckData()
    End Sub

    Private Sub cboPrename_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboPrename.SelectionChangeCommitted
        txtPrename.Text = cboPrename.SelectedValue
        Call CheckData()
        txtName.Select()
    End Sub

    Private Sub txtName_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtLName.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtName_Leave(sender As Object, e As System.EventArgs) Handles txtName.Leave
        CheckData()
    End Sub

    Private Sub txtLName_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call CheckData()
                ' When the prename lookup gave no sex, focus goes to txtSex so it can be typed;
                ' otherwise focus skips straight to birth date.
                If txtSex.Text = Nothing Then
                    txtSex.Select()
                Else
                    txtBirth.Select()
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtLName_Leave(sender As Object, e As System.EventArgs) Handles txtLName.Leave
        CheckData()
    End Sub

    Private Sub txtSEX_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSex.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtBirth.Select()

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtSEX_Leave(sender As Object, e As System.EventArgs) Handles txtSex.Leave
        CheckData()
    End Sub

    Private Sub cboSEX_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboSEX.SelectionChangeCommitted

        ' The combo position is turned back into the stored code, so index 0 gives "1" and index 1
        ' gives "2".
        txtSex.Text = cboSEX.SelectedIndex + 1
        Call CheckData()
        txtBirth.Select()

    End Sub

    Private Sub txtBIRTH_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtBirth.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                ' An entry left as only mask characters ("__/__/____") is not tested here and is
                ' left for CheckData to flag as missing.
                If txtBirth.Text.Replace("/", "").Replace("_", "") <> "" Then

                    If CheckDate(txtBirth.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

                        ' A bad or future date is cleared and focus returned, and the handler
                        ' exits before CheckData so focus does not move on.
                        txtBirth.Clear()
                        txtBirth.Select()

                        Exit Sub
                    End If
                    Dim PDate As Date = txtBirth.Text
                    Dim NDate As Date = PDate.AddYears(-543)
                    If CheckDateToday(NDate.ToString("yyyyMMdd")) = False Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

                        txtBirth.Clear()
                        txtBirth.Select()

                        Exit Sub
                    End If
                End If
                CheckData()

                txtProviderType.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtBIRTH_Leave(sender As Object, e As System.EventArgs) Handles txtBirth.Leave
        If txtBirth.Text.Replace("/", "").Replace("_", "") <> "" Then
            If CheckDate(txtBirth.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

                txtBirth.Clear()
                ' Same tests as the Enter handler. The field is also coloured pink here because
                ' the handler exits before CheckData can colour it.
                txtBirth.BackColor = Color.LightPink
                txtBirth.Select()

                Exit Sub
            End If
            Dim PDate As Date = txtBirth.Text
            Dim NDate As Date = PDate.AddYears(-543)
            If CheckDateToday(NDate.ToString("yyyyMMdd")) = False Then
                MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

                txtBirth.Clear()
                txtBirth.BackColor = Color.LightPink
                txtBirth.Select()

                Exit Sub
            End If
        End If
        CheckData()
    End Sub

    Private Sub cldBirth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cldBirth.Click
        ' The picker is only made visible here; its events below write its value into txtBirth.
        DateTimePicker1.Visible = True
    End Sub

    Private Sub DateTimePicker1_LostFocus(sender As Object, e As System.EventArgs) Handles DateTimePicker1.LostFocus
        ' Leaving the picker writes the final value, moves to provider type and checks the form.
        ' The same dd/MM/yyyy format is used here as in the text box so CheckDate reads it.
        txtBirth.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        txtProviderType.Select()
        CheckData()

    End Sub

    Private Sub DateTimePicker1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtBirth.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        ' Each change of the picker value is copied straight into txtBirth, so the text box
        ' follows the picker while it is being used.
        txtBirth.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

End Class
