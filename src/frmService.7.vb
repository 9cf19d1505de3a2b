' Drives the patient lookup part of the service form: pressing Enter in the first- or last-name
' box opens a modal name search, and if the shared pPID is set when it closes, the person is
' re-read by PID and, on exactly one match, its CID drives SearchData. SearchData is the central
' loader: it wipes the visit entry area through ClearData, fills identity, age, area and death
' fields from m_person, loads a photo, then runs the allergy, card, service and risk checks and
' enables the per-visit buttons. A person with a missing or unrecognised TYPEAREA is sent to
' frmPersonAdd and reloaded through the same path. CheckCard keeps the insurance-code box and its
' combo in step, and each filter string built here embeds its values through EscapeSqlValue.
Partial Public Class frmService
    Inherits System.Windows.Forms.Form

#Region "Search & SHow"
    Private Sub txtName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ClearData()
                ' The name search runs only when no PID or CID has been entered and SearchForm is
                ' empty; the CID box counts as empty when it holds only underscores and spaces.
                If txtPID.Text = "" And txtPID.Text = "" And
                txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then
                        ' vName is the shared value handed to frmNameSearch, and it is reset to
                        ' empty once the modal dialog closes.
                        vName = txtName.Text
                        Dim fSearch As New frmNameSearch
                        fSearch.ShowDialog()
                        vName = ""
                        ' pPID is read after the dialog returns; an empty value means no person
                        ' was picked, and nothing more happens.
                        If pPID <> "" Then
                            ' Rows with STATUS_AF '8' are excluded. Exactly one remaining row is
                            ' needed before its stored CID is handed to SearchData.
                            Dim dtpt As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & EscapeSqlValue(pPID) & "' AND STATUS_AF <> '8'")
                            If dtpt.Tables(0).Rows.Count = 1 Then
                                tmpCID = dtpt.Tables(0).Rows(0)("CID").ToString
                                SearchData()
                                cmdService.Focus()
                            ElseIf dtpt.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtLName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ClearData()
                If txtPID.Text = "" And txtPID.Text = "" And
                txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    ' Same flow as the first-name handler, but both vLname and the current first
                    ' name are passed to the search dialog.
                    If txtLName.Text <> "" Then
                        vLname = txtLName.Text
                        vName = txtName.Text
                        Dim fSearch As New frmNameSearch
                        fSearch.ShowDialog()
                        vLname = ""
                        If pPID <> "" Then
                            Dim dtpt As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & EscapeSqlValue(pPID) & "' AND STATUS_AF <> '8'")
                            If dtpt.Tables(0).Rows.Count = 1 Then
                                tmpCID = dtpt.Tables(0).Rows(0)("CID").ToString
                                SearchData()
                                cmdService.Focus()
                            ElseIf dtpt.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                        End If
                        ' Unlike the first-name handler, this one clears pPID after a single match
                        ' or an empty pick. The zero and multiple match branches exit before
                        ' reaching it.
                        pPID = ""
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads one person by tmpCID into the header fields and then runs the dependent lookups. If no
    ''' non-deleted row matches, the form stays in the cleared state left by ClearData.
    ''' </summary>
    Private Sub SearchData()
        ClearData()
        Dim _Title As String = ""
        ' tmpCID holds the CID exactly as stored, as read from a person row, so it is matched raw
        ' here and only passed through Decode for display.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & EscapeSqlValue(tmpCID) & "' AND STATUS_AF <> '8'")
        If ds.Tables(0).Rows.Count > 0 Then
            Me.BackColor = System.Drawing.SystemColors.Control
            cmdRight.Enabled = True
            tmpHEIGHT = "0"
            txtPID.Text = ds.Tables(0).Rows(0)("PID").ToString
            ' Copying the PID into pPID keeps the shared value in step with the loaded person, so
            ' chkTypeArea can re-query the same person.
            pPID = txtPID.Text
            hHID = ds.Tables(0).Rows(0)("HID").ToString
            If Not IsDBNull(ds.Tables(0).Rows(0)("HN")) Then
                txtHN.Text = ds.Tables(0).Rows(0)("HN").ToString
            Else
                txtHN.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("CID")) Then
                txtCID.Text = Decode(ds.Tables(0).Rows(0)("CID")).ToString
            Else
                txtCID.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("PRENAME")) Then
                _Title = ds.Tables(0).Rows(0)("PRENAME").ToString
                _Title = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(_Title)
                tmpTitle = _Title
            Else
                _Title = Nothing
                tmpTitle = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("NAME")) Then
                ' The display name is the looked-up title followed by the decoded first name,
                ' while tmpFName keeps the name without the title.
                txtName.Text = _Title & Decode(ds.Tables(0).Rows(0)("NAME")).ToString
                tmpFName = Decode(ds.Tables(0).Rows(0)("NAME")).ToString
            Else
                txtName.Text = ""
                tmpFName = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("LNAME")) Then
                txtLName.Text = Decode(ds.Tables(0).Rows(0)("LNAME")).ToString
                tmpLNmae = Decode(ds.Tables(0).Rows(0)("LNAME")).ToString
            Else
                txtLName.Text = ""
                tmpLNmae = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("SEX")) Then
                tmpSex = ds.Tables(0).Rows(0)("SEX").ToString
                ' Only SEX values "1" and "2" produce a label. Any other non-null value leaves
                ' txtSex as ClearData did not touch it and keeps the raw code in tmpSex.
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"

                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
                tmpSex = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("BIRTH")) And ds.Tables(0).Rows(0)("BIRTH") <> "" Then
                ' BIRTH is read as yyyyMMdd with 543 added to the year, so "19900115" becomes
                ' "25330115". The string needs at least eight characters.
                tmpDOB = (CDbl(ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                ' The result is parsed with the current culture. Under a Buddhist-era calendar,
                ' 2533 maps back to 1990; under a Gregorian one the date lands in the future, and
                ' the age branch below shows the invalid-date text.
                Dim bDay As Date = Date.ParseExact(tmpDOB, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                If CheckDate(bDay.ToString("dd/MM/yyyy")) = True Then
                    txtBIRTH.Text = Date.ParseExact(tmpDOB, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Dim birthDate As Date = Date.ParseExact(tmpDOB, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                    Dim yearsDiff As Integer = 0
                    Dim monthsDiff As Integer = 0
                    Dim daysDiff As Integer = 0
                    Dim Age As String = Nothing
                    If birthDate < DateTime.Now Then
                        Dim AgeTime As TimeSpan = DateTime.Now - birthDate
                        ' Building a DateTime from the elapsed ticks counts from 1 January of year
                        ' 1, so subtracting one from year, month and day gives an approximate age.
                        ' For example, 400 days gives 5 February of year 2, shown as 1 year 1
                        ' month 4 days.
                        Dim dt As New DateTime(AgeTime.Ticks)
                        yearsDiff = dt.Year - 1
                        monthsDiff = dt.Month - 1
                        daysDiff = dt.Day - 1
                        txtAGE.Text = yearsDiff.ToString & " ปี " & monthsDiff.ToString & " เดือน " & daysDiff.ToString & " วัน "
                        tmpAge = yearsDiff.ToString
                        tmpAgeM = monthsDiff.ToString
                        tmpAgeD = daysDiff.ToString
                        ' tmpAge is a string compared with a number, so VB converts it
                        ' numerically. Panel2 is shown only for ages of 3 years or more.
                        If tmpAge > 2 Then
                            Panel2.Visible = True
                        Else
                            Panel2.Visible = False
                        End If
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH.Text = Nothing
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("TYPEAREA")) Then
                tmpTypeArea = ds.Tables(0).Rows(0)("TYPEAREA").ToString
                ' TYPEAREA codes 1 to 5 are accepted, and only 4 is labelled as outside the area
                ' of responsibility. Any other value, or a null, is blanked and handled by
                ' chkTypeArea.
                If ds.Tables(0).Rows(0)("TYPEAREA") = "1" Or ds.Tables(0).Rows(0)("TYPEAREA") = "2" Or ds.Tables(0).Rows(0)("TYPEAREA") = "3" Or ds.Tables(0).Rows(0)("TYPEAREA") = "4" Or ds.Tables(0).Rows(0)("TYPEAREA") = "5" Then
                    If tmpTypeArea = "4" Then
                        Label44.ForeColor = Color.Crimson
                        Label44.Text = "บุคคลนอกเขตรับผิดชอบ"
                    Else
                        Label44.ForeColor = Color.Blue
                        Label44.Text = "บุคคลในเขตรับผิดชอบ"
                    End If
                Else
                    tmpTypeArea = ""
                    chkTypeArea()
                End If
            Else
                tmpTypeArea = ""
                chkTypeArea()
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("DISCHARGE")) Then
                ' Any DISCHARGE other than "9" marks the person as dead. A null DISCHARGE leaves
                ' tmpDEATH unchanged and lblDeath hidden by ClearData.
                If ds.Tables(0).Rows(0)("DISCHARGE") <> "9" Then
                    tmpDEATH = True
                    lblDeath.Visible = True
                Else
                    tmpDEATH = False
                    lblDeath.Visible = False
                End If
            End If
            lblAddress.Text = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(txtPID.Text) & "      " & "โทรศัพท์ : " & ClsBusiness.Lc_Business.SELECT_NAME_TEL(txtPID.Text)
            ' When vImage is "0", photos come from the PicPer folder. The lookup order is PID.png,
            ' PID.jpg, CID.png, then CID.jpg with spaces stripped, and finally a man or woman
            ' placeholder chosen by SEX. Otherwise the photo is read from the database.
            If vImage = "0" Then
                If System.IO.File.Exists(PicPer & txtPID.Text & ".png") = True Then
                    Me.PictureBox1.Image = System.Drawing.Bitmap.FromFile(PicPer & txtPID.Text & ".png")
                ElseIf System.IO.File.Exists(PicPer & txtPID.Text & ".jpg") = True Then
                    Me.PictureBox1.Image = System.Drawing.Bitmap.FromFile(PicPer & txtPID.Text & ".jpg")
                ElseIf System.IO.File.Exists(PicPer & txtCID.Text & ".png") = True Then
                    Me.PictureBox1.Image = System.Drawing.Bitmap.FromFile(PicPer & txtCID.Text & ".png")
                ElseIf System.IO.File.Exists(PicPer & txtCID.Text.Replace(" ", "") & ".jpg") = True Then
                    Me.PictureBox1.Image = System.Drawing.Bitmap.FromFile(PicPer & txtCID.Text.Replace(" ", "") & ".jpg")
                ElseIf ds.Tables(0).Rows(0)("SEX") = "1" Then
                    Me.PictureBox1.Image = System.Drawing.Bitmap.FromFile(PicPer & "man.png")
                Else
                    Me.PictureBox1.Image = System.Drawing.Bitmap.FromFile(PicPer & "woman.png")
                End If
            Else
                ShowImage()
            End If

            Me.BackColor = System.Drawing.SystemColors.Control

            ' These lookups run only after txtPID and txtCID are filled, because they read the
            ' person's identifiers from the form.
            DrugAllergySearch()
            CardSearch()
            ServiceSearch()
            CheckChronic2()
            cmdService.Focus()
            ' SearchData re-enables only the service and programme buttons. Save, new service,
            ' print and appointment buttons stay disabled as ClearData left them.
            cmdService.Enabled = True
            cmdDetail.Enabled = True
            cmdEPI.Enabled = True
            cmdFP.Enabled = True
            cmdAnc.Enabled = True
            cmdPostnatal.Enabled = True
            cmdNutrition.Enabled = True
            cmdSurveillance.Enabled = True
            cmdNCDSCREEN.Enabled = True
            cmdChronicFU.Enabled = True
            cmdDental.Enabled = True
            cmdSpecialPP.Enabled = True
            cmdComServ.Enabled = True
            cmdChecklist.Enabled = True
            CheckCVD()
            CheckSmoke()
            CheckDrink()
        End If
    End Sub

    ''' <summary>
    ''' Reads the person's photo bytes from m_image_person, keyed by the displayed CID text. If any
    ''' photo row exists, a failure to decode it leaves the picture box unchanged. With no row, a
    ''' placeholder is chosen by tmpSex, where anything but "1" gives the woman image.
    ''' </summary>
    Private Sub ShowImage()
        Dim dsImg As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & EscapeSqlValue(txtCID.Text) & "'")
        If dsImg.Tables(0).Rows.Count > 0 Then
            Try
                Dim bytImg As Byte() = DirectCast(dsImg.Tables(0).Rows(0)("IMG"), Byte())
                Dim ms As New System.IO.MemoryStream(bytImg)
                Dim Img As Image = Image.FromStream(ms)
                Me.PictureBox1.Image() = Img
                ' The stream is closed right after the image is built from it, and the image is
                ' kept in the picture box.
                ms.Close()

            Catch ex As Exception

            End Try
        Else
            If tmpSex = "1" Then
                Me.PictureBox1.Image = System.Drawing.Bitmap.FromFile(PicPer & "man.png")
            Else
                Me.PictureBox1.Image = System.Drawing.Bitmap.FromFile(PicPer & "woman.png")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs only when tmpTypeArea has been blanked. It opens frmPersonAdd so the record can be
    ''' corrected, then re-reads the person by pPID.
    ''' </summary>
    Private Sub chkTypeArea()
        If tmpTypeArea = "" Then
            MessageBox.Show("บุคคลรายนี้ยังไม่มีการกำหนดสถานะบุคคลหรืออาจกำหนดไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Dim fPerson As New frmPersonAdd()
            fPerson.ShowDialog()
            Dim dtpt As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & EscapeSqlValue(pPID) & "' AND STATUS_AF <> '8'")
            If dtpt.Tables(0).Rows.Count = 1 Then
                tmpCID = dtpt.Tables(0).Rows(0)("CID").ToString
                ' This calls back into SearchData, so the prompt repeats until the record has a
                ' TYPEAREA from 1 to 5 or the lookup stops finding exactly one row. After it
                ' returns, the outer SearchData carries on with its remaining steps.
                SearchData()
                cmdService.Focus()
            ElseIf dtpt.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Else

        End If
    End Sub

    Private Sub txtINSTYPE_NEW_KeyDown(sender As Object, e As KeyEventArgs) Handles txtINSTYPE_NEW.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckCard()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtINSTYPE_NEW_Leave(sender As System.Object, e As System.EventArgs) Handles txtINSTYPE_NEW.Leave
        CheckCard()
    End Sub

    Private Sub cboINSTYPE_NEW_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboINSTYPE_NEW.SelectionChangeCommitted
        ' The combo's value is copied into the text box first, so CheckCard validates the chosen
        ' code the same way as a typed one.
        txtINSTYPE_NEW.Text = cboINSTYPE_NEW.SelectedValue.ToString
        CheckCard()
    End Sub

    ''' <summary>
    ''' Colours the insurance-code box light yellow when the code is non-blank and accepted by
    ''' CheckINSTYPE_NEW, and light pink otherwise. A valid typed code also moves the combo to that
    ''' entry.
    ''' </summary>
    Private Sub CheckCard()
        If txtINSTYPE_NEW.Text = Nothing Then
            txtINSTYPE_NEW.BackColor = Color.LightPink
        Else
            If txtINSTYPE_NEW.Text.Replace("_", "") <> "" And CheckINSTYPE_NEW(txtINSTYPE_NEW.Text) = True Then
                txtINSTYPE_NEW.BackColor = Color.FromArgb(255, 255, 128)
                cboINSTYPE_NEW.SelectedValue = txtINSTYPE_NEW.Text
            Else
                txtINSTYPE_NEW.BackColor = Color.LightPink
            End If
        End If

        ' With vCSMBS set to "1", Panel4 is shown only for codes starting with "1". With any other
        ' setting, the panel's visibility is left as it was.
        If vCSMBS = "1" Then
            If txtINSTYPE_NEW.Text.StartsWith("1") Then
                Panel4.Visible = True
            Else
                Panel4.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets every visit-entry field, list and flag to its blank or zero default before a new
    ''' person is loaded. Of the buttons it sets, only cmdDrugDel is enabled, and SearchData turns
    ''' the others back on selectively.
    ''' </summary>
    Private Sub ClearData()
        cmdDrugDel.Enabled = True
        cmdDental2.Enabled = False
        txtVerCODE.Text = ""
        txtCHIEFCOMP.Text = ""
        txtBTEMP.Text = "0.0"
        txtSBP.Text = "0"
        txtDBP.Text = "0"
        txtSBP2.Text = "0"
        txtDBP2.Text = "0"
        txtPR.Text = "0"
        txtRR.Text = "0"
        txtWEIGHT.Text = "0.0"
        txtHEIGHT.Text = "0"
        txtWAIST_CM.Text = "0"
        txtHEADCIRCUM.Text = "0"
        txtPDx.Text = ""
        txtPDxDesc.Text = ""
        txtSDx.Text = ""
        txtSdxDesc.Text = ""
        ListView5.Items.Clear()
        ListView5.Visible = False
        ListView6.Items.Clear()
        ListView6.Visible = False
        txtPROCEDCODE.Text = ""
        txtProcedDesc.Text = ""
        txtSERVICEPRICE.Text = "0.00"
        txtProcedPAY.Text = "0.00"
        ' The second provider defaults to the main provider, and the combo is synced to that code.
        txtPROVIDER2.Text = txtPROVIDER.Text
        cboPROVIDER2.SelectedValue = txtPROVIDER2.Text
        ListView7.Items.Clear()
        ListView7.Visible = False
        txtSumPrice.Text = "0.00"
        txtDNAME.Text = ""

        txtPayAmount.Text = "0"
        lblDrugPrice.Text = "0.00"
        txtDrugPAY.Text = "0.00"
        txtSunDrugPrice.Text = "0.00"
        ListView8.Items.Clear()
        ListView8.Visible = False
        txtLABCODE.Text = ""
        txtLAB.Text = ""
        lblLabPrice.Text = "0.00"
        txtLABPAY.Text = "0.00"
        txtLABRESULT.Text = "0.00"
        txtSumLabPrice.Text = "0.00"
        ListView11.Items.Clear()
        ListView11.Visible = False
        txtOther.Text = ""
        txtOtherName.Text = ""
        lblOtherPrice.Text = "0.00"
        txtOtherPay.Text = "0.00"
        txtSumOtherPrice.Text = "0.00"
        ListView12.Items.Clear()
        ListView12.Visible = False
        lblSumPriceAll.Text = "0.00"
        lblSumPayAll.Text = "0.00"
        txtACTUALPAY.Text = "0.00"
        txtTYPEOUT.Text = ""
        PanelReferOut.Visible = False
        txtREFEROUTHOSP.Text = ""
        ListView2.Items.Clear()
        ListView3.Items.Clear()
        ListView4.Items.Clear()
        ListView9.Items.Clear()
        ListView10.Items.Clear()
        ListView13.Items.Clear()
        cmdSave.Enabled = False
        cmdNewService.Enabled = False
        cmdPrintDrug.Enabled = False
        cmdPrintMoney.Enabled = False
        cmdMedCer.Enabled = False
        cmdAppoint.Enabled = False
        cmdEPI.Enabled = False
        cmdFP.Enabled = False
        cmdAnc.Enabled = False
        cmdPostnatal.Enabled = False
        cmdNutrition.Enabled = False
        cmdSurveillance.Enabled = False
        cmdNCDSCREEN.Enabled = False
        cmdChronicFU.Enabled = False
        cmdDental.Enabled = False
        cmdSpecialPP.Enabled = False
        cmdComServ.Enabled = False
        cmdChecklist.Enabled = False
        cmdRight.Enabled = False
        txtCHIEFCOMP.Enabled = False
        tmpDRUG_UPDAE = False
        optServPlace1.Checked = True
        txtDrug_Remark.Text = ""
        txtDx_Remark.Text = ""
        cmdLableLab.Enabled = False
        cmdThaiRefer.Visible = False
        lblDeath.Visible = False
        Label98.Text = "CVD risk"
        Label98.BackColor = SystemColors.Control
        Label95.ForeColor = Color.Black
        txtPID.Enabled = True
        Label97.Text = ""
        PanelPingpong.BackColor = SystemColors.Control

        ' The examination fields all start at "3" and the vision, bill and result fields at empty,
        ' so each newly loaded person starts from the same defaults.
        sHEENT = "3"
        sHEART = "3"
        sLUNG = "3"
        sAB = "3"
        sExt = "3"
        sNeuro = "3"

        sVAleft = ""
        sVARight = ""
        sBILL_BOOK = ""
        sBILL_NO = ""
        sExResult = ""
        sDxResult = ""
        sVAleft = ""
        sVARight = ""
        sVAUnit = ""
        STATUS_NHSO.Text = ""
    End Sub

    ''' <summary>
    ''' Any non-deleted allergy row for the PID turns the banner crimson and sets tmpDrugAllergy.
    ''' Otherwise the banner is green and the flag is cleared.
    ''' </summary>
    Private Sub DrugAllergySearch()
        Dim dtAllergy As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_drugallergy", "WHERE PID = '" & EscapeSqlValue(txtPID.Text) & "' AND STATUS_AF <> '8' ORDER BY ROWID DESC")
        If dtAllergy.Tables(0).Rows.Count > 0 Then
            lblDrugAllergy.BackColor = Color.Crimson
            lblDrugAllergy.Text = "มีประวัติแพ้ยาหรือการแพ้อื่นๆ (คลิกเพื่อดู)"
            tmpDrugAllergy = True
        Else
            lblDrugAllergy.BackColor = Color.SeaGreen
            lblDrugAllergy.Text = "ไม่มีประวัติแพ้ยาหรือการแพ้อื่นๆ"
            tmpDrugAllergy = False
        End If
        ' A non-empty allergy remark for the PID forces the banner visible. Nothing here hides it
        ' when there is none.
        Dim dsRemark As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("n_drugallergy_remark", " WHERE PID = '" & EscapeSqlValue(txtPID.Text) & "' AND RX_REMARK <> '' ")
        If dsRemark.Tables(0).Rows.Count > 0 Then
            lblDrugAllergy.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Prepares a value for embedding inside single quotes in a filter string. Nothing becomes "",
    ''' backslashes are doubled first and single quotes second, so O'Neil becomes O''Neil and a\b
    ''' becomes a\\b.
    ''' </summary>
    Private Shared Function EscapeSqlValue(value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

#End Region

End Class
