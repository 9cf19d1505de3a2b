' Records vaccination entries for one person as rows of the m_epi table. Date, vaccine code, place
' code and provider are checked when a field is left or Enter is pressed, each text box is kept in
' step with its combo box, and CheckData runs after most changes. Add inserts a new row, Save
' updates the row chosen by tmpROWID, and DeleteData sets STATUS_AF to '8' on that row and writes
' a record to m_data_correct. Every write lowers the displayed year by 543, escapes values with
' SqlText, then resets the buttons, clears the inputs and reloads through ShowData. Shared
' variables such as pPID and vTmpHcode carry choices to and from modal dialogs.
Partial Public Class frmEPI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hidden date picker, shown by cmdDATE_SERV. WithEvents lets the handlers below attach to it
    ''' with Handles clauses.
    ''' </summary>
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker

    Private Sub txtDATE_SERV_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDATE_SERV.Leave
        Dim DATE_SERV As Date
        Dim TMPDATE_SERV As Date
        ' The "/" and "_" mask characters are stripped first, so a field with no digits counts as
        ' empty and is accepted without checks.
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
            If CheckDate(txtDATE_SERV.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.BackColor = Color.LightPink
                Exit Sub
            Else
                DATE_SERV = CDate(txtDATE_SERV.Text)
                ' The typed year is 543 higher than the year CheckDateToday compares against. It
                ' is lowered before the yyyyMMdd string is built, so a typed year of 2567 is
                ' checked as 2024.
                TMPDATE_SERV = DATE_SERV.AddYears(-543)
                If CheckDateToday(TMPDATE_SERV.ToString("yyyyMMdd")) = False Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATE_SERV.Clear()
                    txtDATE_SERV.BackColor = Color.LightPink
                    Exit Sub
                End If
            End If
        Else
        End If
    End Sub

    Private Sub cmdDATE_SERV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDATE_SERV.Click
        DateTimePicker1.Visible = True
    End Sub

    Private Sub DateTimePicker1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' DateTimePicker1 writes back to txtDATE_SERV from three events: Enter,
                ' ValueChanged and LostFocus. ToString uses the current culture's calendar and
                ' date separator for this pattern.
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        ' Once the date is written, focus moves on to the vaccine code.
        txtVACCINETYPE.Select()
    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub txtVACCINETYPE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVACCINETYPE.KeyDown

        Try
            If e.KeyCode = Keys.Enter Then
                ' VB's And evaluates both operands, so CheckVACCINETYPE runs even when the text is
                ' empty. Only non-empty, unrecognised codes are rejected.
                If txtVACCINETYPE.Text <> "" And CheckVACCINETYPE(txtVACCINETYPE.Text) = False Then
                    MessageBox.Show("บันทึกรหัสสวัคซีนไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtVACCINETYPE.Select()
                    txtVACCINETYPE.SelectAll()
                Else
                    ' Empty text also reaches this branch, so the combo's SelectedValue is set to
                    ' an empty string.
                    cboVACCINETYPE.SelectedValue = txtVACCINETYPE.Text
                    txtVACCINEPLACE.Select()

                End If
                ' CheckData runs whether or not the code was valid.
                CheckData()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtVACCINETYPE_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVACCINETYPE.Leave

        ' Same check as on Enter, but focus is not moved. When Enter moves focus to
        ' txtVACCINEPLACE, this Leave handler runs the check and CheckData again.
        If txtVACCINETYPE.Text <> "" And CheckVACCINETYPE(txtVACCINETYPE.Text) = False Then
            MessageBox.Show("บันทึกรหัสสวัคซีนไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtVACCINETYPE.Select()
            txtVACCINETYPE.SelectAll()
        Else
            cboVACCINETYPE.SelectedValue = txtVACCINETYPE.Text
        End If
        CheckData()
    End Sub


    Private Sub cboVACCINETYPE_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboVACCINETYPE.SelectionChangeCommitted
        ' Copies the committed combo value back into the text box. Unlike the provider combo, this
        ' does not call CheckData.
        txtVACCINETYPE.Text = cboVACCINETYPE.SelectedValue
    End Sub

    Private Sub txtVACCINEPLACE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVACCINEPLACE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Underscores from the mask are removed before the emptiness test, so an untouched
                ' masked field skips CheckHOSP.
                If txtVACCINEPLACE.Text.Replace("_", "") <> "" And CheckHOSP(txtVACCINEPLACE.Text) = False Then
                    MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtVACCINEPLACE.BackColor = System.Drawing.Color.LightPink
                    txtVACCINEPLACE.Select()
                    txtVACCINEPLACE.SelectAll()
                Else
                    ' A valid or empty place code resets the background from pink to RGB (255,
                    ' 255, 128) and looks up the hospital name for the label.
                    txtVACCINEPLACE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))

                    lblVACCINEPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtVACCINEPLACE.Text)

                End If

                CheckData()
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtVACCINEPLACE_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVACCINEPLACE.Leave
        If txtVACCINEPLACE.Text.Replace("_", "") <> "" And CheckHOSP(txtVACCINEPLACE.Text) = False Then
            MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtVACCINEPLACE.BackColor = System.Drawing.Color.LightPink
            txtVACCINEPLACE.Select()
            txtVACCINEPLACE.SelectAll()
        Else
            txtVACCINEPLACE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
            lblVACCINEPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtVACCINEPLACE.Text)
        End If
        CheckData()
    End Sub


    Private Sub txtPROVIDER_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown

        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    ' Empty text is not exempt here: any text CheckPROVIDER rejects shows the
                    ' error.
                    If CheckPROVIDER(txtPROVIDER.Text) = True Then
                        cboPROVIDER.SelectedValue = txtPROVIDER.Text
                        If cmdSave.Enabled = True Then
                            ' After a valid provider, focus jumps to whichever write button is
                            ' enabled, with Save tried before Add.
                            cmdSave.Focus()

                        ElseIf cmdAdd.Enabled = True Then
                            cmdAdd.Focus()
                        End If
                    Else
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER.SelectAll()
                        ' This exit skips CheckData, so an invalid provider leaves the last
                        ' CheckData result as it was.
                        Exit Sub
                    End If


                Catch ex As Exception
                End Try

                CheckData()
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtPROVIDER_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPROVIDER.Leave
        If CheckPROVIDER(txtPROVIDER.Text) = True Then
            cboPROVIDER.SelectedValue = txtPROVIDER.Text
        Else
            MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPROVIDER.SelectAll()
            Exit Sub
        End If
        CheckData()
    End Sub
    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
        CheckData()
    End Sub

    ''' <summary>
    ''' Updates the existing m_epi row identified by tmpROWID. The person must exist and the vaccine
    ''' and place codes must be non-empty, and the checks stop at the first failure.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        'Validate

        If CheckPERSON(txtPID.Text) = False Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจาก ไม่มีบุคคลดังกล่าว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If txtVACCINETYPE.Text = "" Then
            MessageBox.Show("กำหนดรหัสวัคซีนก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtVACCINETYPE.Select()
            txtVACCINETYPE.SelectAll()
            Exit Sub

        ElseIf txtVACCINEPLACE.Text = "" Then
            MessageBox.Show("บันทึกสถานที่ให้วัคซีนก่อน! กรณีไม่ทราบให้ใส่ 99999 ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtVACCINEPLACE.Select()
            txtVACCINEPLACE.SelectAll()
            Exit Sub

        End If

        ' *** บันทึกปี พ.ศ. ***
        Dim DATE_SERV As Date
        Dim dTime As String
        ' CDate throws if txtDATE_SERV does not hold a parsable date, and no handler here catches
        ' it.
        DATE_SERV = CDate(txtDATE_SERV.Text)
        dTime = DATE_SERV.ToString("yyyyMMdd")
        ' The year digits are converted to a number, lowered by 543 and joined to the MMdd part.
        ' For example, "25670315" becomes "20240315". The - operator binds tighter than &, so the
        ' subtraction happens before the join.
        dTime = CDbl((dTime.ToString.Substring(0, 4))) - 543 & dTime.ToString.Substring(4, 4)

        Dim sql As String
        Dim dsDirty As DataSet

        ' The duplicate search counts rows whose joined vaccine type has DUP = '1' for this person
        ' and vaccine on any other service date. Rows marked '8' by DeleteData are ignored. A row
        ' on the date being saved does not count against itself.
        sql = " WHERE DUP = '1' AND PID = '" & SqlText(txtPID.Text) & "' AND VACCINETYPE = '" & SqlText(txtVACCINETYPE.Text) & "' AND A.DATE_SERV <> '" & SqlText(dTime) & "' AND A.STATUS_AF <> '8'"
        dsDirty = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_epi A JOIN l_vaccinetype B ON(A.VACCINETYPE = B.VACCINE_CODE)", sql)
        If dsDirty.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถบันทึกได้ เนื่องจากมีการบันทึกข้อมูลไว้แล้ว!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If


        Dim tmpVaccine As String
        Dim tmpPlace As String
        Dim tmpPROVIDER As String
        Dim tmpBOTTLE As String

        tmpVaccine = txtVACCINETYPE.Text
        tmpPlace = txtVACCINEPLACE.Text
        tmpPROVIDER = txtPROVIDER.Text
        tmpBOTTLE = ""
        ' BOTTLE is written only when tmpSEQ is non-empty. It then takes the NumericUpDown value
        ' as text.
        If tmpSEQ = "" Then
            tmpBOTTLE = ""
        Else
            tmpBOTTLE = NumericUpDown1.Value
        End If

        Dim tmpD_UPDATE As String
        ' The first four characters of MySQL_Sysdate are read as a year and lowered by 543, then
        ' the ten characters after them are appended. The string must have at least 14 characters,
        ' or Substring throws.
        tmpD_UPDATE = CDbl((ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4))) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ' When chkData is False, the user is asked whether to save anyway, and answering No
        ' cancels before anything is written.
        If chkData = False Then
            If MessageBox.Show("การบันทึกข้อมูลยังไม่สมบูรณ์ ต้องการบันทึกต่อหรือไม่? กด Yes หากต้องการบันทึกต่อ กด No หากไม่ต้องการบันทึกต่อ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        'UPDATE
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_epi", "VACCINETYPE = '" & SqlText(tmpVaccine) & "',VACCINEPLACE = '" & SqlText(tmpPlace) & "', DATE_SERV = '" & SqlText(dTime) & "',PROVIDER = '" & SqlText(tmpPROVIDER) & "',D_UPDATE = '" & SqlText(tmpD_UPDATE) & "',STATUS_AF = '2',LOT_NO = '" & SqlText(lblLotNo.Text) & "' ,BOTTLE = '" & SqlText(tmpBOTTLE) & "'", "ROWID = '" & SqlText(tmpROWID) & "'")
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' After a write, only Add stays enabled until a row is chosen again, and the inputs are
        ' cleared before ShowData reloads the list.
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = True
        ClearDataVacine()
        ShowData()
        txtDATE_SERV.Text = ""

    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        'Validate
        If CheckPERSON(txtPID.Text) = False Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจาก ไม่มีบุคคลดังกล่าว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The checks run in order and the first failure exits. When tmpSEQ is non-empty, the place
        ' must equal vHcode, and the later branch rejects a place equal to vHcode.
        If tmpSEQ <> "" And txtVACCINEPLACE.Text <> vHcode Then
            MessageBox.Show("บันทึกสถานที่ให้วัคซีนไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtVACCINEPLACE.Select()
            txtVACCINEPLACE.SelectAll()
            Exit Sub

        ElseIf txtVACCINETYPE.Text = "" Then
            MessageBox.Show("กำหนดรหัสวัคซีนก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtVACCINETYPE.Select()
            txtVACCINETYPE.SelectAll()
            Exit Sub

        ElseIf txtVACCINEPLACE.Text = "" Then
            MessageBox.Show("บันทึกสถานที่ให้วัคซีนก่อน! กรณีไม่ทราบให้ใส่ 00000 ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtVACCINEPLACE.Select()
            txtVACCINEPLACE.SelectAll()
            Exit Sub

        ElseIf txtVACCINEPLACE.Text = vHcode Then
            MessageBox.Show("ไม่สามารถบันทึกได้ หากให้บริการเองต้องไปบันทึกหน้าการให้บริการ!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtVACCINEPLACE.Select()
            txtVACCINEPLACE.SelectAll()
            Exit Sub
        End If
        'Duplicate
        Dim tmpSql As String
        Dim dsDirty As DataSet

        ' Unlike Save, the date is not part of this search, so any existing row for this person
        ' and vaccine with DUP = '1' and a status other than '8' blocks the insert.
        tmpSql = " WHERE DUP = '1' AND PID = '" & SqlText(txtPID.Text) & "' AND VACCINETYPE = '" & SqlText(txtVACCINETYPE.Text) & "' AND A.STATUS_AF <> '8'"
        dsDirty = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_epi A JOIN l_vaccinetype B ON(A.VACCINETYPE = B.VACCINE_CODE)", tmpSql)
        If dsDirty.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถบันทึกได้ เนื่องจากมีการบันทึกข้อมูลไว้แล้ว!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        'SaveData
        Dim DATE_SERV As Date
        Dim tmpDATE_SERV As String
        Dim tmpVaccine As String
        Dim tmpPlace As String
        Dim tmpPROVIDER As String
        Dim tmpD_UPDATE As String

        DATE_SERV = CDate(txtDATE_SERV.Text)
        tmpDATE_SERV = DATE_SERV.ToString("yyyyMMdd")
        tmpDATE_SERV = CDbl((tmpDATE_SERV.ToString.Substring(0, 4))) - 543 & tmpDATE_SERV.ToString.Substring(4, 4)

        tmpVaccine = txtVACCINETYPE.Text
        tmpPlace = txtVACCINEPLACE.Text
        tmpPROVIDER = txtPROVIDER.Text
        tmpD_UPDATE = CDbl((ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4))) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        If chkData = False Then
            If MessageBox.Show("การบันทึกข้อมูลยังไม่สมบูรณ์ ต้องการบันทึกต่อหรือไม่? กด Yes หากต้องการบันทึกต่อ กด No หากไม่ต้องการบันทึกต่อ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        ' The new row gets an empty SEQ, HOSPCODE from vHcode, USER_REC from vUSERID and STATUS_AF
        ' '2'. LOT_NO and BOTTLE are not written here.
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_epi (HOSPCODE,PID,SEQ,DATE_SERV,VACCINETYPE,VACCINEPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & SqlText(vHcode) & "','" & SqlText(txtPID.Text) & "','','" & SqlText(tmpDATE_SERV) & "','" & SqlText(tmpVaccine) & "','" & SqlText(tmpPlace) & "','" & SqlText(tmpPROVIDER) & "','" & SqlText(tmpD_UPDATE) & "','" & SqlText(vUSERID) & "','2'")
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = True
        ClearDataVacine()
        ShowData()

    End Sub

    ' ลบข้อมูล
    Private Sub DeleteData()
        Dim tmpDATE_SERV As String
        Dim Msg As String
        Dim tmpUPDATE As String

        ' The current provider's CID must be non-empty because it is written into the correction
        ' message below.
        Dim txtCid As String = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER_CID(vPROVIDER_ID)

        If txtCid = "" Then
            ' Either button of this OKCancel box leads to the same exit.
            MessageBox.Show("ไม่สามารถยกเลิกได้ เนื่องจากผู้ยกเลิกไม่มีเลขประชาชน 13 หลัก?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Dim DATE_SERV As Date
        DATE_SERV = CDate(txtDATE_SERV.Text)
        tmpDATE_SERV = DATE_SERV.ToString("yyyyMMdd")
        ' The same year conversion as in Save, so the logged DATE_SERV matches the stored format.
        tmpDATE_SERV = CDbl((tmpDATE_SERV.ToString.Substring(0, 4))) - 543 & tmpDATE_SERV.ToString.Substring(4, 4)

        tmpUPDATE = CDbl((ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4))) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ' The row is not removed: STATUS_AF '8' hides it from the duplicate searches in Save and
        ' Add.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_epi", " STATUS_AF = '8', D_UPDATE = '" & SqlText(tmpUPDATE) & "',USER_REC = '" & SqlText(vUSERID) & "' ", "ROWID = '" & SqlText(tmpROWID) & "'")

        ' A JSON-like text with # where quotes would be. The raw field values go in unescaped, and
        ' the whole string is escaped only when passed to SqlText in the insert.
        Msg = "{#HOSPCODE#:#" & vHcode & "#,#PID#:#" & txtPID.Text & "#,#DATE_SERV#:#" & tmpDATE_SERV & "#,#VACCINETYPE#:#" & txtVACCINETYPE.Text & "#,#EDITOR_CID#:#" & txtCid & "#}"
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" & SqlText(vHcode) & "','EPI','" & SqlText(Msg) & "','" & SqlText(tmpUPDATE) & "','1'")

        ' This touches D_UPDATE and USER_REC on every m_epi row for this person on the same
        ' service date, not just the deleted row.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_epi", " D_UPDATE = '" & SqlText(tmpUPDATE) & "',USER_REC = '" & SqlText(vUSERID) & "' ", "PID = '" & SqlText(txtPID.Text) & "' AND DATE_SERV = '" & SqlText(tmpDATE_SERV) & "'")

        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = True
        ClearDataVacine()
        ShowData()

    End Sub


    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        DeleteData()
    End Sub

    ''' <summary>
    ''' Escapes a value for a quoted MySQL literal. Nothing becomes an empty string, so callers
    ''' always get text to wrap in quotes.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(If(value, ""))
    End Function

    Private Sub ClearDataVacine()

        txtDATE_SERV.Text = ""
        lblVACCINEPLACE.Text = ""
        txtVACCINEPLACE.Text = ""
        txtVACCINETYPE.Text = ""
        lblLotNo.Text = ""
        ' Assigning the string "1" relies on implicit conversion to the control's Decimal value.
        NumericUpDown1.Value = "1"
        ' This throws if the vaccine combo has no items.
        cboVACCINETYPE.SelectedIndex = 0
        CheckBox1.Checked = False
        ' The provider resets to the current provider ID, not to empty.
        txtPROVIDER.Text = vPROVIDER_ID
        txtVACCINEPLACE.Enabled = True
        cmdHospDeath.Enabled = True
        CheckBox1.Enabled = True

    End Sub

    Private Sub cmdSearhFromHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearhFromHome.Click
        Dim frm As New frmSearchPersonFromHome
        frm.ShowDialog()

        Dim dsDirty As DataSet
        ' Whatever the dialog leaves in pPID decides the next step. One live m_person row loads
        ' the person through tmpCID and SearchData, and several rows are reported as an error.
        If pPID <> "" Then
            dsDirty = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
            If dsDirty.Tables(0).Rows.Count = 1 Then
                tmpCID = dsDirty.Tables(0).Rows(0)("CID").ToString
                SearchData()
            ElseIf dsDirty.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' pPID is cleared only when no row matched.
                pPID = ""
            End If

        Else
        End If
    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดบุคคลก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            ' pPID carries the person to frmPersonAdd only while that modal dialog is open, and is
            ' cleared once it returns.
            pPID = txtPID.Text
            Dim frm As New frmPersonAdd
            frm.ShowDialog()
            pPID = ""
        End If

    End Sub

    Private Sub cmdHospDeath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHospDeath.Click
        Dim frm As New frmHospSearch
        frm.ShowDialog()
        txtVACCINEPLACE.Text = vTmpHcode
        ' vTmpHcode is cleared after it is read, so a later search that picks nothing does not
        ' reuse the old code.
        vTmpHcode = ""
        lblVACCINEPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtVACCINEPLACE.Text)
        CheckData()
    End Sub

    Private Sub CheckBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.Click
        If CheckBox1.Checked = True Then
            ' While checked, the place is set to 99999 and its name is looked up. Unchecking
            ' clears both the code and the label.
            txtVACCINEPLACE.Text = "99999"
            lblVACCINEPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtVACCINEPLACE.Text)
        Else
            txtVACCINEPLACE.Text = ""
            lblVACCINEPLACE.Text = ""
        End If
        CheckData()
    End Sub

End Class
