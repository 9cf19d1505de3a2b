Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.CallType
Imports MySql.Data.MySqlClient.MySqlException
Imports MySql.Data.MySqlClient
Imports WebCam_Capture

Partial Public Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form

    Private Sub SaveData()
        Cursor.Current = Cursors.WaitCursor

        Dim dsEXIT As DataSet
        Dim sHN, sSEQ, sDATE_SERV As String

        If txtTIME_SERV.Text.Replace(":", "").Replace("_", "") = "" Then
            MessageBox.Show("กรุณาบันทึกเวลาให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtTIME_SERV.Select()
            Exit Sub
        Else
            Try
                Dim dTIME_SERV As Date = Date.ParseExact(txtTIME_SERV.Text.Replace(":", ""), "HHmmss", System.Globalization.CultureInfo.CurrentCulture)
                sHN = dTIME_SERV.ToString("HH:mm:ss")
            Catch ex As Exception
                MessageBox.Show("กรุณาบันทึกเวลาให้บริการให้ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtTIME_SERV.Select()
                Exit Sub
            End Try
        End If

        If txtCHIEFCOMP.Text = "" Then
            MessageBox.Show("กรุณาบันทึกอาการสำคัญก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            TabControl1.SelectedIndex = 0
            txtCHIEFCOMP.Select()
            Exit Sub
        End If

        If tmpAge < 2 And txtHEADCIRCUM.Text = "0" Then
            MessageBox.Show("ควรบันทึกเส้นรอบศีรษะเด็กด้วย!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        If txtPDx.Text = "" Then
            MessageBox.Show("กรุณาบันทึกการวินิจฉัยหลักก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            TabControl1.SelectedIndex = 1
            txtPDx.Select()
            Exit Sub
        End If

        If txtPDxDesc.Text = "xxx" Then
            MessageBox.Show("กรุณาบันทึกการวินิจฉัยหลักให้ถูกต้องก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            TabControl1.SelectedIndex = 1
            txtPDx.Select()
            Exit Sub
        End If

        If txtTYPEOUT.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณาบันทึกสรุปการรักษาก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            TabControl1.SelectedIndex = 6
            txtTYPEOUT.Select()
            Exit Sub
        End If

        If txtTYPEOUT.Text = "3" Then
            If CheckHOSP(txtREFEROUTHOSP.Text) = False Then
                MessageBox.Show("กรุณาระบุหน่วยบริการที่บันทึกให้ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                TabControl1.SelectedIndex = 6
                txtREFEROUTHOSP.Select()
                Exit Sub
            End If

            If CheckCAUSEOUT(txtCAUSEOUT.Text) = False Then
                MessageBox.Show("กรุณาระบุสาเหตุการส่งต่อให้ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                TabControl1.SelectedIndex = 6
                txtCAUSEOUT.Select()
                Exit Sub
            End If
        End If

        If txtPID.Text.Replace("_", "") = "" Then
            MessageBox.Show("ไม่สามารถบันทึกได้ ไม่มี PID!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPID.Select()
            Exit Sub
        End If

        If (txtINSTYPE_NEW.Text.Replace("_", "") = "0100" Or txtINSTYPE_NEW.Text.Replace("_", "") = "4200") And lblMAIN.Text = "" Then
            MessageBox.Show("ไม่สามารถบันทึกได้ กรุณาตรวจสอบสิทธิก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtTIME_SERV.Select()
            Exit Sub
        End If

        Dim sDate As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        Dim sPID As String = txtPID.Text
        Dim sHN2 As String = txtHN.Text

        Dim dsHN As DataSet
        Dim sAddHN As String

        If sHN2 = "" Then


            dsHN = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(HN+0) AS HN", " m_person", "")
            If IsDBNull(dsHN.Tables(0).Rows(0)("HN")) = True Then
                sHN2 = "1"
            Else
                sHN2 = CInt(dsHN.Tables(0).Rows(0)("HN") + 1)
            End If

        End If


        Dim dsSEQ As DataSet
        sSEQ = ""

        If ModVariable.sSEQ = "" Then
            dsSEQ = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ", " m_service", " WHERE LENGTH(SEQ) = 11 ")
            If dsSEQ.Tables(0).Rows.Count = 0 Then
                sSEQ = (sDate.Substring(0, 4) + 543) & "0000001"
            Else
                dsSEQ = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(SEQ+0) AS SEQ", " m_service", " WHERE SUBSTR(SEQ,1,4) = '" & sDate.Substring(0, 4) + 543 & "' AND LENGTH(SEQ) = 11 GROUP BY SEQ ORDER BY SEQ+0 DESC LIMIT 1")
                If dsSEQ.Tables(0).Rows.Count = 0 Then
                    sSEQ = (sDate.Substring(0, 4) + 543) & "0000001"
                Else
                    sSEQ = CLng(dsSEQ.Tables(0).Rows(0)("SEQ").ToString.Substring(4)) + 1
                    sSEQ = (sDate.Substring(0, 4) + 543) & CLng(sSEQ).ToString("0000000")
                End If
            End If
        Else
            sSEQ = ModVariable.sSEQ
        End If


        Dim sTYPEIN As String = txtTYPEIN.Text
        If chkREFERIN.Checked = False Then
            sREFERINHOSP = ""
            sCAUSEIN = ""
            sREFERNO = ""
        End If

        sDATE_SERV = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        sDATE_SERV = (sDATE_SERV.ToString.Substring(0, 4) - 543) & sDATE_SERV.ToString.Substring(4, 4)

        Dim sTIME_SERV As String = Trim(txtTIME_SERV.Text.Replace(":", "")).Replace("_", "")
        Dim sSERVPLACE As String = ""

        If tmpTypeArea = "4" Then
            sSERVPLACE = "2"
        Else
            sSERVPLACE = "1"
        End If

        Dim sLOCATION As String = ""

        If CInt(txtTIME_SERV.Text.Replace(":", "")) < CInt(CInt(vINTIME).ToString("000000")) Or CInt(txtTIME_SERV.Text.Replace(":", "")) > CInt(CInt(vOUTTIME).ToString("000000")) Then
            sLOCATION = "2"
        Else
            sLOCATION = "1"
        End If

        If chkREFERIN.Checked = False Then
            sREFERINHOSP = ""
            sCAUSEIN = ""
            sREFERNO = ""
        End If

        Dim sINSTYPE_NEW As String = ""
        If txtINSTYPE_NEW.Text.Replace("_", "") = "" Then
            sINSTYPE_NEW = "9100"
        Else
            sINSTYPE_NEW = txtINSTYPE_NEW.Text
        End If
        Dim sINSID As String = tmpINSID

        Dim sMAIN As String = tmpMAIN
        Dim sHSUB As String = tmpHSUB


        Dim sREFERINHOSP1 As String = sREFERINHOSP
        Dim sCAUSEIN1 As String = sCAUSEIN
        Dim sREFERNO1 As String = sREFERNO
        Dim sCHIEFCOMP As String = txtCHIEFCOMP.Text
        Dim sSMNOTE As String = ""
        Dim sSERVPLAN As String = ""

        sSERVPLAN = "1"

        Dim sBTEMP As String = txtBTEMP.Text

        Dim sSBP As String = txtSBP.Text
        Dim sDBP As String = txtDBP.Text

        Dim sSBP2 As String = txtSBP2.Text
        Dim sDBP2 As String = txtDBP2.Text

        Dim sPR As String = txtPR.Text
        Dim sRR As String = txtRR.Text

        Dim sWEIGHT As String = txtWEIGHT.Text
        Dim sHEIGHT As String = txtHEIGHT.Text

        Dim sWAIST_CM As String = txtWAIST_CM.Text

        Dim sHEADCIRCUM As String = txtHEADCIRCUM.Text
        Dim sPDX As String = txtPDx.Text
        Dim sTYPEOUT As String = txtTYPEOUT.Text
        Dim sREFEROUTHOSP As String = txtREFEROUTHOSP.Text.Replace("_", "")
        Dim sCAUSEOUT As String = txtCAUSEOUT.Text.Replace("_", "")

        If sTYPEOUT <> "3" Then
            sREFEROUTHOSP = ""
            sCAUSEOUT = ""
        End If

        Dim sCOST As String = tmpCOSTALL.ToString("#0.00")
        Dim sSERVICEPRICE As String = tmpSumPriceAll.ToString("#0.00")
        Dim sPAYPRICE As String = tmpSumPayAll.ToString("#0.00")
        Dim sACTUALPAY As String = CDbl(txtACTUALPAY.Text).ToString("#0.00")

        Dim sCLINIC As String = txtCLINIC.Text
        Dim sPROVIDER As String = txtPROVIDER.Text

        If sSEQ <> "" Then
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_service", " WHERE SEQ = '" & sSEQ & "' AND PID = '" & sPID & "'")
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_diagnosis_opd", " WHERE SEQ = '" & sSEQ & "' AND PID = '" & sPID & "'")
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_procedure_opd", " WHERE SEQ = '" & sSEQ & "' AND PID = '" & sPID & "'")
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_labfu", " WHERE SEQ = '" & sSEQ & "' AND PID = '" & sPID & "'")
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_service_other", " WHERE SEQ = '" & sSEQ & "' AND PID = '" & sPID & "'")
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_charge_opd", " WHERE SEQ = '" & sSEQ & "' AND PID = '" & sPID & "'")
        End If


        Try
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_service (HOSPCODE,PID,HN,SEQ,DATE_SERV,TIME_SERV,LOCATION,INTIME,INSTYPE,INSID,MAIN,TYPEIN,REFERINHOSP,CAUSEIN,CHIEFCOMP,SERVPLACE,BTEMP,SBP,DBP,SBP2,DBP2,PR,RR,TYPEOUT,REFEROUTHOSP,CAUSEOUT,COST,PRICE,PAYPRICE,ACTUALPAY,D_UPDATE,WEIGHT,HEIGHT,HEADCIRCUM,WAIST_CM,PDX,USER_REC,STATUS_AF,SUBINSTYPE,ILLREASON,HSUB)", "'" & vHcode & "','" & sPID & "','" & sHN2 & "','" & sSEQ & "','" & sDATE_SERV & "','" & sTIME_SERV & "','" & sSERVPLACE & "','" & sLOCATION & "','" & sINSTYPE_NEW & "','" & sINSID & "','" & sMAIN & "','" & sTYPEIN & "','" & sREFERINHOSP1 & "','" & sCAUSEIN1 & "','" & MySqlHelper.EscapeString(sCHIEFCOMP) & "','" & sSERVPLAN & "','" & sBTEMP & "','" & sSBP & "','" & sDBP & "','" & sSBP2 & "','" & sDBP2 & "','" & sPR & "','" & sRR & "','" & sTYPEOUT & "','" & sREFEROUTHOSP & "','" & sCAUSEOUT & "','" & sCOST & "','" & sSERVICEPRICE & "','" & sPAYPRICE & "','" & sACTUALPAY & "','" & sDate & "','" & sWEIGHT & "','" & sHEIGHT & "','" & sHEADCIRCUM & "','" & sWAIST_CM & "','" & sPDX & "','" & vUSERID & "','2','" & tmpINSTYPE_OLD & "','" & sSMNOTE & "','" & sHSUB & "'")
        Catch ex As Exception

        End Try

        Try
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_diagnosis_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE,CLINIC,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & sPID & "','" & sSEQ & "','" & sDATE_SERV & "','1','" & sPDX & "','" & sCLINIC & "','" & sPROVIDER & "','" & sDate & "','" & vUSERID & "','2'")
        Catch ex As Exception

        End Try


        For i As Integer = 0 To ListView2.Items.Count - 1
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_diagnosis_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE,CLINIC,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & sPID & "','" & sSEQ & "','" & sDATE_SERV & "','" & ListView2.Items(i).SubItems(1).Text & "','" & ListView2.Items(i).SubItems(0).Text & "','" & ListView2.Items(i).SubItems(5).Text & "','" & ListView2.Items(i).SubItems(4).Text & "','" & sDate & "','" & vUSERID & "','2'")
        Next

        For i As Integer = 0 To ListView3.Items.Count - 1
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_procedure_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,PROCEDCODE,SERVICEPRICE,PROVIDER,D_UPDATE,USER_REC,COST,PAYPRICE,CHARGEITEM,STATUS_AF,AMOUNT)", "'" & vHcode & "','" & sPID & "','" & sSEQ & "','" & sDATE_SERV & "','" & sCLINIC & "','" & ListView3.Items(i).SubItems(0).Text & "','" & ListView3.Items(i).SubItems(3).Text & "','" & ListView3.Items(i).SubItems(6).Text & "','" & sDate & "','" & vUSERID & "','" & CDbl(ListView3.Items(i).SubItems(5).Text).ToString("0.00") & "','" & CDbl(ListView3.Items(i).SubItems(4).Text).ToString("0.00") & "','" & ListView3.Items(i).SubItems(8).Text & "','2','" & ListView3.Items(i).SubItems(2).Text & "'")
        Next

        Dim dsWithdraw As DataSet
        Dim STOCK_ICODE As String

        For i As Integer = 0 To ListView4.Items.Count - 1

            If dDrugStore = "1" Then

                If tmpUpdate = False Then

                    If chkDrugStock.Checked = True Then
                        dsWithdraw = ClsBusiness.Lc_Business.SELECT_TABLE("*", " d_drug_withdraw ", " WHERE ((AMOUNT_ALL+0) - (USED+0)) >= " & ListView4.Items(i).SubItems(2).Text & " AND DRUG_ID = '" & ListView4.Items(i).SubItems(0).Text & "' AND LOT_NO = '" & ListView4.Items(i).SubItems(15).Text & "' AND WITHDRAW_NO = '" & ListView4.Items(i).SubItems(16).Text & "' ")
                        If dsWithdraw.Tables(0).Rows.Count > 0 Then
                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = USED + " & ListView4.Items(i).SubItems(2).Text & "", " DRUG_ID = '" & ListView4.Items(i).SubItems(0).Text & "' AND LOT_NO = '" & ListView4.Items(i).SubItems(15).Text & "' AND WITHDRAW_NO = '" & ListView4.Items(i).SubItems(16).Text & "'")
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,USER_REC,PAYPRICE,CHARGEITEM,STATUS_AF,DRUG_DOSE,LOT_NO,WITHDRAW_NO,DRUGID)", "'" & vHcode & "','" & sPID & "','" & sSEQ & "','" & sDATE_SERV & "','" & sCLINIC & "','" & ListView4.Items(i).SubItems(0).Text & "','" & ListView4.Items(i).SubItems(18).Text & "','" & ListView4.Items(i).SubItems(2).Text & "','" & ListView4.Items(i).SubItems(10).Text & "','" & ListView4.Items(i).SubItems(3).Text & "','" & CDbl(ListView4.Items(i).SubItems(11).Text).ToString("0.00") & "','" & CDbl(ListView4.Items(i).SubItems(12).Text).ToString("0.00") & "','" & sPROVIDER & "','" & sDate & "','" & vUSERID & "','" & CDbl(ListView4.Items(i).SubItems(5).Text).ToString("0.00") & "','" & ListView4.Items(i).SubItems(9).Text & "','2','" & ListView4.Items(i).SubItems(13).Text & "','" & ListView4.Items(i).SubItems(15).Text & "','" & ListView4.Items(i).SubItems(16).Text & "','0.00'")

                        Else
                            dsWithdraw = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD,DNAME,CHARGEITEM,UNIT_PRICE,UNIT_COST,AMOUNT_DEFAULT,AMOUNT_ALL,UNIT_PACKING,A.UNIT,SUB_UNIT,STATUS,LOT_NO,DATE_EXPIRED,IFNULL(A.USED+0,'0') AS DRUGUSED,A.WITHDRAW_NO", "d_drug_withdraw A JOIN l_drugprice B ON(A.DRUG_ID = DIDSTD) JOIN d_withdraw_no C ON(A.WITHDRAW_NO = C.WITHDRAW_NO)", " WHERE A.DRUG_ID = '" & ListView4.Items(i).SubItems(0).Text & "' " & " AND DATE_OUT <= '" & sDATE_SERV & "' AND ((A.AMOUNT_ALL+0) - (A.USED+0)) >= " & ListView4.Items(i).SubItems(2).Text & " GROUP BY LOT_NO,A.WITHDRAW_NO,DIDSTD ORDER BY DATE_EXPIRED LIMIT 1 ")

                            If dsWithdraw.Tables(0).Rows.Count > 0 Then
                                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = USED + " & ListView4.Items(i).SubItems(2).Text & "", " DRUG_ID = '" & ListView4.Items(i).SubItems(0).Text & "' AND LOT_NO = '" & dsWithdraw.Tables(0).Rows(0)("LOT_NO") & "' AND WITHDRAW_NO = '" & dsWithdraw.Tables(0).Rows(0)("WITHDRAW_NO") & "'")
                                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,USER_REC,PAYPRICE,CHARGEITEM,STATUS_AF,DRUG_DOSE,LOT_NO,WITHDRAW_NO,DRUGID)", "'" & vHcode & "','" & sPID & "','" & sSEQ & "','" & sDATE_SERV & "','" & sCLINIC & "','" & ListView4.Items(i).SubItems(0).Text & "','" & ListView4.Items(i).SubItems(18).Text & "','" & ListView4.Items(i).SubItems(2).Text & "','" & ListView4.Items(i).SubItems(10).Text & "','" & ListView4.Items(i).SubItems(3).Text & "','" & CDbl(ListView4.Items(i).SubItems(11).Text).ToString("0.00") & "','" & CDbl(ListView4.Items(i).SubItems(12).Text).ToString("0.00") & "','" & sPROVIDER & "','" & sDate & "','" & vUSERID & "','" & CDbl(ListView4.Items(i).SubItems(5).Text).ToString("0.00") & "','" & ListView4.Items(i).SubItems(9).Text & "','2','" & ListView4.Items(i).SubItems(13).Text & "','" & dsWithdraw.Tables(0).Rows(0)("LOT_NO") & "','" & dsWithdraw.Tables(0).Rows(0)("WITHDRAW_NO") & "','0.00'")
                            Else
                                MessageBox.Show("ไม่สามารถจ่ายยา ลำดับที่ " & ListView4.Items(i).SubItems(1).Text & " ได้ เนื่องจากยาไม่พอ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                ListView4.Items.RemoveAt(i)
                                Exit Sub
                            End If
                        End If 'dsWithdraw
                    Else
                        If ListView4.Items(i).SubItems(15).Text = "" Then
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,USER_REC,PAYPRICE,CHARGEITEM,STATUS_AF,DRUG_DOSE,LOT_NO,WITHDRAW_NO,DRUGID)", "'" & vHcode & "','" & sPID & "','" & sSEQ & "','" & sDATE_SERV & "','" & sCLINIC & "','" & ListView4.Items(i).SubItems(0).Text & "','" & ListView4.Items(i).SubItems(18).Text & "','" & ListView4.Items(i).SubItems(2).Text & "','" & ListView4.Items(i).SubItems(10).Text & "','" & ListView4.Items(i).SubItems(3).Text & "','" & CDbl(ListView4.Items(i).SubItems(11).Text).ToString("0.00") & "','" & CDbl(ListView4.Items(i).SubItems(12).Text).ToString("0.00") & "','" & sPROVIDER & "','" & sDate & "','" & vUSERID & "','" & CDbl(ListView4.Items(i).SubItems(5).Text).ToString("0.00") & "','" & ListView4.Items(i).SubItems(9).Text & "','2','" & ListView4.Items(i).SubItems(20).Text & "','" & ListView4.Items(i).SubItems(15).Text & "','" & ListView4.Items(i).SubItems(16).Text & "','0.00'")
                        End If
                    End If
                End If
            End If
        Next

        If tmpUpdate = False Then
            For i As Integer = 0 To ListView9.Items.Count - 1
                Dim sORDER_NO_OLD As String = ""

                Dim dsORDER_NO_OLD As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" LAB_ORDER ", " m_lab ", " WHERE SUBSTR(LAB_ORDER,1,4) = '" & sDATE_SERV.Substring(0, 4) & "' " & " ORDER BY LAB_ORDER DESC LIMIT 1 ")
                If dsORDER_NO_OLD.Tables(0).Rows.Count > 0 Then
                    sORDER_NO_OLD = CInt(dsORDER_NO_OLD.Tables(0).Rows(0)("LAB_ORDER") + 1)
                Else
                    sORDER_NO_OLD = sDATE_SERV.Substring(0, 4) & "000001"
                End If
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,LAB_ORDER,LAB_PROFILE,PROVIDER)", "'" & vHcode & "','" & sPID & "','" & sSEQ & "','" & sDATE_SERV & "','" & ListView9.Items(i).SubItems(11).Text & "','','" & sDate & "','" & vUSERID & "','" & ListView9.Items(i).SubItems(0).Text & "','" & CDbl(ListView9.Items(i).SubItems(2).Text).ToString("0.00") & "','" & CDbl(ListView9.Items(i).SubItems(4).Text).ToString("0.00") & "','" & CDbl(ListView9.Items(i).SubItems(3).Text).ToString("0.00") & "','" & ListView9.Items(i).SubItems(8).Text & "','2','" & sORDER_NO_OLD & "','','" & vPROVIDER_ID & "'")

                If ListView9.Items(i).SubItems(11).Text = "2" Then
                    Dim dsLAB As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" LAB_CODE ", " l_lab_profile ", " WHERE PROFILE = '" & ListView9.Items(i).SubItems(0).Text & "' ")
                    If dsLAB.Tables(0).Rows.Count > 0 Then

                        For j As Integer = 0 To dsLAB.Tables(0).Rows.Count - 1

                            Dim sORDER_NO_OLD2 As String = ""

                            Dim dsORDER_NO_OLD2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" LAB_ORDER ", " m_lab ", " WHERE SUBSTR(LAB_ORDER,1,4) = '" & sDATE_SERV.Substring(0, 4) & "' " & " ORDER BY LAB_ORDER DESC LIMIT 1 ")
                            If dsORDER_NO_OLD2.Tables(0).Rows.Count > 0 Then
                                sORDER_NO_OLD2 = CInt(dsORDER_NO_OLD2.Tables(0).Rows(0)("LAB_ORDER") + 1)
                            Else
                                sORDER_NO_OLD2 = sDATE_SERV.Substring(0, 4) & "000001"
                            End If

                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,LAB_ORDER,LAB_PROFILE,PROVIDER)", "'" & vHcode & "','" & sPID & "','" & sSEQ & "','" & sDATE_SERV & "','0','','" & sDate & "','" & vUSERID & "','" & dsLAB.Tables(0).Rows(j)("LAB_CODE") & "','0.00','0.00','0.00','07','2','" & sORDER_NO_OLD2 & "','" & ListView9.Items(i).SubItems(0).Text & "','" & vPROVIDER_ID & "'")
                        Next
                    End If
                End If

            Next
        End If

        For i As Integer = 0 To ListView10.Items.Count - 1
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_service_other (HOSPCODE,PID,SEQ,CLINIC,DATE_SERV,CHARGEITEM,CHARGELIST,PRICE,COST,PAYPRICE,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & sPID & "','" & sSEQ & "','" & sCLINIC & "','" & sDATE_SERV & "','" & ListView10.Items(i).SubItems(5).Text & "','" & ListView10.Items(i).SubItems(0).Text & "','" & CDbl(ListView10.Items(i).SubItems(2).Text).ToString("0.00") & "','" & CDbl(ListView10.Items(i).SubItems(4).Text).ToString("0.00") & "','" & CDbl(ListView10.Items(i).SubItems(3).Text).ToString("0.00") & "','" & sDate & "','" & vUSERID & "','2'")
        Next

        For i As Integer = 0 To ListView13.Items.Count - 1
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_charge_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,CHARGEITEM,CHARGELIST,QUANTITY,INSTYPE,PRICE,PAYPRICE,COST,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & sPID & "','" & sSEQ & "','" & sDATE_SERV & "','" & sCLINIC & "','" & ListView13.Items(i).SubItems(0).Text & "','" & ListView13.Items(i).SubItems(2).Text & "','" & ListView13.Items(i).SubItems(3).Text & "','" & sINSTYPE_NEW & "','" & CDbl(ListView13.Items(i).SubItems(4).Text).ToString("0.00") & "','" & CDbl(ListView13.Items(i).SubItems(5).Text).ToString("0.00") & "','" & CDbl(ListView13.Items(i).SubItems(6).Text).ToString("0.00") & "','" & sDate & "','" & vUSERID & "','2'")
        Next

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service_queue", "STATUS = '1',QNOW = '0',SEQ_SERVICE = '" & sSEQ & "'", "SEQ = '" & qSEQ & "'")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_appointment", "STATUS = '1'", "PID = '" & txtPID.Text & "' AND APDATE = '" & sDATE_SERV & "'")

        CheckAutoComplete("CHIEFCOMP", sCHIEFCOMP)

        Dim sFATHER_ID As String
        Dim sMOTHER_ID As String
        Dim sMARRY As String
        Dim sSCHOOL_STATUS As String
        Dim sPLACE_NEAR As String
        Dim sHI_TYPE As String
        Dim sHI_REMARK As String
        Dim sHCODE_NEAR As String

        Dim dssPPERSON_HEALTH As DataSet

        dssPPERSON_HEALTH = ClsBusiness.Lc_Business.SELECT_TABLE("*", "n_person_health", " WHERE PID = '" & txtPID.Text & "'")

        Dim tmpSMOKE As String = "0"
        Dim tmpALCOHOL As String = "0"
        Dim tmpEXERCISE As String = "0"
        Dim tmpTAST As String = "0"
        Dim tmpCAR As String = "0"
        Dim tmpCONDOM As String = "0"


        If dssPPERSON_HEALTH.Tables(0).Rows.Count > 0 Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_person_health", "PI = '" & MySqlHelper.EscapeString(txtHI.Text) & "',OPER = '" & MySqlHelper.EscapeString(txtOPER.Text) & "' ", "PID = '" & txtPID.Text & "'")
        Else

            Dim tmpGRAVID As String = "0"
            Dim tmpPARENT As String = "0"
            Dim tmpFATHER_DEAD As String = "0"
            Dim tmp_FATHER As String = "0"
            Dim tmp_MOTHER As String = "0"
            Dim tmp_MARRY As String = "0"
            Dim tmpFATHER_ID As String = "0"
            Dim tmpMOTHER_ID As String = "0"
            Dim tmpPARENT_STATUS As String = "0"
            Dim tmpPARENT_REMARK As String = "0"

            Dim tmpBROTHER As String = "0"
            Dim tmpSCHOOL_STATUS As String = "0"
            Dim tmpSCHOOL_LEVEL As String = "0"
            Dim tmpSCHOOL_RANK As String = "0"
            Dim tmpSCHOOL_NAME As String = "0"
            Dim tmpBROTHER_M As String = "0"
            Dim tmpBROTHER_F As String = "0"
            Dim tmpORDER_CHILD As String = "0"
            Dim tmpSCHOOL_YEAR As String = "0"
            Dim tmpSCHOOL_REMARK As String = "0"

            Dim tmpDRG1 As String = "0"
            Dim tmpDRG2 As String = "0"
            Dim tmpDRG3 As String = "0"
            Dim tmpDRG4 As String = "0"
            Dim tmpDRG5 As String = "0"
            Dim tmpDRG6 As String = "0"
            Dim tmpDRG7 As String = "0"
            Dim tmpDRG8 As String = "0"
            Dim tmpDRG9 As String = "0"
            Dim tmpDRG10 As String = "0"
            Dim tmpDRG11 As String = "0"
            Dim tmpDRG12 As String = "0"
            Dim tmpDRG13 As String = "0"
            Dim tmpDRG14 As String = "0"
            Dim tmpDRG15 As String = "0"

            Dim sPARENT As String = ""
            sPARENT = tmpGRAVID & "#" & tmpPARENT & "#" & tmpFATHER_DEAD & "#" & tmp_FATHER & "#" & tmp_MOTHER & "#" & tmp_MARRY & "#" & tmpFATHER_ID & "#" & tmpMOTHER_ID & "#" & tmpPARENT_STATUS & "#" & tmpPARENT_REMARK
            Dim sBROTHER As String = ""
            sBROTHER = tmpBROTHER & "#" & tmpSCHOOL_STATUS & "#" & tmpSCHOOL_LEVEL & "#" & tmpSCHOOL_RANK & "#" & tmpSCHOOL_NAME & "#" & tmpBROTHER_M & "#" & tmpBROTHER_F & "#" & tmpORDER_CHILD & "#" & tmpSCHOOL_YEAR & "#" & tmpSCHOOL_REMARK
            Dim sHX As String = ""
            sHX = tmpDRG1 & "#" & tmpDRG2 & "#" & tmpDRG3 & "#" & tmpDRG4 & "#" & tmpDRG5 & "#" & tmpDRG6 & "#" & tmpDRG7 & "#" & tmpDRG8 & "#" & tmpDRG9 & "#" & tmpDRG10 & "#" & tmpDRG11 & "#" & tmpDRG12 & "#" & tmpDRG13 & "#" & tmpDRG14 & "#" & tmpDRG15

            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_person_health (PID,PARENT,BROTHER,HX,SMOKE,ALCOHOL,EXERCISE,TAST,CAR,CONDOM,D_UPDATE,USER_REC,SMOKE_OFF,ALCOHOL_OFF,PI,OPER)", "'" & txtPID.Text & "','" & sPARENT & "','" & sBROTHER & "','" & sHX & "','" & tmpSMOKE & "','" & tmpALCOHOL & "','" & tmpEXERCISE & "','" & tmpTAST & "','" & tmpCAR & "','" & tmpCONDOM & "','" & sDate & "','" & vUSERID & "','','','" & MySqlHelper.EscapeString(txtHI.Text) & "','" & MySqlHelper.EscapeString(txtOPER.Text) & "'")

        End If


        Dim dsRemark As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(DX_REMARK,'') AS DX_REMARK,IFNULL(RX_REMARK,'') AS RX_REMARK,EXAM,HEENT,HEART,LUNG,AB,EXT,NEURO,IFNULL(l_va,'') AS l_va,IFNULL(R_VA,'') AS R_VA,IFNULL(BILL_BOOK,'') AS BILL_BOOK,IFNULL(BILL_NO,'') AS BILL_NO ", " n_service_remark ", "WHERE PID = '" & txtPID.Text & "' AND CLINIC = '" & txtCLINIC.Text & "' AND SEQ = '" & ModVariable.sSEQ & "'")
        If dsRemark.Tables(0).Rows.Count > 0 Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_service_remark", "DX_REMARK = '" & MySqlHelper.EscapeString(txtDx_Remark.Text) & "',PI = '" & MySqlHelper.EscapeString(txtPI.Text) & "',HEENT = '" & MySqlHelper.EscapeString(sHEENT) & "',HEART = '" & MySqlHelper.EscapeString(sHEART) & "',LUNG = '" & MySqlHelper.EscapeString(sLUNG) & "',AB = '" & MySqlHelper.EscapeString(sAB) & "',Ext = '" & MySqlHelper.EscapeString(sExt) & "',NEURO = '" & MySqlHelper.EscapeString(sNeuro) & "',EXAM = '" & MySqlHelper.EscapeString(sExResult) & "',l_va = '" & sVAleft & "',R_VA = '" & sVARight & "',VA_UNIT = '" & sVAUnit & "',BILL_BOOK = '" & sBILL_BOOK & "',BILL_NO = '" & sBILL_NO & "'", " SEQ = '" & ModVariable.sSEQ & "' AND PID = '" & txtPID.Text & "' AND CLINIC = '" & txtCLINIC.Text & "'")
        Else
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_service_remark (PID,SEQ,CLINIC,DX_REMARK,RX_REMARK,HEENT,HEART,LUNG,AB,EXT,NEURO,EXAM,l_va,R_VA,L_PH,R_PH,BILL_BOOK,BILL_NO,VA_UNIT,PI)", "'" & sPID & "','" & sSEQ & "','" & txtCLINIC.Text & "','" & MySqlHelper.EscapeString(txtDx_Remark.Text) & "','','" & MySqlHelper.EscapeString(sHEENT) & "','" & MySqlHelper.EscapeString(sHEART) & "','" & MySqlHelper.EscapeString(sLUNG) & "','" & MySqlHelper.EscapeString(sAB) & "','" & MySqlHelper.EscapeString(sExt) & "','" & MySqlHelper.EscapeString(sNeuro) & "','" & MySqlHelper.EscapeString(sExResult) & "','" & sVAleft & "','" & sVARight & "','" & sPHleft & "','" & sPHRight & "','" & sBILL_BOOK & "','" & sBILL_NO & "','" & sVAUnit & "','" & MySqlHelper.EscapeString(txtPI.Text) & "'")
        End If


        sHEENT = ""
        sHEART = ""
        sLUNG = ""
        sAB = ""
        sExt = ""
        sNeuro = ""
        sExResult = ""
        sDxResult = ""
        sVAleft = ""
        sVARight = ""

        Cursor.Current = Cursors.Default
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.BackColor = Color.Linen

        tmpUpdate = False
        ListView5.Visible = False
        ListView6.Visible = False
        ListView7.Visible = False
        ListView8.Visible = False
        ListView11.Visible = False

        ModVariable.sPID = sPID
        ModVariable.sSEQ = sSEQ
        ModVariable.sDATE_SERV = sDATE_SERV
        ModVariable.sCLINIC = sCLINIC
        ModVariable.sPROVIDER = sPROVIDER
        ModVariable.sD_UPDATE = sDate

        cmdLABappoint.Enabled = True
        cmdAppoint.Enabled = True

    End Sub


End Class
