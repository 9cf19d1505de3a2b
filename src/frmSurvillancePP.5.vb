' Handles the surveillance-record part of the form: a row picked in ListView1 is loaded into the
' edit fields, the user edits them, and SaveData writes them to m_surveillance as a new row or an
' update, while DeleteData marks the row with STATUS_AF '8' instead of removing it. Form-level
' state links these steps: tmpROWID, tmpDiagcode, tmpDATE_SERV, sDATE_SERV and tmpUpdate are set
' when a row is loaded and read again on save or delete. Dates are stored as yyyyMMdd and shown on
' screen with a year 543 higher, so loading adds 543 and saving subtracts it. CheckData runs after
' the provider or diagnosis input changes, and ShowData refreshes the list after each save and
' delete.
Imports System.Data
Imports MySql.Data.MySqlClient

Partial Public Class frmSurvillancePP
    Inherits System.Windows.Forms.Form

    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        ' The selected value is copied into txtPROVIDER because SaveData reads the provider from
        ' the text box, not from the combo.
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
        CheckData()
    End Sub

    Private Sub cmdHospDeath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHospDeath.Click
        ' Lists only organisations whose STATUS is '1'.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CODE_NEW,NAMEORG,STATUS", "l_surveillance_orga", " WHERE STATUS = '1'")
        ' The list is filled only when more than one row comes back; with zero or one row it is
        ' just cleared, and its visibility is left as it was.
        If ds.Tables(0).Rows.Count > 1 Then
            ListView2.Visible = True
            Displaydata5(ds)
        Else
            ListView2.Items.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Fills ListView2 with one item per row: the code as the item text and the name as a subitem.
    ''' A null in either column is shown as "-".
    ''' </summary>
    Private Sub Displaydata5(ByVal ds As DataSet)
        Dim DrowData As DataRow
        Dim LstData As ListViewItem
        Dim str() As String = Nothing

        Cursor.Current = Cursors.WaitCursor

        Try
            ListView2.Items.Clear()

            ' BeginUpdate/EndUpdate stop the list from redrawing once per added row.
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                DrowData = ds.Tables(0).Rows(i)
                If Not IsDBNull(DrowData("CODE_NEW")) Then
                    LstData = ListView2.Items.Add(DrowData("CODE_NEW"))
                Else
                    LstData = ListView2.Items.Add("-")

                End If
                If Not IsDBNull(DrowData("NAMEORG")) Then
                    LstData.SubItems.Add(DrowData("NAMEORG"))
                Else
                    LstData.SubItems.Add("-")

                End If
                ' Rows whose STATUS is "0" are tinted pink so they stand out.
                If DrowData("STATUS") = "0" Then
                    LstData.BackColor = Color.LightPink
                End If
            Next
            ListView2.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Writes the edit fields to m_surveillance. tmpUpdate chooses the path: False inserts a new
    ''' row, True updates the row identified by tmpROWID. Text values are passed through
    ''' EscapeString because they are joined straight into the SQL text.
    ''' </summary>
    Private Sub SaveData()

        Dim ds As DataSet
        ' Saving stops here if CheckPERSON rejects the PID in txtPID.
        If Not CheckPERSON(txtPID.Text) Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจาก ไม่มีบุคคลดังกล่าว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim tmpSYNDROME As String = MySqlHelper.EscapeString(lblSYNDROME.Text)
        Dim tmpDIAG_CODE As String = MySqlHelper.EscapeString(txtPDX.Text)
        Dim tmpCODE506 As String = MySqlHelper.EscapeString(lblCODE506.Text)
        ' The illness date is typed with the on-screen year. Under a day/month/year culture,
        ' "15/03/2567" parses, loses 543 years and becomes "20240315".
        Dim tmpILLDATE As String = CDate(txtILLDATE.Text).AddYears(-543).ToString("yyyyMMdd")
        Dim tmpHOUSE As String = MySqlHelper.EscapeString(txtHOUSE.Text)
        Dim tmpVILLAGE As String = MySqlHelper.EscapeString(txtVILLAGE.Text)
        Dim tmpTAMBON As String = MySqlHelper.EscapeString(txtTAMBON.Text)
        Dim tmpAMPUR As String = MySqlHelper.EscapeString(txtAMPUR.Text)
        Dim tmpCHANGWAT As String = MySqlHelper.EscapeString(txtCHANGWAT.Text)
        Dim tmpLATITUDE As String = MySqlHelper.EscapeString(txtLATITUDE.Text)
        Dim tmpLONGITUDE As String = MySqlHelper.EscapeString(txtLONGITUDE.Text)
        Dim tmpPTSTATUS As String = MySqlHelper.EscapeString(txtPTSTATUS.Text)

        Dim tmpDATE_DEATH As String = ""
        ' Stripping the mask characters leaves "" when nothing was typed (e.g. "__/__/____"), so
        ' the death date is then stored as an empty string.
        If txtDATE_DEATH.Text.Replace("_", "").Replace("/", "") <> "" Then
            tmpDATE_DEATH = CDate(txtDATE_DEATH.Text).AddYears(-543).ToString("yyyyMMdd")
        End If


        Dim tmpCOMPLICATION As String = MySqlHelper.EscapeString(txtCOMPLICATION.Text)
        Dim tmpORGANISM As String = MySqlHelper.EscapeString(txtORGANISM.Text)
        Dim tmpPROVIDER As String = MySqlHelper.EscapeString(txtPROVIDER.Text)

        ' Takes the first four characters of the server time as a year and subtracts 543 from it,
        ' then appends the next ten characters unchanged. The server time is fetched twice.
        Dim TMP_D_UPDATE = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        'Check SAVE/UPDATE Status
        If tmpDIAG_CODE <> tmpDiagcode Then
            ' ตรวจข้อมูลซ้ำ หากมีข้อมูลซ้ำ ให้แจ้งเตือน
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID ", "m_surveillance", " WHERE PID = '" & pPID & "' AND DATE_SERV = '" & tmpDATE_SERV & "' AND DIAGCODE = '" & tmpDIAG_CODE & "'")
            ' The duplicate check runs only when the diagnosis differs from tmpDiagcode, the code
            ' loaded with the record. Re-saving a loaded record with the same diagnosis therefore
            ' does not block itself.
            If ds.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If

        If Not tmpUpdate Then

            'Save
            Try
                ' New rows take HOSPCODE, PID, SEQ and DATE_SERV from vHcode, sPID, sSEQ and
                ' sDATE_SERV. AN and DATETIME_ADMIT and the two *LAST columns are written empty.
                ' Every save writes STATUS_AF '2'.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_surveillance (HOSPCODE,PID,SEQ,DATE_SERV,AN,DATETIME_ADMIT,SYNDROME,DIAGCODE," & _
                                                    "CODE506,DIAGCODELAST,CODE506LAST,ILLDATE,ILLHOUSE,ILLVILLAGE,ILLTAMBON,ILLAMPUR," & _
                                                "ILLCHANGWAT,LATITUDE,LONGITUDE,PTSTATUS,DATE_DEATH,COMPLICATION," & _
                                                "ORGANISM,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", _
                                                "'" & vHcode & "','" & sPID & "','" & sSEQ & "','" & sDATE_SERV & "','','','" & tmpSYNDROME & "','" & tmpDIAG_CODE & "','" & tmpCODE506 & "','','','" & tmpILLDATE & "','" & tmpHOUSE & "','" & tmpVILLAGE & "','" & tmpTAMBON & "','" & tmpAMPUR & "','" & tmpCHANGWAT & "'," & _
                                                "'" & tmpLATITUDE & "','" & tmpLONGITUDE & "','" & tmpPTSTATUS & "','" & tmpDATE_DEATH & "','" & tmpCOMPLICATION & "'," & _
                                                "'" & tmpORGANISM & "','" & tmpPROVIDER & "','" & TMP_D_UPDATE & "','" & vUSERID & "','2'")
            Catch ex As Exception

            End Try

            ' Any exception from the insert is caught and ignored, so this line still runs. A
            ' second save in the same session then takes the update path using the current
            ' tmpROWID.
            tmpUpdate = True
        Else
            'Update
            Try
                ' Updates every editable column plus D_UPDATE, and resets STATUS_AF to '2' for the
                ' row in tmpROWID. PID, SEQ and DATE_SERV are not changed.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_surveillance", "SYNDROME = '" & tmpSYNDROME & "',DIAGCODE = '" & tmpDIAG_CODE & "',CODE506 = '" & tmpCODE506 & "',ILLDATE = '" & tmpILLDATE & "', ILLHOUSE = '" & tmpHOUSE & "',ILLVILLAGE = '" & tmpVILLAGE & "', ILLTAMBON = '" & tmpTAMBON & "',ILLAMPUR = '" & tmpAMPUR & "',ILLCHANGWAT = '" & tmpCHANGWAT & "', LATITUDE = '" & tmpLATITUDE & "',LONGITUDE = '" & tmpLONGITUDE & "', PTSTATUS = '" & tmpPTSTATUS & "',DATE_DEATH = '" & tmpDATE_DEATH & "',COMPLICATION = '" & tmpCOMPLICATION & "',ORGANISM = '" & tmpORGANISM & "',PROVIDER = '" & tmpPROVIDER & "',D_UPDATE = '" & TMP_D_UPDATE & "', STATUS_AF = '2' ", "ROWID = '" & tmpROWID & "'")
                MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception

            End Try

        End If
        ' The list is reloaded on both paths, including after a swallowed exception.
        ShowData()

    End Sub
    Private Sub cmdSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        SaveData()
    End Sub
    ''' <summary>
    ''' Loads the clicked record into the edit fields and sets the state SaveData and DeleteData
    ''' depend on.
    ''' </summary>
    Private Sub ListView1Action()
        ' get the selected subitem of the item clicked
        Dim csi As ListViewItem
        Dim ds As DataSet
        lblErrorCode.Text = ""
        ' The ROWID comes from the item text. If nothing is selected, tmpROWID keeps its previous
        ' value and that record is reloaded.
        For Each csi In ListView1.SelectedItems
            tmpROWID = csi.SubItems(0).Text
        Next
        ClearDataSurVeil()
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("* ", "m_surveillance", " WHERE ROWID = '" & tmpROWID & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            txtPDX.Text = ds.Tables(0).Rows(0)("DIAGCODE")
            ' Keeping the loaded diagnosis lets SaveData skip the duplicate check when the code is
            ' unchanged.
            tmpDiagcode = ds.Tables(0).Rows(0)("DIAGCODE")
            txtPDxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(tmpDiagcode, icdTHAI)
            lblCODE506.Text = ClsBusiness.Lc_Business.SELECT_NAME_506(tmpDiagcode)
            lblSYNDROME.Text = ClsBusiness.Lc_Business.SELECT_NAME_SYNDROME_CODE(tmpDiagcode)
            lblSYNDROME_DESC.Text = ClsBusiness.Lc_Business.SELECT_NAME_SYNDROME_NAME(lblSYNDROME.Text)
            ' DATE_SERV "20240315": the year text "2024" plus 543 is numeric addition giving 2567,
            ' then "0315" is appended, so "25670315" is parsed and shown as a short day-month-year
            ' date.
            lblDATE_SAVE.Text = Date.ParseExact(ds.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4) + 543 & ds.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy") 'DATE_SAVE
            ' sDATE_SERV feeds the insert and tmpDATE_SERV feeds the duplicate check in SaveData.
            sDATE_SERV = ds.Tables(0).Rows(0)("DATE_SERV").ToString
            tmpDATE_SERV = ds.Tables(0).Rows(0)("DATE_SERV")
            txtILLDATE.Text = Date.ParseExact(ds.Tables(0).Rows(0)("ILLDATE").ToString.Substring(0, 4) + 543 & ds.Tables(0).Rows(0)("ILLDATE").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            txtHOUSE.Text = ds.Tables(0).Rows(0)("ILLHOUSE")
            txtVILLAGE.Text = ds.Tables(0).Rows(0)("ILLVILLAGE")
            txtTAMBON.Text = ds.Tables(0).Rows(0)("ILLTAMBON")
            txtAMPUR.Text = ds.Tables(0).Rows(0)("ILLAMPUR")
            txtCHANGWAT.Text = ds.Tables(0).Rows(0)("ILLCHANGWAT")
            txtLATITUDE.Text = ds.Tables(0).Rows(0)("LATITUDE")
            txtLONGITUDE.Text = ds.Tables(0).Rows(0)("LONGITUDE")
            txtPTSTATUS.Text = ds.Tables(0).Rows(0)("PTSTATUS")

            ' Null and empty death dates both leave txtDATE_DEATH as cleared by ClearDataSurVeil.
            If Not IsDBNull(ds.Tables(0).Rows(0)("DATE_DEATH")) Then
                If ds.Tables(0).Rows(0)("DATE_DEATH") <> "" Then
                    txtDATE_DEATH.Text = Date.ParseExact(ds.Tables(0).Rows(0)("DATE_DEATH").ToString.Substring(0, 4) + 543 & ds.Tables(0).Rows(0)("DATE_DEATH").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                End If

            End If

            txtCOMPLICATION.Text = ds.Tables(0).Rows(0)("COMPLICATION")
            cboCOMPLICATION.SelectedValue = txtCOMPLICATION.Text
            txtORGANISM.Text = ds.Tables(0).Rows(0)("ORGANISM")
            lblORGANISM.Text = ClsBusiness.Lc_Business.SELECT_NAME_ORGANISM(txtORGANISM.Text)
            If Not IsDBNull(ds.Tables(0).Rows(0)("PROVIDER")) Then
                txtPROVIDER.Text = ds.Tables(0).Rows(0)("PROVIDER")
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            End If


            ' A non-null CODE_ID is shown and its validation result loaded; otherwise lblErrorCode
            ' stays empty.
            If Not IsDBNull(ds.Tables(0).Rows(0)("CODE_ID")) Then

                lblErrorCode.Text = ds.Tables(0).Rows(0)("CODE_ID")
                LoadValidateResult(lblErrorCode.Text)
            End If

            CheckData()

            ' Marks the form as editing an existing row, so the next save updates tmpROWID instead
            ' of inserting.
            tmpUpdate = True
            cmdDel.Enabled = True
            cmdSave.Enabled = True


        End If

    End Sub


    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub
    ''' <summary>
    ''' Resets every edit field and hides the lookup lists. Setting SelectedIndex to 0 requires both
    ''' combos to hold at least one item.
    ''' </summary>
    Private Sub ClearDataSurVeil()
        picPdx.Visible = False
        txtPDX.Text = ""
        txtPDxDesc.Text = ""
        lblCODE506.Text = ""
        lblSYNDROME.Text = ""
        lblSYNDROME_DESC.Text = ""
        lblDATE_SAVE.Text = Nothing
        txtILLDATE.Text = ""
        txtHOUSE.Text = ""
        txtVILLAGE.Text = ""
        txtTAMBON.Text = ""
        txtAMPUR.Text = ""
        txtCHANGWAT.Text = ""
        txtLATITUDE.Text = ""
        txtLONGITUDE.Text = ""
        txtPTSTATUS.Text = ""
        txtDATE_DEATH.Text = ""

        txtCOMPLICATION.Text = ""
        cboCOMPLICATION.SelectedIndex = 0
        txtORGANISM.Text = ""
        lblORGANISM.Text = ""
        txtPROVIDER.Text = ""
        cboPROVIDER.SelectedIndex = 0
        ListView2.Visible = False
        ListView5.Visible = False
        lblErrorCode.Text = ""
    End Sub
    ''' <summary>
    ''' Only confirmation with Yes continues. The row is kept and marked with STATUS_AF '8', the
    ''' time and the current user, not removed.
    ''' </summary>
    Private Sub DeleteData()
        'Update
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Dim TMP_D_UPDATE = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        Try
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_surveillance", " STATUS_AF = '8', D_UPDATE = '" & TMP_D_UPDATE & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & tmpROWID & "'")

        Catch ex As Exception

        End Try

        ' With the record cleared, both buttons stay off until another row is loaded.
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        ClearDataSurVeil()
    End Sub
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click

        DeleteData()
        ' ShowData runs even when the user answered No in DeleteData.
        ShowData()

    End Sub

    ''' <summary>
    ''' Handles keys in the diagnosis box. Enter looks up the code's name and checks it against
    ''' l_icd10 for the enabled code sets, the patient's sex and age. Escape hides the suggestion
    ''' list, and Down moves into it.
    ''' </summary>
    Private Sub txtPDx_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPDX.KeyDown
        Dim STRICD10_WHO As String = ""
        Dim STRICD10_TM As String = ""
        Dim STRICD10_TMD As String = ""
        Dim STRICD10_LIMEAGE As String = ""
        Dim SEX As String = ""

        ' The letter built here is excluded with SEX <>, so codes carrying that letter are
        ' rejected. With any other tmpSex the letter is "", and only codes with an empty SEX are
        ' excluded.
        If tmpSex = "1" Then
            SEX = "F"
        ElseIf tmpSex = "2" Then
            SEX = "M"
        End If
        If vICD10 = "1" Then
            STRICD10_WHO = " WHO = 'Y' "
        End If

        ' The three flags chain into one OR list. vICD10 "1", vICD10TM "1", vICD10TMD "0" gives "
        ' WHO = 'Y'  OR 10TM = 'Y' ". vICD10 "0" with the other two "1" gives " 10TM = 'Y'  OR
        ' 10TMD = 'Y' ".
        If vICD10TM = "1" And vICD10 = "1" Then
            STRICD10_TM = " OR 10TM = 'Y' "
        ElseIf vICD10TM = "1" And vICD10 = "0" Then
            STRICD10_TM = " 10TM = 'Y' "
        End If

        If vICD10TMD = "1" And (vICD10 = "1" Or vICD10TM = "1") Then
            STRICD10_TMD = " OR 10TMD = 'Y' "
        ElseIf vICD10TMD = "1" And vICD10 = "0" And vICD10TM = "0" Then
            STRICD10_TMD = " 10TMD = 'Y' "
        End If
        ''ตรวจสอบอายุ
        If tmpAge = "0" And tmpAgeM = "0" Then
            ' For patients under one month (years and months both "0"), codes must also have
            ' AGEDMIN at or below the age in days. With tmpAgeD 10, a code whose AGEDMIN is 28 is
            ' rejected, and an empty AGEDMIN counts as 0.
            STRICD10_LIMEAGE = " AND CASE WHEN IFNULL(AGEDMIN,'') = '' THEN 0 ELSE AGEDMIN END <= " & tmpAgeD & ""
        End If

        Try

            If e.KeyCode = Keys.Escape Then
                ListView5.Visible = False
            ElseIf e.KeyCode = Keys.Down Then
                ListView5.Focus()

                ' Items(0) throws when the list is empty; the Catch below absorbs it.
                ListView5.Items(0).Selected = True
            ElseIf e.KeyCode = Keys.Enter Then
                Dim ds As DataSet
                If txtPDX.Text = "" Then
                    txtPDxDesc.Select()
                Else

                    ListView5.Visible = False
                    txtPDxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDX.Text, icdTHAI)

                    ' AGEMIN defaults to 0 and AGEMAX to 124 when empty, so tmpAge must fall
                    ' inside that range. Only the code text is escaped; the flag and age parts are
                    ' built in code above.
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_icd10", " WHERE" _
                                                  & " VALID = 'T' AND (" & STRICD10_WHO & STRICD10_TM & STRICD10_TMD & ") AND CODE = '" & MySqlHelper.EscapeString(txtPDX.Text) & "' AND STATUS = '1' AND SEX <> '" & SEX & "'" _
                                                  & " AND (CASE WHEN IFNULL(AGEMIN,'') = '' THEN 0 ELSE AGEMIN END  <= " & tmpAge & "  AND CASE WHEN IFNULL(AGEMAX,'') = '' THEN 124 ELSE AGEMAX END >= " & tmpAge & STRICD10_LIMEAGE & ")" _
                                                  & " ORDER BY CODE")
                    ' No matching valid row shows the warning icon with the code's detail as its
                    ' tooltip; a match hides it.
                    If ds.Tables(0).Rows.Count > 0 Then
                        picPdx.Visible = False
                    Else
                        ListView5.Visible = False
                        picPdx.Visible = True
                        ToolTip1.SetToolTip(picPdx, ClsBusiness.Lc_Business.SELECT_NAME_ICD10_DETAIL(txtPDX.Text, icdTHAI2))
                    End If
                    ToolTip1.SetToolTip(txtPDxDesc, ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDX.Text, icdTHAI2))
                    ToolTip1.SetToolTip(txtPDX, ClsBusiness.Lc_Business.SELECT_NAME_ICD10_DETAIL(txtPDX.Text, icdTHAI2))
                    ' Uppercasing happens after the lookups, which used the text as typed.
                    txtPDX.Text = txtPDX.Text.ToUpper
                    txtILLDATE.Select()
                End If
            End If

        Catch ex As Exception
        End Try
        ' Runs after every key press, including those the branches above ignore and those whose
        ' handling threw.
        CheckData()
    End Sub

End Class
