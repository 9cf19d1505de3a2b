' Loads one person's record by citizen ID into the doctor's service form and prepares the form for
' a new visit. SearchData first calls ClearData, then queries m_person by tmpCID and fills the
' text boxes and the tmp* fields that later code reads: tmpPID, tmpSex, tmpAge, tmpTypeArea and
' tmpDEATH. It then shows the person's picture and runs DrugAllergySearch, CardSearch,
' ServiceSearch, CheckChronic2 and CheckCVD in that order, all keyed on the PID it has just set.
' When TYPEAREA is missing or invalid, chkTypeArea opens frmPersonAdd, reloads the person by pPID
' and calls SearchData again.
Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form


    Private Sub SearchData()
        ' Every load starts from blank service, drug, lab and billing inputs with the save and
        ' print buttons disabled, so nothing from the previous patient is carried into this one.
        ClearData()
        Dim dtPerson As DataSet
        Dim TitleName As String = ""
        ' Rows with STATUS_AF '8' are skipped and only the first matching row is used. With no row
        ' the form stays cleared and cmdService is not enabled by this run.
        dtPerson = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & SqlText(tmpCID) & "' AND STATUS_AF <> '8'")
        If dtPerson.Tables(0).Rows.Count > 0 Then

            BackColor = SystemColors.Control
            tmpHEIGHT = "0"

            txtPID.Text = dtPerson.Tables(0).Rows(0).Item("PID").ToString
            ' tmpPID must be set before the searches at the end, because DrugAllergySearch and
            ' CardSearch filter on tmpPID while ServiceSearch uses txtPID.Text.
            tmpPID = txtPID.Text 'pid
            hHID = dtPerson.Tables(0).Rows(0).Item("HID").ToString

            'HN
            If Not IsDBNull(dtPerson.Tables(0).Rows(0).Item("HN")) Then
                txtHN.Text = dtPerson.Tables(0).Rows(0).Item("HN").ToString
            Else
                txtHN.Text = ""
            End If
            'cid
            If Not IsDBNull(dtPerson.Tables(0).Rows(0).Item("CID")) Then
                ' The stored CID goes through Decode before display. The decoded text is what
                ' ShowImage and the picture file lookup below use.
                txtCID.Text = Decode(dtPerson.Tables(0).Rows(0).Item("CID")).ToString
            Else
                txtCID.Text = ""
            End If
            'ชื่อ-สกุล
            'คำนำหน้า,ชื่อ,นามสกุล
            If Not IsDBNull(dtPerson.Tables(0).Rows(0).Item("PRENAME")) Then
                TitleName = dtPerson.Tables(0).Rows(0).Item("PRENAME").ToString
                ' The PRENAME code is turned into display text and later prefixed to the first
                ' name with no space. When PRENAME is null, TitleName is Nothing and the
                ' concatenation yields just the name.
                TitleName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(TitleName)
                tmpTitle = TitleName
            Else
                TitleName = Nothing
                tmpTitle = ""
            End If
            If Not IsDBNull(dtPerson.Tables(0).Rows(0).Item("NAME")) Then
                txtName.Text = TitleName & Decode(dtPerson.Tables(0).Rows(0).Item("NAME")).ToString
                tmpFName = Decode(dtPerson.Tables(0).Rows(0).Item("NAME")).ToString
            Else
                txtName.Text = ""
                tmpFName = ""
            End If
            If Not IsDBNull(dtPerson.Tables(0).Rows(0).Item("LNAME")) Then
                txtLName.Text = Decode(dtPerson.Tables(0).Rows(0).Item("LNAME")).ToString
                tmpLNmae = Decode(dtPerson.Tables(0).Rows(0).Item("LNAME")).ToString
            Else
                txtLName.Text = ""
                tmpLNmae = ""
            End If

            'เพศ
            If Not IsDBNull(dtPerson.Tables(0).Rows(0).Item("SEX")) Then
                tmpSex = dtPerson.Tables(0).Rows(0).Item("SEX").ToString
                ' Only "1" and "2" set txtSex. Any other value leaves txtSex.Text as it was,
                ' though tmpSex still holds the raw value.
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
                tmpSex = ""
            End If
            'วัน เดือน ปี เกิด และ อายุ
            If (Not IsDBNull(dtPerson.Tables(0).Rows(0).Item("BIRTH"))) AndAlso (dtPerson.Tables(0).Rows(0).Item("BIRTH")) <> "" Then
                ' BIRTH is read as yyyyMMdd and 543 is added to its year. For example "19900315"
                ' becomes 1990 + 543 = 2533 joined with "0315", giving tmpDOB "25330315", which is
                ' then parsed with the current culture.
                tmpDOB = CDbl(dtPerson.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(0, 4)) + 543 & dtPerson.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(4, 4)
                ' CheckDate receives the date as dd/MM/yyyy. Only if it passes are the display
                ' text and the DOB value parsed from the same tmpDOB string.
                If CheckDate(DateTime.ParseExact(tmpDOB, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                    txtBIRTH.Text = DateTime.ParseExact(tmpDOB, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Dim DOB As DateTime = DateTime.ParseExact(tmpDOB, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                    Dim y As Int32 = 0
                    Dim m As Int32 = 0
                    Dim d As Int32 = 0
                    Dim result As String = Nothing
                    ' A birth date that is not before now is reported as invalid, and the age
                    ' fields are not set.
                    If DOB < DateTime.Now Then
                        Dim span As TimeSpan = DateTime.Now - DOB
                        ' The elapsed span is laid onto DateTime's year 1, and one is subtracted
                        ' from each part. For a 400-day span the date is 2 Feb 5 of year 2, giving
                        ' 1 year, 1 month, 4 days.
                        Dim ageDT As New DateTime(span.Ticks)
                        y = ageDT.Year - 1
                        m = ageDT.Month - 1
                        d = ageDT.Day - 1
                        txtAGE.Text = y.ToString & " ปี " & m.ToString & " เดือน " & d.ToString & " วัน "
                        tmpAge = y.ToString
                        tmpAgeM = m.ToString
                        tmpAgeD = d.ToString
                        'ตรวจดูว่า ให้ทำ CVD RISK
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
            'สถานะบุคคล
            If Not IsDBNull(dtPerson.Tables(0).Rows(0).Item("TYPEAREA")) Then
                tmpTypeArea = dtPerson.Tables(0).Rows(0).Item("TYPEAREA").ToString
                ' Only TYPEAREA values "1" to "5" are accepted. "4" gets the crimson label and the
                ' other four get the blue one.
                If dtPerson.Tables(0).Rows(0).Item("TYPEAREA") = "1" Or _
                dtPerson.Tables(0).Rows(0).Item("TYPEAREA") = "2" Or _
                dtPerson.Tables(0).Rows(0).Item("TYPEAREA") = "3" Or _
                dtPerson.Tables(0).Rows(0).Item("TYPEAREA") = "4" Or _
                dtPerson.Tables(0).Rows(0).Item("TYPEAREA") = "5" Then
                    If tmpTypeArea = "4" Then
                        Label44.ForeColor = Color.Crimson
                        Label44.Text = "บุคคลนอกเขตรับผิดชอบ"
                    Else
                        Label44.ForeColor = Color.Blue
                        Label44.Text = "บุคคลในเขตรับผิดชอบ"
                    End If
                Else
                    tmpTypeArea = ""
                    ' chkTypeArea can call SearchData again. When it returns, this run carries on
                    ' with DISCHARGE, the picture and the searches below, so that work is done a
                    ' second time.
                    chkTypeArea()
                End If
            Else
                tmpTypeArea = ""
                chkTypeArea()
            End If

            'สถานะ
            If Not IsDBNull(dtPerson.Tables(0).Rows(0).Item("DISCHARGE")) Then
                ' tmpDEATH becomes True for any DISCHARGE other than "9". A null DISCHARGE leaves
                ' tmpDEATH unchanged.
                If dtPerson.Tables(0).Rows(0).Item("DISCHARGE") <> "9" Then
                    tmpDEATH = True
                Else
                    tmpDEATH = False
                End If
            End If

            'รูป
            If vImage = "0" Then 'รูปสำหรับผู้ป่วยแต่ละรายจะเป็นรูปเดี่ยว
                ' Files are tried in this order: PID.png, PID.jpg, CID.png, then CID with spaces
                ' removed .jpg. The raw SEX column picks man.png for "1" and woman.png otherwise.
                If IO.File.Exists(ModVariable.PicPer & txtPID.Text & ".png") Then
                    PictureBox1.Image = Image.FromFile(ModVariable.PicPer & txtPID.Text & ".png")
                ElseIf IO.File.Exists(ModVariable.PicPer & txtPID.Text & ".jpg") Then
                    PictureBox1.Image = Image.FromFile(ModVariable.PicPer & txtPID.Text & ".jpg")
                ElseIf IO.File.Exists(ModVariable.PicPer & txtCID.Text & ".png") Then
                    PictureBox1.Image = Image.FromFile(ModVariable.PicPer & txtCID.Text & ".png")
                ElseIf IO.File.Exists(ModVariable.PicPer & txtCID.Text.Replace(" ", "") & ".jpg") Then
                    PictureBox1.Image = Image.FromFile(ModVariable.PicPer & txtCID.Text.Replace(" ", "") & ".jpg")
                Else
                    If dtPerson.Tables(0).Rows(0).Item("SEX") = "1" Then
                        PictureBox1.Image = Image.FromFile(PicPer & "man.png")
                    Else
                        PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
                    End If
                End If
            Else
                ' Any vImage value other than "0" loads the picture from the database instead of
                ' the picture folder.
                ShowImage()
            End If
            BackColor = SystemColors.Control
            ' The follow-up searches rely on tmpPID and txtPID.Text set above. cmdService is
            ' enabled only here, so only after a person row was found.
            DrugAllergySearch()
            CardSearch()
            ServiceSearch()
            CheckChronic2()
            cmdService.Focus()
            cmdService.Enabled = True
            CheckCVD()
        End If
    End Sub
    ''' <summary>
    ''' Reads the IMG bytes stored for the decoded CID in txtCID.Text and shows them as the picture.
    ''' If the bytes cannot be turned into an image, the exception is swallowed and the previous
    ''' picture stays. With no row, the default picture is chosen from tmpSex, which SearchData sets
    ''' before calling this.
    ''' </summary>
    Private Sub ShowImage()
        Dim dtImage As DataSet
        dtImage = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & SqlText(txtCID.Text) & "'")
        If dtImage.Tables(0).Rows.Count > 0 Then
            Try
                Dim byteArrayIn As Byte()
                byteArrayIn = DirectCast(dtImage.Tables(0).Rows(0)("IMG"), Byte())
                Dim byteArrayInMs As New IO.MemoryStream(byteArrayIn)
                Dim pImages As Image = Image.FromStream(byteArrayInMs)
                PictureBox1.Image = pImages
                byteArrayInMs.Close()
            Catch ex As Exception
            End Try
        Else
            If tmpSex = "1" Then
                PictureBox1.Image = Image.FromFile(PicPer & "man.png")
            Else
                PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Runs only when tmpTypeArea is empty. It warns the user, opens frmPersonAdd modally and then
    ''' reloads the person so the new status is picked up.
    ''' </summary>
    Private Sub chkTypeArea()
        If tmpTypeArea = "" Then
            MessageBox.Show("บุคคลรายนี้ยังไม่มีการกำหนดสถานะบุคคลหรืออาจกำหนดไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            With New frmPersonAdd
                .ShowDialog()
            End With
            Dim dtPerson As DataSet
            ' This lookup filters on pPID, not tmpPID. Exactly one row is needed; zero or several
            ' rows show a message and stop without reloading.
            dtPerson = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8'")
            If dtPerson.Tables(0).Rows.Count = 1 Then
                ' The raw CID column is stored, not the decoded text, because SearchData matches
                ' tmpCID against the stored CID.
                tmpCID = dtPerson.Tables(0).Rows(0).Item("CID").ToString
                ' If the person still has no valid TYPEAREA, SearchData calls back here and the
                ' warning and dialog repeat.
                SearchData()
                cmdService.Focus()
            ElseIf dtPerson.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Else
        End If
    End Sub
    ''' <summary>
    ''' Resets every service-entry input to its empty or zero default, empties the result lists,
    ''' disables the save and print buttons and clears the exam, bill and exam-result strings.
    ''' SearchData calls it first.
    ''' </summary>
    Private Sub ClearData()


        '***************Service**************************
        cmdDrugDel.Enabled = True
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
        ' The second provider defaults to the main provider, and the combo is synced to it by
        ' SelectedValue.
        txtPROVIDER2.Text = txtPROVIDER.Text
        cboPROVIDER2.SelectedValue = txtPROVIDER2.Text
        ListView7.Items.Clear()
        ListView7.Visible = False
        txtSumPrice.Text = "0.00"
        '***************การจ่ายยา**************************
        txtDNAME.Text = ""
        txtDrugAMOUNT.Text = "0"
        lblDrugPrice.Text = "0.00"
        txtSunDrugPrice.Text = "0.00"
        ListView8.Items.Clear()
        ListView8.Visible = False
        '***************การส่ง Lab**************************
        txtLABCODE.Text = ""
        txtLAB.Text = ""
        lblLabPrice.Text = "0.00"
        txtLABRESULT.Text = "0.00"
        txtSumLabPrice.Text = "0.00"
        ListView11.Items.Clear()
        ListView11.Visible = False
        '***************หัตถการ/สอน/เอกซเรย์/อื่นๆ**************************
        txtOther.Text = ""
        txtOtherName.Text = ""
        lblOtherPrice.Text = "0.00"
        txtSumOtherPrice.Text = "0.00"
        ListView12.Items.Clear()
        ListView12.Visible = False
        '***************ForPatient**************************
        lblSumPriceAll.Text = "0.00" 'รวมค่าใช้จ่ายทั้งหมด
        lblSumPayAll.Text = "0.00" 'รับชำระเงิน รวม
        txtACTUALPAY.Text = "0.00" 'รับชำระเงิน ผู้ป่วย
        txtTYPEOUT.Text = ""
        PanelReferOut.Visible = False
        txtREFEROUTHOSP.Text = ""

        '***************Clear Items**************************
        ListView2.Items.Clear()
        ListView3.Items.Clear()
        ListView4.Items.Clear()
        ListView9.Items.Clear()
        ListView10.Items.Clear()
        ListView13.Items.Clear()
        '***************Clear Items**************************

        cmdSave.Enabled = False
        cmdNewService.Enabled = False
        cmdPrintDrug.Enabled = False
        cmdPrintMoney.Enabled = False
        cmdMedCer.Enabled = False
        cmdAppoint.Enabled = False

        txtCHIEFCOMP.Enabled = False

        ' The drug-update flag is reset so a new visit does not start in drug-update mode.
        tmpDRUG_UPDAE = False

        optServPlace1.Checked = True
        txtDrug_Remark.Text = ""
        txtDx_Remark.Text = ""



        ' The CVD labels return to their neutral look. CheckCVD at the end of SearchData sets them
        ' for the loaded person.
        Label95.ForeColor = Color.Black
        Label98.Text = "CVD risk"
        Label98.BackColor = SystemColors.Control

        sHEENT = ""
        sHEART = ""
        sLUNG = ""
        sAB = ""
        sExt = ""
        sNeuro = ""
        sVAleft = ""
        sVARight = ""

        '**************Bill*****************
        sBILL_BOOK = ""
        sBILL_NO = ""
        '***************Anamai Exam Result**************
        sExResult = ""
    End Sub
    ''' <summary>
    ''' Shows the allergy label when m_drugallergy has any row for tmpPID, or when
    ''' n_drugallergy_remark has any row for txtPID.Text. tmpDrugAllergy reflects only the first
    ''' table, so a remark alone shows the label but leaves tmpDrugAllergy False.
    ''' </summary>
    Private Sub DrugAllergySearch()
        Dim dtDrugallergy As DataSet
        dtDrugallergy = ClsBusiness.Lc_Business.SELECT_DATA("m_drugallergy", "WHERE PID = '" & SqlText(tmpPID) & "' ORDER BY ROWID DESC")
        If dtDrugallergy.Tables(0).Rows.Count > 0 Then
            lblDrugAllergy.Visible = True
            tmpDrugAllergy = True
        Else
            lblDrugAllergy.Visible = False
            tmpDrugAllergy = False
        End If

        Dim dtN_DrugAllergy_Remark As DataSet
        dtN_DrugAllergy_Remark = ClsBusiness.Lc_Business.SELECT_DATA("n_drugallergy_remark", " WHERE PID = '" & SqlText(txtPID.Text) & "'")
        If dtN_DrugAllergy_Remark.Tables(0).Rows.Count > 0 Then
            lblDrugAllergy.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Fills the insurance fields from the first m_card row for tmpPID. The whole body is inside a
    ''' Try with an empty Catch, so any failure stops the filling at that point without a message.
    ''' </summary>
    Private Sub CardSearch()
        Dim dtCard As DataSet

        Try
            dtCard = ClsBusiness.Lc_Business.SELECT_DATA("m_card", "WHERE PID = '" & SqlText(tmpPID) & "'")

            If dtCard.Tables(0).Rows.Count > 0 Then
                If Not IsDBNull(dtCard.Tables(0).Rows(0).Item("INSTYPE_OLD")) Then
                    ' tmpINSTYPE_OLD is kept only in the field and is not shown on the form.
                    tmpINSTYPE_OLD = dtCard.Tables(0).Rows(0).Item("INSTYPE_OLD")
                Else
                    tmpINSTYPE_OLD = ""
                End If
                If Not IsDBNull(dtCard.Tables(0).Rows(0).Item("INSTYPE_NEW")) Then
                    ' The label shows the looked-up name, while the text box, the combo and
                    ' tmpINSTYPE hold the raw code. A null INSTYPE_NEW leaves the text box, the
                    ' combo and tmpINSTYPE unchanged.
                    lblINTYPE_NEW.Text = ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(dtCard.Tables(0).Rows(0).Item("INSTYPE_NEW"))
                    txtINSTYPE_NEW.Text = dtCard.Tables(0).Rows(0).Item("INSTYPE_NEW")
                    cboINSTYPE_NEW.SelectedValue = txtINSTYPE_NEW.Text
                    tmpINSTYPE = txtINSTYPE_NEW.Text
                Else
                    lblINTYPE_NEW.Text = ""
                End If
                'INSID
                If Not IsDBNull(dtCard.Tables(0).Rows(0).Item("INSID")) Then
                    lblINSID.Text = dtCard.Tables(0).Rows(0).Item("INSID")
                    tmpINSID = lblINSID.Text
                Else
                    lblINSID.Text = ""
                    tmpINSID = ""
                End If

                'MAIN
                If Not IsDBNull(dtCard.Tables(0).Rows(0).Item("MAIN")) Then
                    ' MAIN and SUB are shown as hospital names looked up from their codes, while
                    ' tmpMAIN and tmpHSUB keep the codes.
                    lblMAIN.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dtCard.Tables(0).Rows(0).Item("MAIN"))
                    tmpMAIN = dtCard.Tables(0).Rows(0).Item("MAIN")
                Else
                    lblMAIN.Text = ""
                    tmpMAIN = ""
                End If

                'SUB
                If Not IsDBNull(dtCard.Tables(0).Rows(0).Item("SUB")) Then
                    lblSUB.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dtCard.Tables(0).Rows(0).Item("SUB"))
                    tmpHSUB = dtCard.Tables(0).Rows(0).Item("SUB")
                Else
                    lblSUB.Text = ""
                    tmpHSUB = ""
                End If
                'EXPIREDATE
                If Not IsDBNull(dtCard.Tables(0).Rows(0).Item("EXPIREDATE")) And dtCard.Tables(0).Rows(0).Item("EXPIREDATE") <> "" Then
                Else
                End If
            Else
                ' With no card row, the labels are blanked and the type defaults to "9100", synced
                ' to the combo. The tmp insurance fields keep whatever they held before.
                lblINTYPE_NEW.Text = ""
                lblMAIN.Text = ""
                lblINSID.Text = ""

                txtINSTYPE_NEW.Text = "9100"
                cboINSTYPE_NEW.SelectedValue = txtINSTYPE_NEW.Text
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Lists this person's services newest first, by date and then time. The LEFT JOIN on PDX =
    ''' CODE keeps services whose diagnosis code has no match in l_icd10. ClearData does not empty
    ''' ListView1, so the Else branch is what clears it when there are no services.
    ''' </summary>
    Private Sub ServiceSearch()
        Dim dtService As DataSet
        ' STATUS_AF '8' rows are left out here too, as in the person lookup.
        dtService = ClsBusiness.Lc_Business.SELECT_DATA("m_service LEFT JOIN l_icd10 ON(PDX = CODE) ", "WHERE PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC,TIME_SERV DESC")
        If dtService.Tables(0).Rows.Count > 0 Then
            DisplayData(dtService)
        Else
            ListView1.Items.Clear()
        End If
    End Sub


End Class
