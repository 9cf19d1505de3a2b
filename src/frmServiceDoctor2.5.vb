Imports System.IO

Partial Public Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form

    Private Sub cmdServiceQueue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdServiceQueue.Click
        qSEQ = "" 'CLEAR DATA

        Dim frm As New frmQueueSearch
        frm.ShowDialog()
        If qSEQ <> "" Then
            Dim dts As New DataSet
            Dim dtp As New DataSet
            Dim dta As New DataSet
            dts = ClsBusiness.Lc_Business.SELECT_DATA("m_service_queue", "WHERE SEQ = '" & qSEQ & "'")
            If dts.Tables(0).Rows.Count = 1 Then
                tmpPID = dts.Tables(0).Rows(0)("PID")


                dtp = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & tmpPID & "'  AND STATUS_AF <> '8'")

                If dtp.Tables(0).Rows.Count = 1 Then
                    tmpCID = dtp.Tables(0).Rows(0)("CID").ToString()
                    SearchData()
                    txtCHIEFCOMP.Text = ClsBusiness.Lc_Business.SELECT_NAME_APTYPE(apAPTYPE)
                ElseIf dtp.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                Service()

                txtCHIEFCOMP.Text = dts.Tables(0).Rows(0)("CHIEFCOMP")
                txtBTEMP.Text = dts.Tables(0).Rows(0)("BTEMP")
                txtSBP.Text = dts.Tables(0).Rows(0)("SBP")
                txtDBP.Text = dts.Tables(0).Rows(0)("DBP")
                txtSBP2.Text = dts.Tables(0).Rows(0)("SBP2")
                txtDBP2.Text = dts.Tables(0).Rows(0)("DBP2")

                txtPR.Text = dts.Tables(0).Rows(0)("PR")
                txtRR.Text = dts.Tables(0).Rows(0)("RR")
                txtWEIGHT.Text = dts.Tables(0).Rows(0)("WEIGHT")
                txtHEIGHT.Text = dts.Tables(0).Rows(0)("HEIGHT")
                txtWAIST_CM.Text = dts.Tables(0).Rows(0)("WAIST_CM")
                txtHEADCIRCUM.Text = dts.Tables(0).Rows(0)("HEADCIRCUM")

                txtTYPEIN.Text = dts.Tables(0).Rows(0)("TYPEIN")
                sREFERINHOSP = dts.Tables(0).Rows(0)("REFERINHOSP")
                sCAUSEIN = dts.Tables(0).Rows(0)("CAUSEIN")
                sREFERNO = dts.Tables(0).Rows(0)("REFERNO")

                If IsDBNull(dts.Tables(0).Rows(0)("LOCATION")) = False Then
                    If dts.Tables(0).Rows(0)("LOCATION") = "1" Then
                        txtTIME_SERV.Text = dts.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(8, 6)
                    End If
                End If
                ' -------------------- ประเภทการใช้สิทธิ --------------------------
                Label44.Text = "ใช้สิทธิ : " & ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(dts.Tables(0).Rows(0)("INSTYPE"))
                ' -------------------- ประเภทการใช้สิทธิ --------------------------


                txtPI.Text = dts.Tables(0).Rows(0)("PI")
                If IsDBNull(dts.Tables(0).Rows(0)("CLINIC")) = False Then
                    If dts.Tables(0).Rows(0)("CLINIC") = "" Then
                        txtCLINIC.Text = "00000"
                    Else
                        txtCLINIC.Text = dts.Tables(0).Rows(0)("CLINIC")
                    End If
                Else
                    txtCLINIC.Text = "00000"
                End If


                If sREFERINHOSP <> "" Then
                    chkREFERIN.Checked = True
                Else
                    chkREFERIN.Checked = False
                End If


                dta = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_accident", " WHERE QNO = '" & qSEQ & "'")
                If dta.Tables(0).Rows.Count > 0 Then
                    acDATETIME_AE = dta.Tables(0).Rows(0)("DATETIME_AE")
                    acAETYPE = dta.Tables(0).Rows(0)("AETYPE")
                    acAEPLACE = dta.Tables(0).Rows(0)("AEPLACE")
                    acTYPEIN_AE = dta.Tables(0).Rows(0)("TYPEIN_AE")
                    acTRAFFIC = dta.Tables(0).Rows(0)("TRAFFIC")
                    acVEHICLE = dta.Tables(0).Rows(0)("VEHICLE")
                    acALCOHOL = dta.Tables(0).Rows(0)("ALCOHOL")
                    acNACROTIC_DRUG = dta.Tables(0).Rows(0)("NACROTIC_DRUG")
                    acBELT = dta.Tables(0).Rows(0)("BELT")
                    acHELMET = dta.Tables(0).Rows(0)("HELMET")
                    acAIRWAY = dta.Tables(0).Rows(0)("AIRWAY")
                    acSTOPBLEED = dta.Tables(0).Rows(0)("STOPBLEED")
                    acSPLINT = dta.Tables(0).Rows(0)("SPLINT")
                    acFLUID = dta.Tables(0).Rows(0)("FLUID")
                    acURGENCY = dta.Tables(0).Rows(0)("URGENCY")
                    acCOMA_EYE = dta.Tables(0).Rows(0)("COMA_EYE")
                    acCOMA_SPEAK = dta.Tables(0).Rows(0)("COMA_SPEAK")
                    acCOMA_MOVEMENT = dta.Tables(0).Rows(0)("COMA_MOVEMENT")
                End If

                '-------------------------------ส่วนค้นหาค่า BMI-------------------------------
                Dim iLab As Double = 0 ' Labทั้งหมด
                Dim n As Integer
                Dim ds As DataSet

                ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " n_labfu_q ", " WHERE SEQ = '" & qSEQ & "' AND PID = '" & tmpPID & "'")
                If ds.Tables(0).Rows.Count > 0 Then
                    DisplayDataView9(ds)

                    iLab = 0
                    For n = 0 To ListView9.Items.Count - 1
                        iLab = iLab + CDbl(ListView9.Items(n).SubItems(2).Text)
                    Next
                    txtSumLabPrice.Text = iLab.ToString("#,##0.00")
                Else
                    ListView9.Items.Clear()
                End If

                BMI()
                CheckPingPong()
                '-------------------------------ส่วนค้นหาค่า BMI-------------------------------

                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service_queue", "STATUS = '8'", " SEQ = '" & qSEQ & "' ")
            ElseIf dts.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            Me.BackColor = Color.LightBlue
        Else
            Dim dt As DataSet
            dt = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "'  AND STATUS_AF <> '8'")

            If dt.Tables(0).Rows.Count = 1 Then
                tmpCID = dt.Tables(0).Rows(0)("CID").ToString()
                SearchData()
            ElseIf dt.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                Exit Sub
            End If

            If sSEQ <> "" Then
                ShowData()
                Me.BackColor = Color.Linen
            End If
        End If
        SearchHI()
        SearchDTX()
        CheckMemmo()

        txtCHIEFCOMP.SelectionStart = txtCHIEFCOMP.Text.Length
        pPID = ""

    End Sub

    Private Sub SearchHI()
        Dim dt As DataSet
        dt = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(PI,'') AS PI,IFNULL(OPER,'') AS OPER", "n_person_health", " WHERE PID = '" & tmpPID & "'")
        If dt.Tables(0).Rows.Count > 0 Then
            txtHI.Text = dt.Tables(0).Rows(0)("PI")
            txtOPER.Text = dt.Tables(0).Rows(0)("OPER")
        End If
    End Sub

    Private Sub SearchDTX()
        Dim dt As DataSet
        dt = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(LABRESULT,'') AS LABRESULT", "n_labfu_q", " WHERE PID = '" & tmpPID & "' AND LAB_CODE = '0531102' AND SEQ = '" & qSEQ & "' ")
        If dt.Tables(0).Rows.Count > 0 Then
            txtDtx.Text = dt.Tables(0).Rows(0)("LABRESULT")
        End If
    End Sub

    Private Sub Service()

        If tmpDEATH = True Then
            MessageBox.Show("ไม่สามารถให้บริการได้ เนื่องจากเสียชีวิตหรือจำหน่ายแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        cmdRxHx.Enabled = True
        tmpUpdate = False
        txtDATE_SERV.Enabled = True
        txtTIME_SERV.Enabled = True
        Call ClearData()

        txtHEIGHT.Text = tmpHEIGHT '---------------คำเตือนในการป้อนน้ำหนักส่วนสูง

        txtCHIEFCOMP.Enabled = True
        sPID = ""
        sSEQ = ""
        sDATE_SERV = ""
        sCLINIC = ""
        sPROVIDER = ""
        sD_UPDATE = ""
        cmdSave.Enabled = True

        ListView2.Items.Clear()
        ListView4.Items.Clear()
        ListView9.Items.Clear()

        TabControl1.SelectedIndex = 0

        txtDATE_SERV.Text = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) + ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        txtTIME_SERV.Text = Date.Now.ToString("HH:mm:ss")

        If CheckDate(Date.ParseExact(tmpDOB, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) Then
            txtBIRTH.Text = Date.ParseExact(tmpDOB, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")

            Dim DOB As Date = Date.ParseExact(tmpDOB, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
            Dim years As Integer = 0
            Dim months As Integer = 0
            Dim days As Integer = 0
            Dim timeDiff As TimeSpan
            Dim dateDiff As Date
            Dim Age As String = Nothing

            If DOB < Date.Now() Then
                timeDiff = Date.Now() - DOB
                dateDiff = New Date(timeDiff.Ticks)
                years = dateDiff.Year - 1
                months = dateDiff.Month - 1
                days = dateDiff.Day - 1
                txtAGE.Text = years.ToString & " ปี " & months.ToString & " เดือน " & days.ToString & " วัน "
                tmpAge = years.ToString
                tmpAgeM = months.ToString
                tmpAgeD = days.ToString
            Else
                txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
            End If
        Else
            txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
        End If
        '-------------------- เปลี่ยน KeyBoard เป็นภาษาไทย-------------------------
        Dim hex As String = "TH-TH"
        Dim culture As New System.Globalization.CultureInfo(hex)
        InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(culture)
        txtCHIEFCOMP.Select()
        '-------------------- เปลี่ยน KeyBoard เป็นภาษาไทย-------------------------
    End Sub

    Private Sub SearchData()

        ClearData()


        Dim sDid As String = ""
        Dim dt As DataSet
        dt = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & tmpCID & "' AND STATUS_AF <> '8'")
        If dt.Tables(0).Rows.Count > 0 Then
            Me.BackColor = SystemColors.Control

            tmpHEIGHT = "0"


            tmpPID = dt.Tables(0).Rows(0)("PID").ToString()
            txtPID.Text = tmpPID
            hHID = dt.Tables(0).Rows(0)("HID").ToString()

            '-----------------------------HN-------------------------------
            If IsDBNull(dt.Tables(0).Rows(0)("HN")) = False Then
                txtHN.Text = dt.Tables(0).Rows(0)("HN").ToString()
            Else
                txtHN.Text = ""
            End If
            '----------------------------HN--------------------------------
            '---------------------------CID---------------------------------
            If IsDBNull(dt.Tables(0).Rows(0)("CID")) = False Then
                txtCID.Text = Decode(dt.Tables(0).Rows(0)("CID")).ToString()
            Else
                txtCID.Text = ""
            End If
            '---------------------------CID---------------------------------
            '----------------------------ชื่อ----------------------------------
            If IsDBNull(dt.Tables(0).Rows(0)("PRENAME")) = False Then
                sDid = dt.Tables(0).Rows(0)("PRENAME").ToString()
                sDid = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(sDid)
                tmpTitle = sDid
            Else
                sDid = vbNullString
                tmpTitle = ""
            End If
            If IsDBNull(dt.Tables(0).Rows(0)("NAME")) = False Then
                txtName.Text = sDid & Decode(dt.Tables(0).Rows(0)("NAME")).ToString()
                tmpFName = Decode(dt.Tables(0).Rows(0)("NAME")).ToString
            Else
                txtName.Text = ""
                tmpFName = ""
            End If
            If IsDBNull(dt.Tables(0).Rows(0)("LNAME")) = False Then
                txtLName.Text = Decode(dt.Tables(0).Rows(0)("LNAME")).ToString()
                tmpLNmae = Decode(dt.Tables(0).Rows(0)("LNAME")).ToString()
            Else
                txtLName.Text = ""
                tmpLNmae = ""
            End If
            If IsDBNull(dt.Tables(0).Rows(0)("SEX")) = False Then
                tmpSex = dt.Tables(0).Rows(0)("SEX").ToString
            Else
                tmpSex = ""
            End If
            '----------------------------ชื่อ---------------------------------

            '------------------------------------- BIRTH------------------------------
            If IsDBNull(dt.Tables(0).Rows(0)("BIRTH")) = False And dt.Tables(0).Rows(0)("BIRTH") <> "" Then
                tmpDOB = (CDbl(dt.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4)) + 543) & dt.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                If CheckDate(Date.ParseExact(tmpDOB, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) Then
                    txtBIRTH.Text = Date.ParseExact(tmpDOB, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    '----------------------------- AGE  --------------------------
                    Dim DOB As Date = Date.ParseExact(tmpDOB, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Dim years As Integer = 0
                    Dim months As Integer = 0
                    Dim days As Integer = 0
                    Dim timeDiff As TimeSpan
                    Dim dateDiff As Date
                    Dim Age As String = Nothing

                    If DOB < Date.Now() Then
                        timeDiff = Date.Now() - DOB
                        dateDiff = New Date(timeDiff.Ticks)
                        years = dateDiff.Year - 1
                        months = dateDiff.Month - 1
                        days = dateDiff.Day - 1
                        txtAGE.Text = years.ToString & " ปี " & months.ToString & " เดือน " & days.ToString & " วัน "
                        tmpAge = years.ToString
                        tmpAgeM = months.ToString
                        tmpAgeD = days.ToString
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
                txtBIRTH.Text = vbNullString
            End If
            '----------------------------- AGE  --------------------------
            '------------------------------------- BIRTH------------------------------
            If IsDBNull(dt.Tables(0).Rows(0)("DISCHARGE")) = False Then
                If dt.Tables(0).Rows(0)("DISCHARGE") <> "9" Then
                    tmpDEATH = True
                Else
                    tmpDEATH = False
                End If
            End If

            '--------------------------ส่วนของการโหลดรูป------------------------------------
            If vImage = "0" Then
                '------------------------------------การแสดงภาพถ่าย-------------------------------------
                If File.Exists(PicPer & txtPID.Text & ".png") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".png")
                ElseIf File.Exists(PicPer & txtPID.Text & ".jpg") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".jpg")
                ElseIf File.Exists(PicPer & txtCID.Text & ".png") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".png")
                ElseIf File.Exists(PicPer & txtCID.Text.Replace(" ", "") & ".jpg") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text.Replace(" ", "") & ".jpg")
                ElseIf dt.Tables(0).Rows(0)("SEX") = "1" Then
                    PictureBox1.Image = Image.FromFile(PicPer & "man.png")
                Else
                    PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
                End If
                '------------------------------------การแสดงภาพถ่าย-------------------------------------
            Else
                Call ShowImage()
            End If
            '--------------------------ส่วนของการโหลดรูป------------------------------------
            Me.BackColor = SystemColors.Control
            DrugAllergySearch()

            CardSearch()

        End If

    End Sub
    Private Sub ShowImage()
        Dim dt As DataSet
        dt = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & txtCID.Text & "'")
        If dt.Tables(0).Rows.Count > 0 Then
            '------------------------------------การแสดงภาพถ่าย-------------------------------------
            Try
                Dim barrImage() As Byte
                barrImage = dt.Tables(0).Rows(0).Item("IMG")
                Dim msImage As MemoryStream = New MemoryStream(barrImage)
                Dim aImage As Image = Image.FromStream(msImage)
                PictureBox1.Image = aImage
                msImage.Close()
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

    Private Sub ClearData()
        cmdDrugDel.Enabled = True
        txtCHIEFCOMP.Text = "" ' อาการนำ
        txtBTEMP.Text = "0.0" '  T 
        txtSBP.Text = "0" ' SBP 
        txtDBP.Text = "0" ' DBP 
        txtSBP2.Text = "0" ' SBP 
        txtDBP2.Text = "0" ' DBP 
        txtPR.Text = "0" ' PR 
        txtRR.Text = "0" ' RR 
        txtWEIGHT.Text = "0.0" '  WEIGHT 
        txtHEIGHT.Text = "0" '  HEIGHT 
        txtWAIST_CM.Text = "0" '  WAIST_CM 
        txtHEADCIRCUM.Text = "0" '  HEADCIRCUM 
        txtPDx.Text = "" ' รหัส PDx ICD 10
        txtPDxDesc.Text = "" ' รหัส PDx ICD 10 Describe
        txtSDx.Text = ""
        txtSdxDesc.Text = ""
        ListView5.Items.Clear()
        ListView5.Visible = False
        ListView6.Items.Clear()
        ListView6.Visible = False

        '-------------------------------------------------------------------------------------ยา
        txtDNAME.Text = "" ' ชื่อยา
        txtDrugAMOUNT.Text = "0" ' จำนวนยา
        lblDrugPrice.Text = "0.00" ' ราคา
        ListView8.Items.Clear()
        ListView8.Visible = False
        '-------------------------------------------------------------------------------------ยา
        '-------------------------------------------------------------------------------------แลป
        ListView2.Items.Clear()
        '-------------------------------------------------------------------------------------แลป
        '-------------------------------------------------------------------------------------ผ่าตัด
        ListView4.Items.Clear()
        '-------------------------------------------------------------------------------------ผ่าตัด
        '-------------------------------------------------------------------------------------ผลตรวจ LAB
        ListView9.Items.Clear()
        '-------------------------------------------------------------------------------------ผลตรวจ LAB
        cmdSave.Enabled = False
        txtCHIEFCOMP.Enabled = False
        tmpDRUG_UPDAE = False

        Label95.ForeColor = Color.Black ''---------------คำเตือนข้อมูลขาดเมื่ออาการนำไม่ได้บันทึก

        sHEENT = ""
        sHEART = ""
        sLUNG = ""
        sAB = ""
        sExt = ""
        sNeuro = ""
        sVAleft = ""
        sVARight = ""

        sBILL_BOOK = ""
        sBILL_NO = ""
        sExResult = ""

    End Sub

End Class
