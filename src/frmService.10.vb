' Loads a patient into the service form from one of three pickers (home search, appointment list,
' service queue), handles the refer-in and accident sub-dialogs, and validates the principal
' diagnosis code typed into txtPDx. Each picker is a modal form that leaves its result in a shared
' variable (pPID or qSEQ). The handler then reads that value, re-queries m_person for one record
' and calls SearchData. The queue path goes further: it copies vital signs, referral, clinic,
' accident and lab data into the form, calls cmdService_Click, and marks the queue row by setting
' its STATUS to '8'.
Imports System.Data
Imports System.Data.SqlClient
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports System.Data.OleDb
Imports System.Globalization
Imports CaptureNET
Imports WebCam_Capture
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Imaging
Imports System.Drawing.Bitmap


Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The modal search form is expected to leave the chosen PID in pPID; an empty pPID means
    ''' nothing was picked. Exactly one m_person row is required, and rows with STATUS_AF '8' are
    ''' skipped. Zero or several matches show a message and return before pPID is cleared, so those
    ''' paths leave pPID as it was.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(sender As Object, e As EventArgs) Handles cmdSearhFromHome.Click
        Dim frmSearch As New frmSearchPersonFromHome
        frmSearch.ShowDialog()
        If pPID <> "" Then
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "' AND STATUS_AF <> '8'")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If
        pPID = ""
    End Sub

    ''' <summary>
    ''' Same lookup as the home search, but a single match also opens service entry through
    ''' cmdService_Click. It then fills the chief complaint from apAPTYPE and sets the arrival type
    ''' to "2" in both the text box and the combo.
    ''' </summary>
    Private Sub cmdSearchAppoint_Click(sender As Object, e As EventArgs) Handles cmdSearchAppoint.Click
        Dim frmAppoint As New frmAppointShow
        frmAppoint.ShowDialog()
        If pPID <> "" Then
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "' AND STATUS_AF <> '8'")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                SearchData()
                cmdService_Click(cmdService, New System.EventArgs())
                txtCHIEFCOMP.Text = ClsBusiness.Lc_Business.SELECT_NAME_APTYPE(apAPTYPE)
                txtTYPEIN.Text = "2"
                cboTYPEIN.SelectedValue = "2"

            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Else
            ' No patient chosen: focus returns to the search box selected by vPSEARCH ("1" PID,
            ' "2" HN, "3" CID, "4" name); other values move focus nowhere.
            If vPSEARCH = "1" Then
                txtPID.Select()
            ElseIf vPSEARCH = "2" Then
                txtHN.Select()
            ElseIf vPSEARCH = "3" Then
                txtCID.Select()
            ElseIf vPSEARCH = "4" Then
                txtName.Select()
            End If

        End If
        pPID = ""
    End Sub

    ''' <summary>
    ''' Only checking the box opens the refer-in dialog; unchecking it does nothing here. The dialog
    ''' reports its outcome through sREFERIN. True keeps the box checked, sets arrival type "3" and
    ''' shows the edit button; False unchecks it and hides the button.
    ''' </summary>
    Private Sub chkREFERIN_Click(sender As Object, e As EventArgs) Handles chkREFERIN.Click

        If chkREFERIN.Checked = True Then
            Dim frmRerferInP As New frmRerferIn
            frmRerferInP.ShowDialog()
            If sREFERIN = True Then
                chkREFERIN.Checked = True
                txtTYPEIN.Text = "3"
                cboTYPEIN.SelectedValue = "3"
                editRefer.Visible = True
            ElseIf sREFERIN = False Then
                chkREFERIN.Checked = False
                editRefer.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' The accident dialog reports through acACCIDENT; False reverts the checkbox and hides
    ''' editAccident, so a cancelled dialog leaves no accident marked.
    ''' </summary>
    Private Sub chkACCIDENT_Click(sender As Object, e As EventArgs) Handles chkACCIDENT.Click
        If chkACCIDENT.Checked = True Then
            Dim frmACCIDENT As New frmAccident
            frmACCIDENT.ShowDialog()
            If acACCIDENT = True Then
                chkACCIDENT.Checked = True
                editAccident.Visible = True
            ElseIf acACCIDENT = False Then
                chkACCIDENT.Checked = False
                editAccident.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reopens the refer-in dialog without the checkbox guard and applies the same sREFERIN outcome
    ''' as chkREFERIN_Click, so the refer state can also be cleared from here.
    ''' </summary>
    Private Sub editRefer_Click(sender As Object, e As EventArgs) Handles editRefer.Click
        Dim frmRerferInP As New frmRerferIn
        frmRerferInP.ShowDialog()
        If sREFERIN = True Then
            chkREFERIN.Checked = True
            txtTYPEIN.Text = "3"
            cboTYPEIN.SelectedValue = "3"
            editRefer.Visible = True
        ElseIf sREFERIN = False Then
            chkREFERIN.Checked = False
            editRefer.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same outcome handling as chkACCIDENT_Click, without requiring the box to be checked first.
    ''' </summary>
    Private Sub editAccident_Click(sender As Object, e As EventArgs) Handles editAccident.Click
        Dim frmACCIDENT As New frmAccident
        frmACCIDENT.ShowDialog()
        If acACCIDENT = True Then
            chkACCIDENT.Checked = True
            editAccident.Visible = True
        ElseIf acACCIDENT = False Then
            chkACCIDENT.Checked = False
            editAccident.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' qSEQ is cleared before the dialog, so a non-empty value afterwards can only have come from
    ''' this dialog. svPI and svCC are reset so that values from a previous patient do not carry
    ''' over.
    ''' </summary>
    Private Sub cmdServiceQueue_Click(sender As Object, e As EventArgs) Handles cmdServiceQueue.Click
        qSEQ = ""
        Dim frmQueueSearchP As New frmQueueSearch
        frmQueueSearchP.ShowDialog()
        If qSEQ <> "" Then
            Dim sum As Double = 0.0
            svPI = ""
            svCC = ""
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_service_queue", "WHERE SEQ = '" & MySqlHelper.EscapeString(qSEQ) & "'")
            If ds.Tables(0).Rows.Count = 1 Then
                ' The queue row supplies the PID; the patient must still resolve to exactly one
                ' m_person row that is not STATUS_AF '8' before any queue data is copied into the
                ' form.
                pPID = ds.Tables(0).Rows(0)("PID")
                Dim dsp As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "'  AND STATUS_AF <> '8'")
                If dsp.Tables(0).Rows.Count = 1 Then
                    tmpCID = dsp.Tables(0).Rows(0)("CID").ToString
                    SearchData()
                    txtCHIEFCOMP.Text = ClsBusiness.Lc_Business.SELECT_NAME_APTYPE(apAPTYPE)
                ElseIf dsp.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                ' Overwrites the chief complaint just set from apAPTYPE, so the text stored on the
                ' queue row is what finally shows.
                txtCHIEFCOMP.Text = ds.Tables(0).Rows(0)("CHIEFCOMP")

                txtBTEMP.Text = ds.Tables(0).Rows(0)("BTEMP")
                txtSBP.Text = ds.Tables(0).Rows(0)("SBP")
                txtDBP.Text = ds.Tables(0).Rows(0)("DBP")
                txtSBP2.Text = ds.Tables(0).Rows(0)("SBP2")
                txtDBP2.Text = ds.Tables(0).Rows(0)("DBP2")
                txtPR.Text = ds.Tables(0).Rows(0)("PR")
                txtRR.Text = ds.Tables(0).Rows(0)("RR")
                txtWEIGHT.Text = ds.Tables(0).Rows(0)("WEIGHT")
                txtHEIGHT.Text = ds.Tables(0).Rows(0)("HEIGHT")
                txtWAIST_CM.Text = ds.Tables(0).Rows(0)("WAIST_CM")
                txtHEADCIRCUM.Text = ds.Tables(0).Rows(0)("HEADCIRCUM")
                txtTYPEIN.Text = ds.Tables(0).Rows(0)("TYPEIN")
                If IsDBNull(ds.Tables(0).Rows(0)("LOCATION")) = False Then
                    If ds.Tables(0).Rows(0)("LOCATION") = "1" Then
                        ' Only when LOCATION is "1": D_UPDATE is converted to text and the six
                        ' characters from index 8 become the service time. A 14-digit value yields
                        ' its last six digits.
                        txtTIME_SERV.Text = ds.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(8, 6)
                    End If


                End If
                If IsDBNull(ds.Tables(0).Rows(0)("PI")) = False Then
                    svPI = ds.Tables(0).Rows(0)("PI")
                End If
                If IsDBNull(ds.Tables(0).Rows(0)("PROVIDER")) = False Then
                    vPROVIDER_ID_SEND = ds.Tables(0).Rows(0)("PROVIDER")
                End If

                ' The combo is synced after txtTYPEIN is filled, so the visible arrival type
                ' matches the queue row.
                cboTYPEIN.SelectedValue = txtTYPEIN.Text
                sREFERINHOSP = ds.Tables(0).Rows(0)("REFERINHOSP")
                sCAUSEIN = ds.Tables(0).Rows(0)("CAUSEIN")
                sREFERNO = ds.Tables(0).Rows(0)("REFERNO")


                ' A NULL or empty CLINIC both fall back to "00000", so the clinic combo always
                ' receives a value.
                If IsDBNull(ds.Tables(0).Rows(0)("CLINIC")) = False Then
                    If ds.Tables(0).Rows(0)("CLINIC") = "" Then
                        txtCLINIC.Text = "00000"
                        cboCILNIC.SelectedValue = txtCLINIC.Text
                    Else

                        txtCLINIC.Text = ds.Tables(0).Rows(0)("CLINIC")
                        cboCILNIC.SelectedValue = txtCLINIC.Text
                    End If

                Else
                    txtCLINIC.Text = "00000"
                    cboCILNIC.SelectedValue = txtCLINIC.Text
                End If
                ' A non-empty REFERINHOSP marks the visit as referred in. It checks the box, shows
                ' the edit button and highlights it in orange without opening the dialog;
                ' otherwise the box is reset to the default colour.
                If sREFERINHOSP <> "" Then
                    chkREFERIN.Checked = True
                    editRefer.Visible = True
                    chkREFERIN.BackColor = Color.Orange
                Else
                    chkREFERIN.Checked = False
                    editRefer.Visible = False
                    chkREFERIN.BackColor = SystemColors.Control
                End If

                ' Accident details are keyed by the queue sequence (QNO = qSEQ). Only the first
                ' row is read into the ac* variables that frmAccident shares. When there is no
                ' row, the accident checkbox is cleared.
                Dim dsacc As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_accident", " WHERE QNO = '" & MySqlHelper.EscapeString(qSEQ) & "'")
                If dsacc.Tables(0).Rows.Count > 0 Then
                    acDATETIME_AE = dsacc.Tables(0).Rows(0)("DATETIME_AE")
                    acAETYPE = dsacc.Tables(0).Rows(0)("AETYPE")
                    acAEPLACE = dsacc.Tables(0).Rows(0)("AEPLACE")
                    acTYPEIN_AE = dsacc.Tables(0).Rows(0)("TYPEIN_AE")
                    acTRAFFIC = dsacc.Tables(0).Rows(0)("TRAFFIC")
                    acVEHICLE = dsacc.Tables(0).Rows(0)("VEHICLE")
                    acALCOHOL = dsacc.Tables(0).Rows(0)("ALCOHOL")
                    acNACROTIC_DRUG = dsacc.Tables(0).Rows(0)("NACROTIC_DRUG")
                    acBELT = dsacc.Tables(0).Rows(0)("BELT")
                    acHELMET = dsacc.Tables(0).Rows(0)("HELMET")
                    acAIRWAY = dsacc.Tables(0).Rows(0)("AIRWAY")
                    acSTOPBLEED = dsacc.Tables(0).Rows(0)("STOPBLEED")
                    acSPLINT = dsacc.Tables(0).Rows(0)("SPLINT")
                    acFLUID = dsacc.Tables(0).Rows(0)("FLUID")
                    acURGENCY = dsacc.Tables(0).Rows(0)("URGENCY")
                    acCOMA_EYE = dsacc.Tables(0).Rows(0)("COMA_EYE")
                    acCOMA_SPEAK = dsacc.Tables(0).Rows(0)("COMA_SPEAK")
                    acCOMA_MOVEMENT = dsacc.Tables(0).Rows(0)("COMA_MOVEMENT")
                    chkACCIDENT.Checked = True
                    editAccident.Visible = True
                    chkACCIDENT.BackColor = Color.Orange
                Else
                    chkACCIDENT.Checked = False
                    editAccident.Visible = False
                    chkACCIDENT.BackColor = SystemColors.Control
                End If


                ' Runs after all queue fields are loaded, so service entry starts with the
                ' restored vitals, referral and accident state.
                Call cmdService_Click(cmdService, New System.EventArgs())


                '*** Lab ***
                Dim ds9 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " n_labfu_q ", " WHERE SEQ = '" & MySqlHelper.EscapeString(qSEQ) & "' AND PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "'")
                If ds9.Tables(0).Rows.Count > 0 Then
                    Call DisplayDataView9(ds9)
                    '*** คำนวณค่ารวมของใบตรวจ ***
                    sum = 0.0
                    ' Adds up column 2 of ListView9 after DisplayDataView9 fills it. For example,
                    ' 150 and 1200.5 give "1,350.50" with the "#,##0.00" format.
                    For n9 As Integer = 0 To ListView9.Items.Count - 1
                        sum = sum + ListView9.Items(n9).SubItems(2).Text
                    Next n9
                    txtSumLabPrice.Text = sum.ToString("#,##0.00")
                Else
                    ListView9.Items.Clear()
                End If


                BMI()
                CheckPingPong()
                ' The queue row's STATUS is set to '8' only on the single-match path, after the
                ' form has been filled.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service_queue", "STATUS = '8'", " SEQ = '" & MySqlHelper.EscapeString(qSEQ) & "' ")

            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Else
            If vPSEARCH = "1" Then
                txtPID.Select()
            ElseIf vPSEARCH = "2" Then
                txtHN.Select()
            ElseIf vPSEARCH = "3" Then
                txtCID.Select()
            ElseIf vPSEARCH = "4" Then
                txtName.Select()
            End If

        End If

        pPID = ""
    End Sub

    ''' <summary>
    ''' Handles Escape (clear and hide suggestions), Down (move to the suggestion list) and Enter
    ''' (validate the principal diagnosis). Any exception inside the Try is caught and discarded.
    ''' </summary>
    Private Sub txtPDx_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPDx.KeyDown

        Dim mysqlwh As String = ""
        Dim mysqlwh10TM As String = ""
        Dim mysqlwh10TMD As String = ""

        Dim myAge As String = ""

        Dim strSex As String = ""
        ' tmpSex "1" gives "F" and "2" gives "M". The queries then keep only codes whose SEX
        ' differs from strSex, so tmpSex "1" drops codes marked 'F'.
        If tmpSex = "1" Then
            strSex = "F"
        ElseIf tmpSex = "2" Then
            strSex = "M"
        End If


        ' Builds the OR-list of enabled code sets. For example, vICD10="1", vICD10TM="1" and
        ' vICD10TMD="0" give "( WHO = 'Y'  OR 10TM = 'Y' )". A leading OR is added only when an
        ' earlier set is already enabled.
        If vICD10 = "1" Then
            mysqlwh = " WHO = 'Y' "
        End If

        If vICD10TM = "1" And vICD10 = "1" Then
            mysqlwh10TM = " OR 10TM = 'Y' "
        ElseIf vICD10TM = "1" And vICD10 = "0" Then
            mysqlwh10TM = " 10TM = 'Y' "
        End If
        If vICD10TMD = "1" And (vICD10 = "1" Or vICD10TM = "1") Then
            mysqlwh10TMD = " OR 10TMD = 'Y' "
        ElseIf vICD10TMD = "1" And vICD10 = "0" And vICD10TM = "0" Then
            mysqlwh10TMD = " 10TMD = 'Y' "
        End If


        ' For a patient under one month (tmpAge and tmpAgeM both "0"), the day-age limit applies
        ' as well. With tmpAgeD 15, only codes whose AGEDMIN (empty counts as 0) is at most 15
        ' pass.
        If tmpAge = "0" And tmpAgeM = "0" Then
            myAge = " AND CASE WHEN IFNULL(AGEDMIN,'') = '' THEN 0 ELSE AGEDMIN END <= " & tmpAgeD & ""
        End If
        Try
            If e.KeyCode = Keys.Escape Then
                Me.txtPDx.Text = ""
                ListView5.Visible = False
            End If

            If e.KeyCode = Keys.Down Then
                ListView5.Focus()
                ' Selecting item 0 assumes the suggestion list has at least one item.
                ListView5.Items(0).Selected = True
            End If

            If e.KeyCode = Keys.Enter Then
                If txtPDx.Text = "" Then
                    ' An empty code on Enter only switches the keyboard layout (Thai when vICD10TH
                    ' is "1", otherwise US English) and moves to the description box for free-text
                    ' entry.
                    If vICD10TH = "1" Then
                        Dim CI As New CultureInfo("TH-TH")
                        InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(CI)
                    Else
                        Dim CI As New CultureInfo("EN-US")
                        InputLanguage.CurrentInputLanguage = InputLanguage.FromCulture(CI)
                    End If
                    Me.txtPDxDesc.Select()
                Else
                    ListView5.Visible = False

                    '*** แสดงชื่อการวินิจฉัย ***
                    Me.txtPDxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDx.Text, Me.icdTHAI)
                    ' Combines every rule in one query: code set, sex, age range, and no V/W/X/Y
                    ' external-cause codes. It only decides whether the picPdx warning icon and
                    ' its detail tooltip appear; the separate queries below choose which error
                    ' message to show.
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_icd10", " WHERE VALID = 'T' AND (" & mysqlwh & mysqlwh10TM & mysqlwh10TMD & ") AND CODE = '" & MySqlHelper.EscapeString(txtPDx.Text) & "' AND STATUS = '1' AND SEX <> '" & strSex & "' AND (CASE WHEN IFNULL(AGEMIN,'') = '' THEN 0 ELSE AGEMIN END  <= " & tmpAge & " " & " AND CASE WHEN IFNULL(AGEMAX,'') = '' THEN 124 ELSE AGEMAX END >= " & tmpAge & myAge & ") AND (CODE NOT LIKE 'V%' AND CODE NOT LIKE 'W%' AND CODE NOT LIKE 'X%' AND CODE NOT LIKE 'Y%') ORDER BY CODE")
                    If ds.Tables(0).Rows.Count > 0 Then
                        Me.picPdx.Visible = False
                    Else
                        Me.ListView5.Visible = False
                        Me.picPdx.Visible = True
                        Me.ToolTip1.SetToolTip(Me.picPdx, ClsBusiness.Lc_Business.SELECT_NAME_ICD10_DETAIL(txtPDx.Text, Me.icdTHAI2))

                    End If
                    '*******************************************************************************************************************************
                    '***  ตรวจสอบรหัสการวินิจฉัยโรค ***
                    Dim ds0 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_icd10", " WHERE VALID = 'T' AND (" & mysqlwh & mysqlwh10TM & mysqlwh10TMD & ") AND CODE = '" & MySqlHelper.EscapeString(txtPDx.Text) & "' AND STATUS = '1'   ")
                    If ds0.Tables(0).Rows.Count = 0 Then
                        MessageBox.Show("รหัสการวินิจฉัยโรคไม่ถูกต้อง (ไม่มีในรายการ)!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Me.txtPDx.Select()
                        Me.txtPDx.SelectAll()
                        Exit Sub
                    End If
                    '*** ตรวจสอบรหัสวินิจฉัยว่าเป็นรหัสสาเหตุภายนอกหรือไม่ 
                    Dim ds00 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_icd10", " WHERE CODE = '" & MySqlHelper.EscapeString(Me.txtPDx.Text) & "'  AND (CODE NOT LIKE 'V%' AND CODE NOT LIKE 'W%' AND CODE NOT LIKE 'X%' AND CODE NOT LIKE 'Y%') AND STATUS = '1'   ")
                    If ds00.Tables(0).Rows.Count = 0 Then
                        MessageBox.Show("รหัสการวินิจฉัยโรคไม่ถูกต้อง (รหัสสาเหตุการบาดเจ็บภายนอก ไม่สามารถใช้เป็นรหัสการวินิจฉัยหลักได้)!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Me.txtPDx.Select()
                        Me.txtPDx.SelectAll()
                        Exit Sub
                    End If

                    Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_icd10", " WHERE VALID = 'T' AND (" & mysqlwh & mysqlwh10TM & mysqlwh10TMD & ") AND CODE = '" & MySqlHelper.EscapeString(Me.txtPDx.Text) & "' AND STATUS = '1'  AND SEX <> '" & strSex & "' ")
                    If ds1.Tables(0).Rows.Count = 0 Then
                        MessageBox.Show("รหัสการวินิจฉัยโรคไม่ถูกต้อง (รหัสไม่สอดคล้องกับเพศ)!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Me.txtPDx.Select()
                        Me.txtPDx.SelectAll()
                        Exit Sub
                    End If

                    ' An empty AGEMIN counts as 0 and an empty AGEMAX as 124. For example, with
                    ' tmpAge 30 and AGEMAX 14, 14 >= 30 is false and the age message is shown.
                    Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_icd10", " WHERE VALID = 'T' AND (" & mysqlwh & mysqlwh10TM & mysqlwh10TMD & ") AND CODE = '" & MySqlHelper.EscapeString(Me.txtPDx.Text) & "' AND STATUS = '1'  AND (CASE WHEN IFNULL(AGEMIN,'') = '' THEN 0 ELSE AGEMIN END  <= " & tmpAge & "  AND CASE WHEN IFNULL(AGEMAX,'') = '' THEN 124 ELSE AGEMAX END >= " & tmpAge & myAge & ") ")
                    If ds2.Tables(0).Rows.Count = 0 Then
                        MessageBox.Show("รหัสการวินิจฉัยโรคไม่ถูกต้อง (รหัสไม่สอดคล้องกับอายุ)!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Me.txtPDx.Select()
                        Me.txtPDx.SelectAll()
                        Exit Sub
                    End If

                    '*****************************************
                    Me.ToolTip1.SetToolTip(txtPDxDesc, ClsBusiness.Lc_Business.SELECT_NAME_ICD10(Me.txtPDx.Text, Me.icdTHAI2))
                    Me.ToolTip1.SetToolTip(txtPDx, ClsBusiness.Lc_Business.SELECT_NAME_ICD10_DETAIL(Me.txtPDx.Text, Me.icdTHAI2))
                    ' The code is upper-cased only after validation, and the upper-cased value is
                    ' what CheckAccident receives before focus moves on to the secondary
                    ' diagnosis.
                    Me.txtPDx.Text = Me.txtPDx.Text.ToUpper
                    CheckAccident(Me.txtPDx.Text)
                    Me.txtSDx.Select()
                End If

            End If
            '******************************************************************************
        Catch ex As Exception

        End Try

    End Sub


End Class
