' Edits provider records in the m_provider table. The key and leave handlers walk the user from
' provider type, through start date, out date and the two hospital codes, to the save button,
' checking each typed date and looking up hospital names on the way. Dates are typed and shown
' with Buddhist-era years and stored as Gregorian yyyyMMdd text, 543 years earlier. cmdSave_Click
' validates the entry and calls AddData, which inserts a row or, when tmpUpdate is True, updates
' the row found by tmpROWID and carries a changed provider code into other m_ tables. Typed text
' passes through EscapeSqlText before it goes into SQL, and ClearData with ShowData closes each
' save and delete.
Partial Public Class frmProvider
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter runs CheckData and moves focus to the start date. Any exception from CheckData or
    ''' Select is caught and ignored, so the key press never raises an error.
    ''' </summary>
    Private Sub txtProviderType_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtProviderType.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtStartDate.Select()
            End If
        Catch ex As Exception

        End Try
        
    End Sub
    ''' <summary>
    ''' Leaving the box by mouse or Tab runs the same CheckData as Enter, so the box is checked
    ''' whichever way the user moves on.
    ''' </summary>
    Private Sub txtProviderType_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProviderType.Leave
        CheckData()
    End Sub
    ''' <summary>
    ''' SelectionChangeCommitted fires only for a user's choice, not for code that sets the
    ''' selection, so only a pick from the list copies the code into txtProviderType.
    ''' </summary>
    Private Sub cboProvider_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDERTYPE.SelectionChangeCommitted
        txtProviderType.Text = CStr(cboPROVIDERTYPE.SelectedValue)
        CheckData()
        txtStartDate.Select()
    End Sub

    ''' <summary>
    ''' On Enter the date is first parsed by CheckDate and then, converted to Gregorian, compared
    ''' with today by CheckDateToday. A failure clears the box, keeps focus there and skips
    ''' CheckData.
    ''' </summary>
    Private Sub txtStartDate_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtStartDate.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' The masked box holds "/" and "_" placeholders when blank, so stripping them
                ' leaves "" for an untouched field. An empty start date is allowed and skips both
                ' checks.
                If txtStartDate.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If Not CheckDate(txtStartDate.Text) Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtStartDate.Clear()
                        txtStartDate.Select()
                        Exit Sub
                    End If
                    Dim bDay As Date = txtStartDate.Text
                    ' Typed years are Buddhist era, so 543 is subtracted before comparing with
                    ' today. For example, 15/03/2566 becomes 15 March 2023, and CheckDateToday
                    ' gets "20230315".
                    Dim bDateBDay As Date = bDay.AddYears(-543)
                    If Not CheckDateToday(bDateBDay.ToString("yyyyMMdd")) Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtStartDate.Clear()
                        txtStartDate.Select()
                        Exit Sub
                    End If
                End If
                ' CheckData runs only after both checks pass or the box is empty, because the
                ' failure paths exit earlier.
                CheckData()
                txtOutDate.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs the same two checks as the Enter handler when focus leaves, but also colours the box
    ''' pink on failure. Unlike the Enter path, it does not call CheckData.
    ''' </summary>
    Private Sub txtStartDate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartDate.Leave
        If txtStartDate.Text.Replace("/", "").Replace("_", "") <> "" Then
            If Not CheckDate(txtStartDate.Text) Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtStartDate.Clear()
                txtStartDate.BackColor = Color.LightPink
                txtStartDate.Select()
                Exit Sub
            End If
            Dim bDay As Date = txtStartDate.Text
            Dim bDateBDay As Date = bDay.AddYears(-543)
            If Not CheckDateToday(bDateBDay.ToString("yyyyMMdd")) Then
                MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtStartDate.Clear()
                txtStartDate.BackColor = Color.LightPink
                txtStartDate.Select()
            Else
                Exit Sub
            End If
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' The calendar button only reveals DateTimePicker2. The picker's handlers below copy its value
    ''' into txtStartDate.
    ''' </summary>
    Private Sub cldStartDate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cldStartDate.Click
        DateTimePicker2.Visible = True
    End Sub

    ''' <summary>
    ''' Losing focus copies the picked date, resets the box colour to a light yellow (255, 255, 128)
    ''' that replaces the pink set on a failed check, and moves on to the out date. The picked date
    ''' is not passed through CheckDate or CheckDateToday here.
    ''' </summary>
    Private Sub DateTimePicker2_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles DateTimePicker2.LostFocus
        txtStartDate.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
        txtStartDate.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        txtOutDate.Select()
    End Sub
    ''' <summary>
    ''' Return copies the current picker value into the text box. The caught exception is ignored.
    ''' </summary>
    Private Sub DateTimePicker2_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles DateTimePicker2.KeyDown
        Try
            If e.KeyCode = Keys.Return Then
                txtStartDate.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Every change of the picker value, by mouse or keyboard, rewrites txtStartDate at once as
    ''' dd/MM/yyyy.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        txtStartDate.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Mirrors the start-date Enter handler for the out date: an empty mask is allowed, and a bad
    ''' or future date clears the box and keeps focus. Success runs CheckData and moves on to the
    ''' move-from hospital code.
    ''' </summary>
    Private Sub txtOutDate_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtOutDate.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If Trim(txtOutDate.Text.Replace("_", "")).Replace("/", "") <> "" Then
                    If Not CheckDate(txtOutDate.Text) Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", "FenvaTro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtOutDate.Clear()
                        txtOutDate.Select()
                        Exit Sub
                    End If
                    Dim bDay As Date = txtOutDate.Text
                    Dim bDateBDay As Date = bDay.AddYears(-543)
                    If Not CheckDateToday(bDateBDay.ToString("yyyyMMdd")) Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", "FenvaTro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtOutDate.Clear()
                        txtOutDate.Select()
                        Exit Sub
                    End If
                End If
                CheckData()
                txtMoveForm.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' On leave, a date that fails CheckDate is cleared, and only a date that parses is checked
    ''' against today. Unlike txtStartDate_Leave, the box is not coloured pink.
    ''' </summary>
    Private Sub txtOutDate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOutDate.Leave
        If Trim(txtOutDate.Text.Replace("_", "")).Replace("/", "") <> "" Then
            If Not CheckDate(txtOutDate.Text) Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", "FenvaTro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtOutDate.Clear()
                txtOutDate.Select()
            Else
                Dim bDay As Date = txtOutDate.Text
                Dim bDateBDay As Date = bDay.AddYears(-543)
                If Not CheckDateToday(bDateBDay.ToString("yyyyMMdd")) Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", "FenvaTro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtOutDate.Clear()
                    txtOutDate.Select()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows DateTimePicker3. Its handlers below fill txtOutDate the same way the start-date picker
    ''' fills txtStartDate.
    ''' </summary>
    Private Sub cldOutDate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cldOutDate.Click
        DateTimePicker3.Visible = True
    End Sub
    ''' <summary>
    ''' Copies the picked out date and moves focus to txtMoveForm, without the date checks used for
    ''' typed input.
    ''' </summary>
    Private Sub DateTimePicker3_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles DateTimePicker3.LostFocus
        txtOutDate.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
        txtMoveForm.Select()
    End Sub
    Private Sub DateTimePicker3_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles DateTimePicker3.KeyDown
        Try
            If e.KeyCode = Keys.Return Then
                txtOutDate.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Each value change rewrites txtOutDate at once as dd/MM/yyyy.
    ''' </summary>
    Private Sub DateTimePicker3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker3.ValueChanged
        txtOutDate.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Copies the shared vTmpHcode value into the move-to box when a drag enters the move-from box.
    ''' </summary>
    Private Sub txtMoveForm_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles txtMoveForm.DragEnter
        txtMoveTo.Text = vTmpHcode
    End Sub
    ''' <summary>
    ''' Enter looks up the hospital name for the typed code, shows it in lblHospName and moves to
    ''' the move-to code. A failing lookup is caught and ignored, and focus then stays put.
    ''' </summary>
    Private Sub txtMoveForm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtMoveForm.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                lblHospName.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtMoveForm.Text)
                txtMoveTo.Select()
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Repeats the name lookup on leave, so the label follows the code however focus leaves the
    ''' box.
    ''' </summary>
    Private Sub txtMoveForm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMoveForm.Leave
        lblHospName.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtMoveForm.Text)
    End Sub
    ''' <summary>
    ''' Same lookup for the move-to code into lblHospName2, then focus goes to cmdSave, the end of
    ''' the entry sequence.
    ''' </summary>
    Private Sub txtMoveTo_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtMoveTo.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                lblHospName2.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtMoveTo.Text)
                cmdSave.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtMoveTo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMoveTo.Leave
        lblHospName2.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtMoveTo.Text)
    End Sub

    ''' <summary>
    ''' frmHospSearch is shown modally, so the code continues only after it closes. Whatever
    ''' vTmpHcode holds at that point becomes the move-from code.
    ''' </summary>
    Private Sub cmdSearch1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSearch1.Click
        Dim frm As New frmHospSearch
        frm.ShowDialog()
        txtMoveForm.Text = vTmpHcode
        lblHospName.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtMoveForm.Text)
        ' vTmpHcode is cleared after use, so a later search or drag does not pick up this stale
        ' code.
        vTmpHcode = ""
    End Sub
    ''' <summary>
    ''' Same modal search as cmdSearch1, but it fills the move-to code and its label.
    ''' </summary>
    Private Sub cmdSearch2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSearch2.Click
        Dim frm As New frmHospSearch
        frm.ShowDialog()
        txtMoveTo.Text = vTmpHcode
        lblHospName2.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtMoveTo.Text)
        vTmpHcode = ""
    End Sub
    ''' <summary>
    ''' Starts a new record: tmpUpdate False makes AddData insert, and the group box is unlocked and
    ''' emptied. cmdSave is enabled after ClearData, because ClearData disables it.
    ''' </summary>
    Private Sub cmdAddPerson2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAddPerson2.Click
        tmpUpdate = False
        GroupBox1.Enabled = True
        ClearData()
        cmdSave.Enabled = True
        CheckData()
        txtRegisterno.Select()
    End Sub
    ''' <summary>
    ''' A record marked with chkCancle skips every check below and goes straight to AddData.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSave.Click
        If chkCancle.Checked = False Then
            ' CID is the only value checked for duplicates, and the mask's "_" and spaces are
            ' removed before comparing. For example, "1 2345 _____" leaves "12345".
            If Trim(txtCID.Text.Replace("_", "")).Replace(" ", "") = "" Then
                MessageBox.Show("กรุณาใส่เลขประจำตัวประชาชนก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If txtName.Text.Trim = "" Then
                MessageBox.Show("กรุณาใส่ชื่อก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If txtLName.Text.Trim = "" Then
                MessageBox.Show("กรุณาใส่นามสกุลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' A new record is refused when any m_provider row already has this CID, whatever its
            ' status. An edit is checked only when the CID differs from tmpCID, so keeping its own
            ' CID never counts as a clash.
            If tmpUpdate = False Then
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_provider", "WHERE CID = '" & EscapeSqlText(txtCID.Text.Replace("_", "").Replace(" ", "")) & "'")
                If ds.Tables(0).Rows.Count > 0 Then
                    MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีข้อมูลผู้ให้บริการรายนี้แล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            Else
                If txtCID.Text.Replace("_", "").Replace(" ", "") <> tmpCID Then
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_provider", "WHERE CID = '" & EscapeSqlText(txtCID.Text.Replace("_", "").Replace(" ", "")) & "'")
                    If ds.Tables(0).Rows.Count > 0 Then
                        MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีข้อมูลผู้ให้บริการรายนี้แล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                End If
            End If
            ' ChkData False does not block the save. The user may confirm an incomplete record
            ' with OK, and Cancel aborts.
            If ChkData = False Then
                If MessageBox.Show("การบันทึกข้อมูลยังไม่สมบูรณ์ คุณต้องการบันทึกหรือไม่" & vbCrLf & _
                                   "กด OK หากต้องการบันทึก กด Cancel หากไม่ต้องการบันทึก", vProgram, _
                                   MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
            End If
        End If
        AddData()
        ' The group box is locked after every save, so further edits need the record to be
        ' reopened or cmdAddPerson2 to be pressed.
        GroupBox1.Enabled = False
    End Sub

    ''' <summary>
    ''' Builds column values from the form, then either updates the row at tmpROWID or inserts a new
    ''' one. Dates are stored as Gregorian yyyyMMdd, or "" when the mask is empty.
    ''' </summary>
    Private Sub AddData()
        Dim TmpMax As String = ""
        CheckData()

        Dim bCID As String = Trim(txtCID.Text.Replace("_", ""))
        bCID = Trim(bCID.Replace(" ", ""))

        Dim bCouncil As String = Trim(txtCouncil.Text.Replace("_", ""))
        Dim bPrename As String = txtPrename.Text
        Dim bName As String = txtName.Text
        Dim bLName As String = txtLName.Text
        ' Takes the first four characters of the server's date text as a Buddhist-era year,
        ' subtracts 543, and appends the ten characters from index 4 unchanged. Text beginning
        ' "2566" therefore starts "2023". Text shorter than 14 characters makes Substring throw.
        Dim bD_UPDATE As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

        Dim bSex As String = Trim(txtSex.Text.Replace("_", ""))
        Dim bBirthDate As String = ""
        If Trim(txtBirth.Text.Replace("_", "")).Replace("/", "") = "" Then
            bBirthDate = ""
        Else
            ' CDate parses the text under the current culture, and subtracting 543 turns the
            ' Buddhist-era year into a Gregorian one, as in the date handlers.
            Dim bData = CDate(txtBirth.Text).AddYears(-543)
            bBirthDate = bData.ToString("yyyyMMdd")
        End If
        Dim bStartDate = ""
        If Trim(txtStartDate.Text.Replace("_", "")).Replace("/", "") = "" Then
            bStartDate = ""
        Else
            Dim bData = CDate(txtStartDate.Text).AddYears(-543)
            bStartDate = bData.ToString("yyyyMMdd")
        End If
        Dim bOutDate As String = ""
        Dim bSTATUS As String = ""
        ' An empty out date gives STATUS 1 and a filled one gives 0. The check box test below then
        ' sets bSTATUS again.
        If Trim(txtOutDate.Text.Replace("_", "")).Replace("/", "") = "" Then
            bOutDate = ""
            bSTATUS = "1"
        Else
            Dim bData = CDate(txtOutDate.Text).AddYears(-543)
            bOutDate = bData.ToString("yyyyMMdd")
            bSTATUS = "0"
        End If

        Dim bProviderType As String = Trim(txtProviderType.Text.Replace("_", ""))
        Dim bMOVEFROM As String = Trim(txtMoveForm.Text.Replace("_", ""))
        Dim bMOVETO As String = Trim(txtMoveTo.Text.Replace("_", ""))

        Dim bUser_Status As String = ""
        ' This assignment is the one that reaches the UPDATE. STATUS is 1 unless chkCancle is
        ' ticked, whatever the out date.
        If chkCancle.Checked = False Then
            bSTATUS = "1"
        Else
            bSTATUS = "0"
        End If
        Dim bPosition As String = ""
        If txtPOSITION.Text <> "" Then
            bPosition = txtPOSITION.Text
        Else
            bPosition = ""
        End If
        If tmpUpdate = True Then 'แก้ไข
            ' When the provider code changed, the old code is first saved in PROVIDER_OLD, only if
            ' that column is empty or still equals PROVIDER. Every other table listed in l_table43
            ' then gets the code rewritten, before the m_provider row itself changes.
            If tmpPROVIDER_ID <> lblPROVIDER_ID.Text Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_provider", " PROVIDER_OLD =  '" & EscapeSqlText(tmpPROVIDER_ID) & "'", " (PROVIDER_OLD = '' OR PROVIDER_OLD = PROVIDER) AND ROWID = '" & EscapeSqlText(tmpROWID) & "'")
                Dim dsTable As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("M_TABLE", "l_table43", " WHERE M_TABLE <> 'PROVIDER' ORDER BY m_TABLE")
                If dsTable.Tables(0).Rows.Count > 0 Then
                    For i As Integer = 0 To dsTable.Tables(0).Rows.Count - 1
                        ' Builds the table name as "m_" plus the l_table43 entry. Only a table
                        ' whose column list returns exactly one PROVIDER column is rewritten from
                        ' tmpPROVIDER_ID to the new code.
                        Dim dsCheck As DataSet = ClsBusiness.Lc_Business.SHOW_TABLE_COLUMN("m_" & dsTable.Tables(0).Rows(i)!M_TABLE.ToString & " WHERE FIELD = 'PROVIDER' ")
                        Dim bSql = ("m_" & dsTable.Tables(0).Rows(i)!M_TABLE)
                        If dsCheck.Tables(0).Rows.Count = 1 Then
                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(CStr(bSql), " PROVIDER =  '" & EscapeSqlText(lblPROVIDER_ID.Text) & "'", " PROVIDER = '" & EscapeSqlText(tmpPROVIDER_ID) & "'")
                        End If
                    Next
                End If
            End If
            ' Rewrites every editable column of the row at tmpROWID and stamps it with vUSERID,
            ' the converted D_UPDATE and STATUS_AF 2. The date values are built only from digits,
            ' so they are not escaped.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_provider", "PROVIDER = '" & EscapeSqlText(lblPROVIDER_ID.Text) & "', REGISTERNO = '" & EscapeSqlText(txtRegisterno.Text) & "',COUNCIL = '" & EscapeSqlText(bCouncil) & "', CID = '" & EscapeSqlText(bCID) & "', " & _
                                            "PRENAME = '" & EscapeSqlText(bPrename) & "',NAME = '" & EscapeSqlText(bName) & "',LNAME = '" & EscapeSqlText(bLName) & "',SEX = '" & EscapeSqlText(bSex) & "',BIRTH = '" & bBirthDate & "'," & _
                                            "PROVIDERTYPE = '" & EscapeSqlText(bProviderType) & "',STARTDATE = '" & bStartDate & "'," & _
                                            "POSITION = '" & EscapeSqlText(bPosition) & "'," & _
                                            "OUTDATE = '" & bOutDate & "',MOVEFROM = '" & EscapeSqlText(bMOVEFROM) & "',MOVETO = '" & EscapeSqlText(bMOVETO) & "'," & _
                                            "USER_REC = '" & EscapeSqlText(vUSERID) & "',D_UPDATE = '" & bD_UPDATE & "',STATUS = '" & bSTATUS & "',STATUS_AF = '2'", "ROWID = '" & EscapeSqlText(tmpROWID) & "'")
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else 'เพิ่ม
            ' With no code shown, the next code is the highest numeric PROVIDER plus one, padded
            ' to five digits. An empty table gives "00001", and a maximum of 41 gives "00042".
            If lblPROVIDER_ID.Text = "" Then
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(PROVIDER+0) AS PROVIDER_ID", " m_provider", "")

                If IsDBNull(ds.Tables(0).Rows(0)!PROVIDER_ID) Then
                    TmpMax = (1).ToString("00000")
                Else
                    TmpMax = CInt(ds.Tables(0).Rows(0)!PROVIDER_ID + 1).ToString("00000")
                End If
            Else
                TmpMax = lblPROVIDER_ID.Text
            End If
            ' The insert always writes STATUS 1 and STATUS_AF 1, and USER_STATUS gets
            ' bUser_Status, which stays "". HOSPCODE comes from the shared vHcode.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_provider (HOSPCODE,PROVIDER,REGISTERNO,COUNCIL,CID,PRENAME,NAME,LNAME,SEX,BIRTH,PROVIDERTYPE,STARTDATE,OUTDATE,MOVEFROM,MOVETO,D_UPDATE,USER_REC,STATUS,USER_STATUS,STATUS_AF,POSITION)", "'" & EscapeSqlText(vHcode) & "','" & EscapeSqlText(TmpMax) & "','" & EscapeSqlText(txtRegisterno.Text) & "','" & EscapeSqlText(bCouncil) & "','" & EscapeSqlText(bCID) & "','" & EscapeSqlText(bPrename) & "','" & EscapeSqlText(bName) & "','" & EscapeSqlText(bLName) & "','" & EscapeSqlText(bSex) & "','" & bBirthDate & "','" & EscapeSqlText(bProviderType) & "','" & bStartDate & "','" & bOutDate & "','" & EscapeSqlText(bMOVEFROM) & "','" & EscapeSqlText(bMOVETO) & "','" & bD_UPDATE & "','" & EscapeSqlText(vUSERID) & "','1','" & bUser_Status & "','1','" & EscapeSqlText(bPosition) & "'")
        End If
        ' ShowData runs before ClearData, and both run only after the insert or update has been
        ' issued.
        ShowData()
        ClearData()
    End Sub

    ''' <summary>
    ''' Ticking links the provider to a login account, and it needs a valid prename, a name and a
    ''' last name first. An existing active user with the same encoded CID can be linked in place.
    ''' Otherwise frmUser opens to create one.
    ''' </summary>
    Private Sub chkUser_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chkUser.Click
        Dim bUSerId As String = ""
        If chkUser.Checked = True Then
            If txtPrename.BackColor = Color.LightPink Or Trim(txtName.Text) = "" Or Trim(txtLName.Text) = "" Then
                MessageBox.Show("กรุณากำหนดคำนำหน้า ชื่อ นามสกุล ก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
                chkUser.Checked = False
            Else
                ' These shared values are set before frmUser opens and cleared after it closes.
                ' vPROVIDER_ID is kept only in the branch below.
                vPROVIDER_ID = tmpPROVIDER_ID
                vPrename = txtPrename.Text
                vName = txtName.Text
                vLname = txtLName.Text
                vCID = txtCID.Text
                ' The CID is passed through Encode before matching, and only rows with STATUS 1
                ' count as an existing user.
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_USER("WHERE CID = '" & EscapeSqlText(Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS = '1'")
                If ds.Tables(0).Rows.Count > 0 Then
                    bUSerId = ds.Tables(0).Rows(0).Item("USER_ID").ToString
                    If MessageBox.Show("ไม่สามารถเพิ่มได้เนื่องจากมี User นี้แล้ว!!!" & vbCrLf & _
                                       "หากต้องการให้ระบบกำหนดให้เป็นผู้ใช้งาน กด Yes หากไม่ต้องการ กด No", _
                                       "FenvaTro", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                        ' Yes links both ways: l_user gets this provider code, and m_provider
                        ' stores that user's USER_ID in USER_STATUS. The check box is hidden so
                        ' the link is not offered twice.
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_user", "PROVIDER = '" & EscapeSqlText(tmpPROVIDER_ID) & "'", "CID = '" & EscapeSqlText(Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "'")
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_provider", "USER_STATUS = '" & EscapeSqlText(bUSerId) & "'", "PROVIDER = '" & EscapeSqlText(vPROVIDER_ID) & "'")
                        chkUser.Visible = False
                        Exit Sub
                    Else
                        Exit Sub
                    End If

                End If
                Dim frm As New frmUser
                frm.ShowDialog()
                vPrename = ""
                vName = ""
                vLname = ""
                vCID = ""
                ' The status bar on frmMain is relabelled as a provider only when bUSerId equals
                ' vUSERID. Otherwise vPROVIDER_ID is cleared.
                If bUSerId <> vUSERID Then
                    vPROVIDER_ID = ""
                Else
                    My.Forms.frmMain.ToolStripStatusLabel3.Text = "หน่วยบริการ : " & vHname & " (" & vHcode & ") | ชื่อผู้ใช้งาน : คุณ" & vNAME_USER & " (ผู้ให้บริการ)"
                    My.Forms.frmMain.StatusStrip1.Refresh()
                End If
            End If
        End If
        chkUser.Visible = False
    End Sub

    ''' <summary>
    ''' Empties only MaskedTextBox and TextBox controls that sit directly inside a GroupBox on the
    ''' form. The type test is exact, so subclasses and boxes in nested containers keep their text.
    ''' </summary>
    Private Sub ClearData()
        For Each c As Control In Me.Controls
            If c.GetType Is GetType(GroupBox) Then
                For Each c1 As Control In c.Controls
                    Dim lC As MaskedTextBox = Nothing
                    If c1.GetType Is GetType(MaskedTextBox) Then
                        lC = CType(c1, MaskedTextBox)
                        lC.Clear()
                    End If
                    Dim tC As TextBox = Nothing
                    If c1.GetType Is GetType(TextBox) Then
                        tC = CType(c1, TextBox)
                        tC.Clear()
                    End If
                Next
            End If
        Next
        lblHospName.Text = ""
        lblHospName2.Text = ""
        ' Resets both combos to their first item. Setting SelectedIndex 0 on an empty list throws,
        ' so each combo must hold at least one item.
        cboPrename.SelectedIndex = 0
        cboSEX.SelectedIndex = 0

        chkUser.Visible = False

        lblCIDError.Visible = False

        chkCancle.Checked = False

        ' Leaves the form in its idle state: only adding is possible until a record is loaded or a
        ' new one is started.
        cmdAddPerson2.Enabled = True
        cmdSave.Enabled = False
        cmdDel.Enabled = False
    End Sub

    ''' <summary>
    ''' Doubles backslashes and single quotes so text fits inside a single-quoted SQL literal.
    ''' "O'Neil" becomes "O''Neil" and "a\b" becomes "a\\b". Nothing is returned as is.
    ''' </summary>
    Private Function EscapeSqlText(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Asks for confirmation, then marks the row at tmpROWID as deleted. The row stays in
    ''' m_provider.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDel.Click
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        ' Same Buddhist-to-Gregorian year conversion of the server date text as in AddData.
        Dim bD_UPDATE As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        ' A deleted provider is only marked with STATUS_AF 8, as the other forms delete.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_provider", "STATUS_AF = '8',D_UPDATE = '" & bD_UPDATE & "',USER_REC = '" & EscapeSqlText(vUSERID) & "'", "ROWID = '" & EscapeSqlText(tmpROWID) & "'")
        ' The form is cleared and locked before ShowData refreshes the display.
        ClearData()
        GroupBox1.Enabled = False
        ShowData()
    End Sub

End Class
