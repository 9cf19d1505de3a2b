Imports System.Data
Imports System.Globalization
Imports MySql.Data.MySqlClient
Partial Public Class frmPersonIllness
    Inherits System.Windows.Forms.Form

    Private Sub CardSearch()
        Try
            Dim dataset_card As DataSet

            dataset_card = ClsBusiness.Lc_Business.SELECT_DATA("m_card", "WHERE PID = '" & tmpPID & "' AND STATUS_AF <> '8'")
            If dataset_card.Tables(0).Rows.Count > 0 Then
                'สิทธิการรักษาเดิม
                If (IsDBNull(dataset_card.Tables(0).Rows(0).Item("INSTYPE_OLD"))) = False Then
                    lblINTYPE_OLD.Text = ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_OLD(dataset_card.Tables(0).Rows(0).Item("INSTYPE_OLD"))
                    tmpINSTYPE_OLD = dataset_card.Tables(0).Rows(0).Item("INSTYPE_OLD")
                Else
                    lblINTYPE_OLD.Text = ""
                    tmpINSTYPE_OLD = ""
                End If

                'สิทธิการรักษาใหม่
                If (IsDBNull(dataset_card.Tables(0).Rows(0).Item("INSTYPE_NEW"))) = False Then
                    lblINTYPE_NEW.Text = ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(dataset_card.Tables(0).Rows(0).Item("INSTYPE_NEW"))
                    txtINSTYPE_NEW.Text = dataset_card.Tables(0).Rows(0).Item("INSTYPE_NEW")
                    cboINSTYPE_NEW.SelectedValue = txtINSTYPE_NEW.Text
                    tmpINSTYPE = txtINSTYPE_NEW.Text
                Else
                    lblINTYPE_NEW.Text = ""
                End If

                'เลขที่บัตร
                If (IsDBNull(dataset_card.Tables(0).Rows(0).Item("INSID"))) = False Then
                    lblINSID.Text = dataset_card.Tables(0).Rows(0).Item("INSID")
                    tmpINSID = lblINSID.Text
                Else
                    lblINSID.Text = ""
                    tmpINSID = ""
                End If

                'โรงพยาบาลหลัก
                If (IsDBNull(dataset_card.Tables(0).Rows(0).Item("MAIN"))) = False Then
                    lblMAIN.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dataset_card.Tables(0).Rows(0).Item("MAIN"))
                    tmpMAIN = dataset_card.Tables(0).Rows(0).Item("MAIN")
                Else
                    lblMAIN.Text = ""
                    tmpMAIN = ""
                End If

                'โรงพยาบาลรอง
                If (IsDBNull(dataset_card.Tables(0).Rows(0).Item("SUB"))) = False Then
                    lblSUB.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dataset_card.Tables(0).Rows(0).Item("SUB"))
                    tmpHSUB = dataset_card.Tables(0).Rows(0).Item("SUB")
                Else
                    lblSUB.Text = ""
                    tmpHSUB = ""
                End If

                'วันหมดอายุ
                If (IsDBNull(dataset_card.Tables(0).Rows(0).Item("EXPIREDATE")) = False) And (dataset_card.Tables(0).Rows(0).Item("EXPIREDATE") <> "") Then
                    lblEXPIREDATE.Text = (Date.ParseExact((dataset_card.Tables(0).Rows(0).Item("EXPIREDATE").ToString.Substring(0, 4) + 543) & dataset_card.Tables(0).Rows(0).Item("EXPIREDATE").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    lblEXPIREDATE.Text = ""
                End If

                'Check  NHSO
                If (IsDBNull(dataset_card.Tables(0).Rows(0).Item("STATUS_NHSO"))) = False Then
                    STATUS_NHSO.Text = dataset_card.Tables(0).Rows(0).Item("STATUS_NHSO")
                    If STATUS_NHSO.Text = "003" Then lblINTYPE_NEW.Text = "จำหน่ายหรือเสียชีวิตแล้ว" : lblINTYPE_NEW.ForeColor = Color.Crimson
                Else
                    STATUS_NHSO.Text = ""
                End If

                If (IsDBNull(dataset_card.Tables(0).Rows(0).Item("MODEL"))) = False Then
                    Label10.Text = dataset_card.Tables(0).Rows(0).Item("MODEL")
                Else
                    Label10.Text = ""
                End If

            Else
                lblINTYPE_NEW.Text = "" : lblINTYPE_OLD.Text = "" : lblMAIN.Text = "" : lblSUB.Text = "" : lblINSID.Text = "" : lblEXPIREDATE.Text = ""
                txtINSTYPE_NEW.Text = "9100" : cboINSTYPE_NEW.SelectedValue = txtINSTYPE_NEW.Text
                Label10.Text = ""
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim strPID, strHN, strTYPEIN, strLOCATION As String
        Dim strREFERINHOSP, strCAUSEIN, strREFERNO As String
        Dim strCHIEFCOMP, strBTEMP, strSBP, strDBP, strPR, strRR As String
        Dim strWEIGHT, strHEIGHT, strWAIST_CM, strHEADCIRCUM As String
        Dim strCLINIC, strSBP2, strDBP2, strINSTYPE, strTIME_SERV As String
        Dim strD_UPDATE, strPROVIDER As String
        Dim strSEQ, strQNO, strDATE_SERV, strDATESERV As String
        Dim dsQueue As DataSet
        Dim dsHealth As DataSet
        Dim strSMOKE, strALCOHOL, strEXERCISE, strTAST, strCAR, strCONDOM As String
        Dim strPARENT, strBROTHER, strHX As String
        Dim strPARENT1, strPARENT2, strPARENT3, strPARENT4, strPARENT5, strPARENT6, strPARENT7, strPARENT8, strPARENT9, strPARENT10 As String
        Dim strBROTHER1, strBROTHER2, strBROTHER3, strBROTHER4, strBROTHER5, strBROTHER6, strBROTHER7, strBROTHER8, strBROTHER9, strBROTHER10 As String
        Dim strHX1, strHX2, strHX3, strHX4, strHX5, strHX6, strHX7, strHX8, strHX9, strHX10, strHX11, strHX12, strHX13, strHX14, strHX15 As String

        If STATUS_NHSO.Text = "003" Then
            MessageBox.Show("ไม่สามารถให้บริการได้ เนื่องจากเสียชีวิตหรือจำหน่ายแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        ElseIf txtINSTYPE_NEW.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดการใช้สิทธิการรับบริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            txtINSTYPE_NEW.Select()
        Else
            strPID = tmpPID
            strHN = tmpHN
            strTYPEIN = MySqlHelper.EscapeString(txtTYPEIN.Text)
            strLOCATION = ""
            If CheckBox1.Checked Then
                strLOCATION = "1"
            Else
                strLOCATION = "0"
            End If
            If Not chkREFERIN.Checked Then
                sREFERINHOSP = ""
                sCAUSEIN = ""
                sREFERNO = ""
            End If
            strREFERINHOSP = MySqlHelper.EscapeString(sREFERINHOSP)
            strCAUSEIN = MySqlHelper.EscapeString(sCAUSEIN)
            strREFERNO = MySqlHelper.EscapeString(sREFERNO)
            strCHIEFCOMP = MySqlHelper.EscapeString(txtCHIEFCOMP.Text)
            strBTEMP = MySqlHelper.EscapeString(txtBTEMP.Text)
            strSBP = MySqlHelper.EscapeString(txtSBP.Text)
            strDBP = MySqlHelper.EscapeString(txtDBP.Text)
            strPR = MySqlHelper.EscapeString(txtPR.Text)
            strRR = MySqlHelper.EscapeString(txtRR.Text)
            strWEIGHT = MySqlHelper.EscapeString(txtWEIGHT.Text)
            strHEIGHT = MySqlHelper.EscapeString(txtHEIGHT.Text)
            strWAIST_CM = MySqlHelper.EscapeString(txtWAIST_CM.Text)
            strHEADCIRCUM = MySqlHelper.EscapeString(txtHEADCIRCUM.Text)
            strCLINIC = "00000"
            strSBP2 = MySqlHelper.EscapeString(txtSBP2.Text)
            strDBP2 = MySqlHelper.EscapeString(txtDBP2.Text)
            strINSTYPE = MySqlHelper.EscapeString(txtINSTYPE_NEW.Text)
            strTIME_SERV = ""
            If PanelPingpong.BackColor = Color.White Then
                strTIME_SERV = "1"
            ElseIf PanelPingpong.BackColor = Color.Lime Then
                strTIME_SERV = "2"
            ElseIf PanelPingpong.BackColor = Color.Green Then
                strTIME_SERV = "3"
            ElseIf PanelPingpong.BackColor = Color.Yellow Then
                strTIME_SERV = "4"
            ElseIf PanelPingpong.BackColor = Color.Orange Then
                strTIME_SERV = "5"
            ElseIf PanelPingpong.BackColor = Color.LightPink Then
                strTIME_SERV = "6"
            ElseIf PanelPingpong.BackColor = Color.Black Then
                strTIME_SERV = "7"
            Else
                strTIME_SERV = "0"
            End If
            strD_UPDATE = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
            strPROVIDER = MySqlHelper.EscapeString(txtPROVIDER.Text)
            CheckAutoComplete("CHIEFCOMP", txtCHIEFCOMP.Text)

            If Not tmpUpdate Then
                strSEQ = ""
                dsQueue = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(SEQ+0) AS SEQ", " m_service_queue", " ")
                If IsDBNull(dsQueue.Tables(0).Rows(0).Item("SEQ")) Then
                    strSEQ = (strD_UPDATE.Substring(0, 4) + 543) & "0000000001"
                Else
                    strSEQ = CLng(dsQueue.Tables(0).Rows(0).Item("SEQ").ToString.Substring(4)) + 1
                    strSEQ = (strD_UPDATE.Substring(0, 4) + 543) & CLng(strSEQ).ToString("0000000000")
                End If

                strQNO = ""
                strDATE_SERV = qDATESERV
                strDATE_SERV = (strDATE_SERV.ToString.Substring(0, 4) - 543) & strDATE_SERV.ToString.Substring(4, 4)
                dsQueue = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(QNO+0) AS QNO", " m_service_queue", " WHERE DATE_SERV = '" & strDATE_SERV & "' ")
                If IsDBNull(dsQueue.Tables(0).Rows(0).Item("QNO")) Then
                    strQNO = "1"
                Else
                    strQNO = CStr(CInt(dsQueue.Tables(0).Rows(0).Item("QNO") + 1))
                End If

                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_service_queue (SEQ,QNO,PID,HN,DATE_SERV,TIME_SERV,LOCATION,TYPEIN,REFERINHOSP,CAUSEIN,REFERNO,CHIEFCOMP,BTEMP,SBP,DBP,SBP2,DBP2,PR,RR,WEIGHT,HEIGHT,WAIST_CM,HEADCIRCUM,USER_REC,D_UPDATE,STATUS,CLINIC,PROVIDER,PI,INSTYPE)", _
                    "'" & strSEQ & "','" & strQNO & "','" & strPID & "','" & strHN & "','" & strDATE_SERV & "','" & strTIME_SERV & "','" & strLOCATION & "','" & strTYPEIN & "','" & _
                    strREFERINHOSP & "','" & strCAUSEIN & "','" & strREFERNO & "','" & strCHIEFCOMP & "','" & strBTEMP & "','" & strSBP & "','" & strDBP & "','" & strSBP2 & "','" & strDBP2 & "','" & _
                    strPR & "','" & strRR & "','" & strWEIGHT & "','" & strHEIGHT & "','" & strWAIST_CM & "','" & strHEADCIRCUM & "','" & vUSERID & "','" & strD_UPDATE & "','0','" & _
                    strCLINIC & "','" & strPROVIDER & "','" & MySqlHelper.EscapeString(txtPI.Text) & "','" & strINSTYPE & "'")
                qSEQ = strSEQ
                tmpUpdate = True
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_labfu_q", " SEQ = '" & qSEQ & "' ", "PID = '" & tmpPID & "' AND SEQ = 'XXXXX' AND  DATE_SERV = '" & strDATE_SERV & "'")
            Else
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service_queue", _
                    "REFERINHOSP = '" & strREFERINHOSP & "',CAUSEIN = '" & strCAUSEIN & "', REFERNO = '" & strREFERNO & "', CHIEFCOMP = '" & strCHIEFCOMP & "',BTEMP = '" & strBTEMP & _
                    "',SBP = '" & strSBP & "',DBP = '" & strDBP & "',SBP2 = '" & strSBP2 & "',DBP2 = '" & strDBP2 & "',PR = '" & strPR & "',RR = '" & strRR & _
                    "',WEIGHT = '" & strWEIGHT & "',HEIGHT = '" & strHEIGHT & "',INSTYPE = '" & strINSTYPE & "',WAIST_CM = '" & strWAIST_CM & "',HEADCIRCUM = '" & strHEADCIRCUM & _
                    "',TIME_SERV = '" & strTIME_SERV & "',LOCATION = '" & strLOCATION & "',USER_REC = '" & vUSERID & "',D_UPDATE = '" & strD_UPDATE & "',CLINIC = '" & strCLINIC & _
                    "',PROVIDER = '" & strPROVIDER & "',PI = '" & MySqlHelper.EscapeString(txtPI.Text) & "'", "SEQ = '" & qSEQ & "'")
                strDATESERV = qDATESERV
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_labfu_q", " SEQ = '" & qSEQ & "' ", "PID = '" & tmpPID & "' AND SEQ = 'XXXXX' AND  DATE_SERV = '" & strDATESERV & "'")
            End If
            cmdLAB.Enabled = True

            dsHealth = ClsBusiness.Lc_Business.SELECT_TABLE("*", "n_person_health", " WHERE PID = '" & tmpPID & "'")
            strSMOKE = "0"
            strALCOHOL = "0"
            strEXERCISE = "0"
            strTAST = "0"
            strCAR = "0"
            strCONDOM = "0"
            If dsHealth.Tables(0).Rows.Count > 0 Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_person_health", "PI = '" & MySqlHelper.EscapeString(txtHI.Text) & "',OPER = '" & MySqlHelper.EscapeString(txtOPER.Text) & "' ", "PID = '" & tmpPID & "'")
            Else
                strPARENT1 = "0"
                strPARENT2 = "0"
                strPARENT3 = "0"
                strPARENT4 = "0"
                strPARENT5 = "0"
                strPARENT6 = "0"
                strPARENT7 = "0"
                strPARENT8 = "0"
                strPARENT9 = "0"
                strPARENT10 = "0"
                strBROTHER1 = "0"
                strBROTHER2 = "0"
                strBROTHER3 = "0"
                strBROTHER4 = "0"
                strBROTHER5 = "0"
                strBROTHER6 = "0"
                strBROTHER7 = "0"
                strBROTHER8 = "0"
                strBROTHER9 = "0"
                strBROTHER10 = "0"
                strHX1 = "0"
                strHX2 = "0"
                strHX3 = "0"
                strHX4 = "0"
                strHX5 = "0"
                strHX6 = "0"
                strHX7 = "0"
                strHX8 = "0"
                strHX9 = "0"
                strHX10 = "0"
                strHX11 = "0"
                strHX12 = "0"
                strHX13 = "0"
                strHX14 = "0"
                strHX15 = "0"

                strPARENT = ""
                strPARENT = strPARENT1 & "#" & strPARENT2 & "#" & strPARENT3 & "#" & strPARENT4 & "#" & strPARENT5 & "#" & strPARENT6 & "#" & strPARENT7 & "#" & strPARENT8 & "#" & strPARENT9 & "#" & strPARENT10
                strBROTHER = ""
                strBROTHER = strBROTHER1 & "#" & strBROTHER2 & "#" & strBROTHER3 & "#" & strBROTHER4 & "#" & strBROTHER5 & "#" & strBROTHER6 & "#" & strBROTHER7 & "#" & strBROTHER8 & "#" & strBROTHER9 & "#" & strBROTHER10
                strHX = ""
                strHX = strHX1 & "#" & strHX2 & "#" & strHX3 & "#" & strHX4 & "#" & strHX5 & "#" & strHX6 & "#" & strHX7 & "#" & strHX8 & "#" & strHX9 & "#" & strHX10 & "#" & strHX11 & "#" & strHX12 & "#" & strHX13 & "#" & strHX14 & "#" & strHX15

                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_person_health (PID,PARENT,BROTHER,HX,SMOKE,ALCOHOL,EXERCISE,TAST,CAR,CONDOM,D_UPDATE,USER_REC,SMOKE_OFF,ALCOHOL_OFF,PI,OPER)", _
                    "'" & tmpPID & "','" & strPARENT & "','" & strBROTHER & "','" & strHX & "','" & strSMOKE & "','" & strALCOHOL & "','" & strEXERCISE & "','" & strTAST & "','" & _
                    strCAR & "','" & strCONDOM & "','" & strD_UPDATE & "','" & vUSERID & "','','','" & MySqlHelper.EscapeString(txtHI.Text) & "','" & MySqlHelper.EscapeString(txtOPER.Text) & "'")
            End If
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If
    End Sub

    Private Sub CheckAutoComplete(ByVal strTable As String, ByVal strTextBox As String)
        strTable = "at_" & strTable.ToLower
        Dim dsText As DataSet
        If strTextBox <> "" Then
            strTextBox = MySqlHelper.EscapeString(strTextBox)
            dsText = ClsBusiness.Lc_Business.SELECT_DATA(strTable, "WHERE DATA_TEXT = '" & strTextBox & "'")
            If dsText.Tables(0).Rows.Count = 0 Then ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(strTable & "(DATA_TEXT)", "'" & strTextBox & "'")
        End If
    End Sub

    Private Sub UpdateLAB()
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_labfu_q", " SEQ = '" & qSEQ & "'", " PID = '" & tmpPID & "' AND SEQ = 'XXXXX' AND STATUS_AF <> '8' ")
    End Sub

End Class
