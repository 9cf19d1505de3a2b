' Event handlers for a newborn entry form: they look up an existing person, check the required
' fields and then either insert or update the newborn record. Pressing Enter in the last-name box
' opens a name-search dialog. The dialog hands back a PID through the shared pPID, and SearchData
' then fills the form from m_person. CheckDATA runs after almost every edit or focus change; it
' recolours fields and sets chkData. The chkNoCID box sets tmpAdd, which makes SaveData insert a
' new m_person row before the m_newborn row. Without tmpAdd, SaveData updates the existing
' m_newborn row for the shown PID.
Partial Public Class frmNewborn
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter runs the name search only while the form holds no person and is not in add mode. In
    ''' every case it then moves focus to the sex field, and CheckDATA runs after the Try block
    ''' unless a lookup path has already exited.
    ''' </summary>
    Private Sub txtLName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles txtLName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' The CID text is judged blank only after the mask's underscores and spaces are
                ' stripped. SearchForm must be empty and tmpAdd must be False, so the search never
                ' replaces data already typed in add mode.
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" And tmpAdd = False Then
                    If Not txtLName.Text = "" Then
                        ' The search dialog reads these shared variables as its criteria. vLname
                        ' is cleared as soon as the dialog closes, so later searches do not reuse
                        ' it.
                        vLname = txtLName.Text
                        vName = txtName.Text
                        Dim searchName As New frmNameSearch
                        searchName.ShowDialog()
                        vLname = ""
                        ' pPID stays empty when the dialog closes without a selection, and then
                        ' nothing is loaded.
                        If Not pPID = "" Then
                            Dim ds_m_person As DataSet
                            ' Rows whose STATUS_AF is '8' are excluded, so only those rows count
                            ' towards the one-match rule below.
                            ds_m_person = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ")
                            If ds_m_person.Tables(0).Rows.Count = 1 Then
                                ' The CID column is passed on as stored. SearchData matches on
                                ' this same stored value and then replaces tmpCID with the decoded
                                ' text.
                                tmpCID = ds_m_person.Tables(0).Rows(0)("CID").ToString
                                Call SearchData()
                            ElseIf ds_m_person.Tables(0).Rows.Count > 1 Then
                                ' On both failure paths the sub returns before pPID is reset and
                                ' before CheckDATA runs.
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                        End If
                        ' Clears the hand-off value so a later Enter without a new selection does
                        ' not reload the same person.
                        pPID = ""
                    End If
                End If
                txtSEX.Select()
            End If

        Catch ex As Exception

        End Try
        ' Runs even when the Try block above swallowed an exception, so field colours still
        ' reflect what is on screen.
        CheckDATA()
    End Sub

    ''' <summary>
    ''' Enter revalidates and moves focus on to the father field; any exception is ignored.
    ''' </summary>
    Private Sub txtSEX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles txtSEX.KeyDown
        Try

            If e.KeyCode = Keys.Enter Then
                Call CheckDATA()
                txtFATHER.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Revalidates when focus leaves, so a value typed without pressing Enter still gets checked.
    ''' </summary>
    Private Sub txtSEX_Leave(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtSEX.Leave
        Call CheckDATA()

    End Sub

    Private Sub cboSEX_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles cboSEX.SelectionChangeCommitted
        ' Converts the zero-based combo index to the field code: index 0 gives "1" and index 1
        ' gives "2". CheckDATA reverses this when it syncs the combo back.
        txtSEX.Text = cboSEX.SelectedIndex + 1
        Call CheckDATA()
        txtFATHER.Select()
    End Sub

    ''' <summary>
    ''' Enter revalidates, which also refreshes the father's name label, and then moves focus to the
    ''' birth-order field.
    ''' </summary>
    Private Sub txtFATHER_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles txtFATHER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call CheckDATA()
                txtBIRTHNO.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtFATHER_Leave(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtFATHER.Leave
        Call CheckDATA()
    End Sub

    ''' <summary>
    ''' Recomputes chkData from scratch on every call. It starts True and each missing or invalid
    ''' required field turns it False and paints that field light pink. A CID that fails CheckCID is
    ''' shown in orange with an error label but does not clear chkData; only a blank CID does. The
    ''' father lookup never affects chkData.
    ''' </summary>
    Private Sub CheckDATA()
        chkData = True
        ' A blank CID enables the no-CID checkbox; a non-blank CID disables it again.
        If Trim(txtCID.Text.Replace("_", "")).Replace(" ", "") = "" Then
            txtCID.BackColor = Color.LightPink
            chkData = False
            chkNoCID.Enabled = True
        Else
            If CheckCID(txtCID.Text) = False Then
                txtCID.BackColor = Color.Orange
                lblCIDError.Visible = True
            Else
                lblCIDError.Visible = False
                txtCID.BackColor = SystemColors.Window
            End If
            chkNoCID.Enabled = False
        End If

        ' Prename must be non-empty and must pass CheckPRENAME. When it passes, the combo is moved
        ' to the same value, so the text box drives the combo.
        If txtPrename.Text = Nothing Then
            txtPrename.BackColor = Color.LightPink
            chkData = False
        Else
            If CheckPRENAME(txtPrename.Text) = False Then
                txtPrename.BackColor = Color.LightPink
                chkData = False
            Else
                txtPrename.BackColor = Color.FromArgb(255, 255, 128)
                cboPrename.SelectedValue = txtPrename.Text
            End If
        End If

        If txtName.Text = "" Then
            txtName.BackColor = Color.LightPink
            chkData = False
        Else
            txtName.BackColor = SystemColors.Window
        End If

        If txtLName.Text = "" Then
            txtLName.BackColor = Color.LightPink
            chkData = False
        Else
            txtLName.BackColor = SystemColors.Window
        End If

        ' Only "1" and "2" are accepted. For either one the combo is set to index 0 or 1 (for
        ' example "2" minus 1 gives index 1).
        If txtSEX.Text = Nothing Then
            txtSEX.BackColor = Color.LightPink
            chkData = False
        Else
            If txtSEX.Text <> "1" And txtSEX.Text <> "2" Then
                txtSEX.BackColor = Color.LightPink
                chkData = False
            Else
                txtSEX.BackColor = Color.FromArgb(255, 255, 128)
                cboSEX.SelectedIndex = txtSEX.Text - 1
            End If
        End If

        ' Looks up the father's name only when the masked field has real characters. Any failure
        ' of the lookup just blanks the label.
        If txtFATHER.Text.Replace("_", "").Replace(" ", "") <> "" Then
            Try
                lblFATHER.Text = ClsBusiness.Lc_Business.SELECT_NAME_CID(txtFATHER.Text)
            Catch ex As Exception
                lblFATHER.Text = ""
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reloads the form from the m_person row whose CID equals tmpCID, skipping rows whose
    ''' STATUS_AF is '8'. Only the first row is used, and nothing is shown when no row matches (the
    ''' form has already been cleared).
    ''' </summary>
    Private Sub SearchData()

        ' ClearData does not reset prename or sex; those fields are overwritten only when the row
        ' has values for them.
        Call ClearData()
        Dim ds_m_person As DataSet
        Dim tmpDateYear As Integer
        Dim tmpDateMonth As Integer
        Dim tmpDateDay As Integer
        Dim tmpDate As Date
        Dim tmpDateText As String
        Dim tmpPrename As String

        Dim tspan As TimeSpan
        Dim date2 As DateTime


        tmpPrename = ""
        ds_m_person = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & tmpCID & "' AND STATUS_AF <> '8' ")
        If ds_m_person.Tables(0).Rows.Count > 0 Then
            chkNoCID.Visible = False
            ' A found person cannot take the no-CID path, so the checkbox is hidden and the detail
            ' button is enabled.
            cmdDetail.Enabled = True
            txtPID.Text = ds_m_person.Tables(0).Rows(0)("PID").ToString
            If Not IsDBNull(ds_m_person.Tables(0).Rows(0)("HN")) Then
                txtHN.Text = ds_m_person.Tables(0).Rows(0)("HN").ToString
            Else
                txtHN.Text = ""
            End If

            If Not IsDBNull(ds_m_person.Tables(0).Rows(0)("CID")) Then
                ' tmpCID is reset to the decoded CID shown on screen, replacing the stored form
                ' that was used for the query.
                txtCID.Text = Decode(ds_m_person.Tables(0).Rows(0)("CID")).ToString
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If
            If Not IsDBNull(ds_m_person.Tables(0).Rows(0)("PRENAME")) Then
                txtPrename.Text = ds_m_person.Tables(0).Rows(0)("PRENAME").ToString
                tmpPrename = ds_m_person.Tables(0).Rows(0)("PRENAME").ToString
                ' The prename code is turned into its display name and placed in front of the
                ' first name. txtPrename and the combo keep the raw code.
                tmpPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(tmpPrename)
                cboPrename.SelectedValue = ds_m_person.Tables(0).Rows(0)("PRENAME").ToString
            Else
                tmpPrename = Nothing
            End If
            If Not IsDBNull(ds_m_person.Tables(0).Rows(0)("NAME")) Then
                txtName.Text = tmpPrename & Decode(ds_m_person.Tables(0).Rows(0)("NAME")).ToString
            Else
                txtName.Text = ""
            End If
            If Not IsDBNull(ds_m_person.Tables(0).Rows(0)("LNAME")) Then
                txtLName.Text = Decode(ds_m_person.Tables(0).Rows(0)("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If
            If Not IsDBNull(ds_m_person.Tables(0).Rows(0)("SEX")) Then
                tmpSex = ds_m_person.Tables(0).Rows(0)("SEX").ToString
                txtSEX.Text = ds_m_person.Tables(0).Rows(0)("SEX").ToString
                If tmpSex = "1" Then
                    cboSEX.SelectedIndex = 0
                ElseIf tmpSex = "2" Then
                    cboSEX.SelectedIndex = 1
                End If
            Else
                txtSEX.Text = ""
            End If

            ' BIRTH is expected as an eight-character yyyyMMdd string. A null or empty value
            ' leaves the birth field blank and the age untouched.
            If Not IsDBNull(ds_m_person.Tables(0).Rows(0)("BIRTH")) And ds_m_person.Tables(0).Rows(0)("BIRTH") <> "" Then

                Dim dateTimeString As String
                ' Adds 543 to the leading four-digit year and appends the month and day; for
                ' example "20200315" becomes "25630315". The + is evaluated before &, so the sum
                ' is computed first and then concatenated.
                dateTimeString = CDbl(ds_m_person.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4)) + 543 & ds_m_person.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)

                ' The string is parsed with the current culture's calendar, so the resulting date
                ' depends on the machine's regional settings.
                Dim d As Date = Date.ParseExact(dateTimeString, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                ' The date is checked again by CheckDATE in dd/MM/yyyy form before anything is
                ' displayed.
                If CheckDate(d.ToString("dd/MM/yyyy")) = True Then

                    txtBIRTH.Text = Date.ParseExact(dateTimeString, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    tmpDate = Date.ParseExact(dateTimeString, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                    tmpDateYear = 0
                    tmpDateMonth = 0
                    tmpDateDay = 0
                    tmpDateText = Nothing

                    ' A birth date that is not in the past shows an invalid-date message instead
                    ' of an age.
                    If tmpDate < Date.Now Then
                        tspan = (Date.Now) - tmpDate
                        ' The elapsed span is added to 1 January of year 1, so each component
                        ' minus 1 gives elapsed years, months and days. For example, 400 days
                        ' gives 2 February 5th of year 2, shown as 1 year 1 month 4 days; month
                        ' lengths are those counted from year 1, not from the birth month.
                        date2 = New DateTime(tspan.Ticks)
                        tmpDateYear = date2.Year - 1
                        tmpDateMonth = date2.Month - 1
                        tmpDateDay = date2.Day - 1
                        txtAGE.Text = tmpDateYear.ToString & " ปี " & tmpDateMonth.ToString & " เดือน " & tmpDateDay.ToString & " วัน "
                        ' The shared tmpAge, tmpAgeM and tmpAgeD keep the same numbers as text for
                        ' use elsewhere on the form.
                        tmpAge = tmpDateYear.ToString
                        tmpAgeM = tmpDateMonth.ToString
                        tmpAgeD = tmpDateDay.ToString
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If

            Else
                txtBIRTH.Text = Nothing
            End If
        End If

    End Sub

    ''' <summary>
    ''' Blanks the identity and birth fields before a new lookup fills them again.
    ''' </summary>
    Private Sub ClearData()
        txtPID.Text = ""
        txtHN.Text = ""
        txtCID.Text = ""
        txtName.Text = ""
        txtLName.Text = ""
        txtBIRTH.Text = ""
        txtAGE.Text = ""
    End Sub

    Private Sub chkNoCID_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles chkNoCID.Click
        ' Checking the box switches the form into add mode: the lookup-derived fields are disabled
        ' and focus goes to prename. Unchecking it does nothing here, so tmpAdd stays True.
        If chkNoCID.Checked = True Then
            tmpAdd = True
            txtPID.Enabled = False
            txtHN.Enabled = False
            txtBIRTH.Enabled = False
            txtAGE.Enabled = False
            txtPrename.Select()
            Call CheckDATA()
        End If

    End Sub

    ''' <summary>
    ''' In add mode it may first insert a person, and then it inserts a newborn row. Otherwise it
    ''' updates the newborn row for the PID on screen. Each masked field has its underscores
    ''' stripped, is trimmed and passed through SqlText before being placed in SQL text.
    ''' </summary>
    Private Sub SaveData()
        Dim tmpBirthNO As String
        Dim sCidPre As String
        Dim tmpBTime As String
        Dim iyear, tmpASPHYXIA, tmpVITK, tmpTSH, tmpBWEIGHT, tmpTSHRESULT As String

        tmpBirthNO = SqlText(Trim(txtBIRTHNO.Text.Replace("_", "")))
        tmpASPHYXIA = SqlText(Trim(txtASPHYXIA.Text.Replace("_", "")))
        tmpVITK = SqlText(Trim(txtVITK.Text.Replace("_", "")))
        tmpTSH = SqlText(Trim(txtTSH.Text.Replace("_", "")))
        tmpBWEIGHT = SqlText(Trim(txtBWEIGHT.Text.Replace("_", "")))
        tmpTSHRESULT = SqlText(Trim(txtTSHRESULT.Text.Replace("_", "")))
        ' Birth time also drops the colon, so a masked "08:30" is stored as "0830".
        tmpBTime = SqlText(Trim(txtBTIME.Text.Replace(":", "").Replace("_", "")))

        ' Subtracts 543 from the first four characters of the server date string and keeps the
        ' next ten characters. The source string must be at least 14 characters long.
        iyear = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ' Add mode creates a person only when no PID is shown yet. With a PID already shown it
        ' goes straight to the newborn insert.
        If tmpAdd = True Then
            'ตรวจสอบการบันทึกบุคคล
            If txtPID.Text = "" Then
                Dim ds_s_person As DataSet
                Dim ds_m_person As DataSet
                Dim newPID As String
                Dim refHID, refCID, refTYPEAREA, refNATION, refRACE, refRELIGION As String
                Dim sHN, sPrename, sName, sLName, sSex, sBirth, sTypeArea, sMStatus, sOccupation_Old, sOccupation_New, sNation, sRace, sVStatus, sReligion, sFStatus, sDischarge, sCouple, sPassport, sDDischarge, sFather, sMother, sEduction, sMoveIn, sBGroup, sRHGroup, sLabor, sDUpdate, sStatus, sUser As String
                refHID = ""
                refCID = ""

                refTYPEAREA = ""
                refNATION = ""
                refRACE = ""
                refRELIGION = ""


                ' Copies household, area, nationality, race and religion from the m_person row for
                ' sPID. These stay empty strings when no row is found.
                ds_s_person = ClsBusiness.Lc_Business.SELECT_TABLE("CID,HID,TYPEAREA,NATION,RACE,RELIGION", "m_person", "WHERE PID = '" & sPID & "'")
                If ds_s_person.Tables(0).Rows.Count > 0 Then
                    refHID = ds_s_person.Tables(0).Rows(0)("HID").ToString
                    refCID = ds_s_person.Tables(0).Rows(0)("CID").ToString

                    refTYPEAREA = ds_s_person.Tables(0).Rows(0)("TYPEAREA").ToString
                    refNATION = ds_s_person.Tables(0).Rows(0)("NATION").ToString
                    refRACE = ds_s_person.Tables(0).Rows(0)("RACE").ToString
                    refRELIGION = ds_s_person.Tables(0).Rows(0)("RELIGION").ToString

                End If
                ' Refuses the insert when the encoded CID already exists in m_person. This check
                ' runs before the required-field checks below.
                ds_m_person = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlText(Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "'")
                If ds_m_person.Tables(0).Rows.Count > 0 Then
                    MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีข้อมูลประชากรรายนี้แล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                Else
                    ' A blank CID is allowed only when the no-CID box is checked.
                    If chkNoCID.Checked = False Then
                        If Trim(txtCID.Text.Replace("_", "")).Replace(" ", "") = "" Then
                            MessageBox.Show("กรุณาใส่เลขประจำตัวประชาชนก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtCID.Select()
                            Exit Sub
                        End If
                    End If

                    If txtName.Text.Trim = "" Then
                        MessageBox.Show("กรุณาใส่ชื่อก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtName.Select()
                        Exit Sub
                    End If
                    If txtLName.Text.Trim = "" Then
                        MessageBox.Show("กรุณาใส่นามสกุลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtLName.Select()
                        Exit Sub
                    End If

                    newPID = ""

                    ' MAX(PID+0) forces a numeric maximum, so the next PID is computed as a number
                    ' rather than by string order.
                    ds_s_person = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(PID+0) AS PID", " m_person", "")
                    ds_s_person = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(PID+0) AS PID", " m_person", "")
                    ' A null maximum means m_person has no rows.
                    If IsDBNull(ds_s_person.Tables(0).Rows(0)("PID")) = True Then
                        newPID = 1
                        txtPID.Text = pPID
                    Else
                        newPID = CInt(ds_s_person.Tables(0).Rows(0)("PID") + 1)
                        txtPID.Text = newPID
                    End If
                    sCidPre = ""

                    ' With no CID, the next PID number is padded to 13 digits and used as the CID;
                    ' for example, a maximum PID of 41 gives "0000000000042".
                    If chkNoCID.Checked = True Then
                        Dim tmpData As Integer
                        tmpData = ds_s_person.Tables(0).Rows(0)("PID") + 1
                        sCidPre = tmpData.ToString("0000000000000")
                    Else
                        sCidPre = Trim(txtCID.Text.Replace("_", ""))
                    End If

                    ' Whichever CID was chosen is stripped of spaces, encoded and escaped before
                    ' insertion.
                    sCidPre = SqlText(Encode(Trim(sCidPre.Replace(" ", ""))))
                    sHN = ""
                    ' When vHNPID is "1", the HN is set equal to the new PID; otherwise HN is
                    ' stored empty.
                    If vHNPID = "1" Then
                        txtHN.Text = txtPID.Text
                        sHN = SqlText(txtHN.Text)
                    End If
                    sPrename = SqlText(txtPrename.Text)
                    sName = SqlText(Encode(txtName.Text))
                    sLName = SqlText(Encode(txtLName.Text))
                    sSex = SqlText(Trim(txtSEX.Text.Replace("_", "")))
                    sBirth = sBDATE
                    sTypeArea = refTYPEAREA
                    sMStatus = "000"
                    sOccupation_Old = "9902"
                    sOccupation_New = "ในปกครอง"
                    sNation = refNATION
                    sRace = refRACE
                    sVStatus = "1"
                    sReligion = refRELIGION
                    sFStatus = "00"
                    sDischarge = ""
                    sCouple = ""
                    sPassport = ""
                    sDDischarge = ""
                    sFather = "2"
                    sMother = SqlText(txtFATHER.Text.Replace("_", "").Replace(" ", ""))
                    sEduction = Decode(refCID)
                    sMoveIn = ""
                    sBGroup = ""
                    sRHGroup = ""
                    sLabor = ""
                    sDUpdate = sBDATE
                    sStatus = "9"
                    sUser = "2"

                    ' The column list and the value list are separate strings and are matched by
                    ' position, so adding or reordering a column means editing both in step.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_person (HOSPCODE,HID,PID,CID,HN,PRENAME,NAME,LNAME,SEX,BIRTH" +
                                  ",MSTATUS,OCCUPATION_OLD,OCCUPATION_NEW,OCCUPATION,NATION,RACE,RELIGION,EDUCATION,FSTATUS,FATHER,MOTHER,COUPLE" +
                                  ",VSTATUS,MOVEIN,DISCHARGE,DDISCHARGE,ABOGROUP,RHGROUP,LABOR,PASSPORT,TYPEAREA,D_UPDATE" +
                                  ",VHVID,USER_REC,STATUS_AF)",
                                  "'" & vHcode & "','" & hHID & "','" & newPID & "','" & sCidPre & "','" & sHN & "','" & sPrename & "','" & sName & "','" & sLName & "','" & sSex & "','" & sBirth & "'," +
                                  "'" & sVStatus & "','" & sMStatus & "','" & sOccupation_Old & "','" & sOccupation_New & "','" & sNation & "','" & sRace & "','" & sReligion & "','" & sFStatus & "'," +
                                  "'" & sFather & "','" & sMother & "','" & sEduction & "','" & sMoveIn & "','" & sPassport & "','" & sDUpdate & "','" & sStatus & "','" & sDDischarge & "','" & sDischarge & "','" & sCouple & "'," +
                                  "'" & sBGroup & "','" & sRHGroup & "','" & sTypeArea & "','" & iyear & "','" & sLabor & "','" & vUSERID & "','" & sUser & "'")

                    MessageBox.Show("บันทึกข้อมูลประชากรเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
            ' chkDataNB must be True for the newborn row to be written. A person inserted just
            ' above stays saved even when this check stops the newborn insert.
            If chkDataNB = False Then
                'ตรวจสอบการบันทึกข้อมูลเด็กแรกเกิด
                MessageBox.Show("ไม่สามารถบันทึกข้อมูลเด็กแรกเกิดได้เนื่องจากมีข้อมูลไม่ครบถ้วน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' The newborn row uses the PID now on screen, which is the new PID when a person was
            ' just created. The date values come from the shared sBDATE and iyear.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_newborn (HOSPCODE,PID,MPID,GRAVIDA,GA,BDATE,BTIME" +
                              ",BPLACE,BHOSP,BIRTHNO,BTYPE,BDOCTOR,BWEIGHT,ASPHYXIA,VITK,TSH" +
                              ",TSHRESULT,D_UPDATE,USER_REC,STATUS_AF)",
                              "'" & vHcode & "','" & SqlText(txtPID.Text) & "','" & mPID & "','" & sGRAVIDA & "','" & sGA & "','" & sBDATE & "','" & tmpBTime & "'," +
                              "'" & sBPLACE & "','" & sBHOSP & "','" & tmpBirthNO & "','" & sBTYPE & "','" & sBDOCTOR & "','" & tmpBWEIGHT & "','" & tmpASPHYXIA & "','" & tmpVITK & "','" & tmpTSH & "'," +
                              "'" & tmpTSHRESULT & "','" & iyear & "','" & vUSERID & "','2'")
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Leaving add mode makes the next save take the update branch.
            tmpAdd = False
        Else
            ' Update mode requires a PID, since the UPDATE is keyed on it.
            If txtPID.Text = "" Then
                MessageBox.Show("ไม่สามารถบัยทึกได้ กรุณาบันทึกข้อมูลบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPID.Select()
                Exit Sub
            End If

            If chkDataNB = False Then
                'ตรวจสอบการบันทึกข้อมูลเด็กแรกเกิด
                MessageBox.Show("ไม่สามารถบันทึกข้อมูลเด็กแรกเกิดได้เนื่องจากมีข้อมูลไม่ครบถ้วน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' Overwrites every newborn field and sets STATUS_AF to '2' for all rows of this PID
            ' whose STATUS_AF is not '8'.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_newborn",
            "STATUS_AF = '2', MPID = '" & mPID & "',GRAVIDA = '" & sGRAVIDA & "',GA = '" & sGA & "',BDATE = '" & sBDATE & "'," +
            "BTIME = '" & tmpBTime & "', BPLACE = '" & sBPLACE & "',BHOSP = '" & sBHOSP & "',BIRTHNO = '" & tmpBirthNO & "'," +
            "BTYPE = '" & sBTYPE & "',BDOCTOR = '" & sBDOCTOR & "',BWEIGHT = '" & tmpBWEIGHT & "'," +
            "ASPHYXIA = '" & tmpASPHYXIA & "',VITK = '" & tmpVITK & "',TSH = '" & tmpTSH & "'," +
            "TSHRESULT = '" & tmpTSHRESULT & "',D_UPDATE = '" & iyear & "'",
            "PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8' ")

            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub


    ''' <summary>
    ''' Saving is blocked until mPID is set. The warning tells the user to leave this screen and
    ''' reopen it through the + button on the delivery screen.
    ''' </summary>
    Private Sub cmdLABORSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmdLABORSAVE.Click

        If mPID = "" Then
            MessageBox.Show("เกิดความผิดพลาดในการบันทึก!!! ออกจากหน้าจอบันทึกลูก แล้วกดปุ่ม + ในหน้าจอคลอดใหม่",
                            vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        SaveData()

    End Sub

End Class
