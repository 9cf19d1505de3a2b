' Saves one outpatient visit from the doctor's service form. SaveData checks the required fields,
' then works out the HN, SEQ and the date and time strings. It clears the visit's existing child
' rows and writes the service, diagnosis, procedure, drug, lab, other-service, charge, accident
' and remark rows as MySQL-style SQL. Reads go through ClsBusiness.Lc_Business.SELECT_TABLE and
' writes through ClsBusinessEntity.Lc_BusinessEntity. The method reads form-level state such as
' sSEQ, tmpUpdate, qSEQ, the ac* accident fields and the s* exam fields. At the end it stores the
' saved keys back into the s* fields and reloads the screen.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports System.Globalization
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole save in a fixed order: validation, value derivation, deletes, inserts, status
    ''' updates, then UI reset and reload. Only the validation block can stop before anything is
    ''' written. The drug-stock branch can exit part way, after the service, diagnosis and procedure
    ''' rows are already written, and then the later steps do not run.
    ''' </summary>
    Private Sub SaveData()
        Cursor.Current = Cursors.WaitCursor
        ' Every value is kept as a string because it is concatenated straight into SQL text for
        ' the insert and update calls below.
        Dim iSEQ, iHN, iACTUALPAY, iCLINIC, iPROVIDER, iPID, iD_UPDATE As String
        Dim iTIME_SERV, iWAIST_CM, iHEADCIRCUM, iPDX, iBTEMP, iREFEROUTHOSP, iCAUSEOUT, iCHIEFCOMP, iWEIGHT, iHEIGHT As String
        Dim iSERVPLACE, iSBP, iDBP, iSBP2, iDBP2, iPR, iRR, iTYPEOUT, iCOST_BP, iPRICE_BP, iPAY_BP As String
        Dim iTYPEIN, iLOCATION, iINTIME, iINSTYPE_NEW, iINSID, iMAIN, iHSUB, iREFERINHOSP, iCAUSEIN, iREFERNO, iSUBINSTYPE, iDATE_SERV As String
        Dim rs, rs1 As DataSet
        Dim ix, iy As Integer
        Dim rs_Stock As DataSet
        Dim rs_Drug As DataSet
        Dim iz, i5 As Integer
        Dim rs_Lab, rs_Lab_P As DataSet
        Dim i7 As Integer
        Dim sLAB_ORDER As String
        Dim rs_Lab_Order As DataSet
        Dim dt_Now As Date
        Dim i10 As Integer

        ' Each blocking check shows a message, focuses the field (switching tab where needed) and
        ' exits before any database write. The time is judged empty once the mask characters ":"
        ' and "_" are removed.
        If txtTIME_SERV.Text.Replace(":", "").Replace("_", "") = "" Then
            MessageBox.Show("กรุณาบันทึกเวลาให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            txtTIME_SERV.Select()
            Exit Sub
        Else
            Try
                ' The time must parse as exact "HHmmss" once the colons are removed. For example,
                ' "08:30:00" becomes "083000" and passes, while "25:00:00" throws and is rejected
                ' here.
                dt_Now = DateTime.ParseExact(txtTIME_SERV.Text.Replace(":", ""), "HHmmss", CultureInfo.CurrentCulture)
                dt_Now.ToString("HH:mm:ss")
            Catch ex As Exception
                MessageBox.Show("กรุณาบันทึกเวลาให้บริการให้ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                txtTIME_SERV.Select()
                Exit Sub
            End Try
        End If
        If txtCHIEFCOMP.Text = "" Then
            MessageBox.Show("กรุณาบันทึกอาการสำคัญก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            TabControl1.SelectedIndex = 0
            txtCHIEFCOMP.Select()
            Exit Sub
        End If
        ' This is only a warning: saving carries on after it. CDbl throws if tmpAge is not
        ' numeric.
        If CDbl(tmpAge) < 2 And txtHEADCIRCUM.Text = "0" Then
            MessageBox.Show("ควรบันทึกเส้นรอบศีรษะเด็กด้วย!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        If txtPDx.Text = "" Then
            MessageBox.Show("กรุณาบันทึกการวินิจฉัยหลักก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            TabControl1.SelectedIndex = 1
            txtPDx.Select()
            Exit Sub
        End If

        ' A description of "xxx" is rejected in the same way as an empty diagnosis code.
        If txtPDxDesc.Text = "xxx" Then
            MessageBox.Show("กรุณาบันทึกการวินิจฉัยหลักให้ถูกต้องก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            TabControl1.SelectedIndex = 1
            txtPDx.Select()
            Exit Sub
        End If
        ' The summary-of-treatment code is required. The value "3" then also requires a valid
        ' referral-out hospital and cause, checked by CheckHOSP and CheckCAUSEOUT.
        If txtTYPEOUT.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณาบันทึกสรุปการรักษาก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            TabControl1.SelectedIndex = 6
            txtTYPEOUT.Select()
            Exit Sub
        End If
        If txtTYPEOUT.Text = "3" Then
            If Not CheckHOSP(txtREFEROUTHOSP.Text) Then
                MessageBox.Show("กรุณาระบุหน่วยบริการที่บันทึกให้ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                TabControl1.SelectedIndex = 6
                txtREFEROUTHOSP.Select()
                Exit Sub
            End If
            If Not CheckCAUSEOUT(txtCAUSEOUT.Text) Then
                MessageBox.Show("กรุณาระบุสาเหตุการส่งต่อให้ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                TabControl1.SelectedIndex = 6
                txtCAUSEOUT.Select()
                Exit Sub
            End If
        End If

        If txtPID.Text.Replace("_", "") = "" Then
            MessageBox.Show("ไม่สามารถบันทึกได้ ไม่มี PID!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            txtPID.Select()
            Exit Sub
        End If

        ' For insurance types "0100" and "4200", lblMAIN must already be filled before the visit
        ' can be saved.
        If (txtINSTYPE_NEW.Text.Replace("_", "") = "0100" Or txtINSTYPE_NEW.Text.Replace("_", "") = "4200") And lblMAIN.Text = "" Then
            MessageBox.Show("ไม่สามารถบันทึกได้ กรุณาตรวจสอบสิทธิก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            txtTIME_SERV.Select()
            Exit Sub
        End If

        '------------------- Start Assign Data to Variable -----------------------
        iD_UPDATE = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' iD_UPDATE, built just above, takes the first four characters of MySQL_Sysdate as a year
        ' and subtracts 543, then appends the next ten characters. For example, a value starting
        ' "2567" yields "2024…". The string needs at least 14 characters or Substring throws.
        iPID = txtPID.Text
        iHN = txtHN.Text
        ' With no HN on the form, the next one is MAX(HN+0)+1 over m_person. The "+0" makes MySQL
        ' compare numerically, and an empty table (a DBNull maximum) gives "1".
        If iHN = "" Then
            rs = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(HN+0) AS HN", " m_person", "")
            If IsDBNull(rs.Tables(0).Rows(0).Item("HN")) Then
                iHN = "1"
            Else
                iHN = CInt(rs.Tables(0).Rows(0).Item("HN") + 1)
            End If
        End If

        ' A new visit (sSEQ empty) gets an 11-character SEQ: a four-digit year followed by a
        ' seven-digit counter. The year is iD_UPDATE's year with 543 added back. VB turns the
        ' string plus number into a numeric sum, so "2024" + 543 gives 2567. An existing visit
        ' reuses sSEQ, so the save rewrites that visit instead of creating one.
        iSEQ = ""
        If sSEQ = "" Then
            rs = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ", " m_service", " WHERE LENGTH(SEQ) = 11 ")
            If rs.Tables(0).Rows.Count = 0 Then
                iSEQ = ((iD_UPDATE.Substring(0, 4) + 543) & "0000001")
            Else
                ' This looks only at this year's 11-character SEQs. When none exist, the counter
                ' restarts at 0000001.
                rs1 = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(SEQ+0) AS SEQ", " m_service", " WHERE SUBSTR(SEQ,1,4) = '" & iD_UPDATE.Substring(0, 4) + 543 & "' AND LENGTH(SEQ) = 11 GROUP BY SEQ ORDER BY SEQ+0 DESC LIMIT 1")
                If rs1.Tables(0).Rows.Count = 0 Then
                    iSEQ = ((iD_UPDATE.Substring(0, 4) + 543) & "0000001")
                Else
                    ' The counter is taken from character 4 onward and incremented, then padded
                    ' back to seven digits. For example, "25670000042" gives "25670000043".
                    iSEQ = CLng(rs1.Tables(0).Rows(0).Item("SEQ").ToString.Substring(4)) + 1
                    Dim sTmp As String = iD_UPDATE.Substring(0, 4) + 543
                    iSEQ = sTmp & CLng(iSEQ).ToString("0000000")
                End If
            End If
        Else
            iSEQ = sSEQ
        End If

        iTYPEIN = txtTYPEIN.Text
        ' Without the refer-in box ticked, the refer-in hospital, cause and number are blanked, so
        ' stale values are not stored.
        If chkREFERIN.Checked = False Then
            sREFERINHOSP = "" : sCAUSEIN = "" : sREFERNO = ""
        End If
        ' The service date is parsed with CDate in the current culture and formatted as yyyyMMdd,
        ' then 543 is subtracted from the year. For example, "25670115" becomes "20240115".
        dt_Now = CDate(txtDATE_SERV.Text)
        iDATE_SERV = dt_Now.ToString("yyyyMMdd")
        iDATE_SERV = (iDATE_SERV.ToString.Substring(0, 4) - 543) & iDATE_SERV.ToString.Substring(4, 4)
        ' The stored time drops colons and mask underscores, so "08:30:00" becomes "083000".
        iTIME_SERV = Trim(txtTIME_SERV.Text.Replace(":", "")).Replace("_", "")
        iLOCATION = ""
        ' Location code "2" is used only when tmpTypeArea is "4"; every other value gives "1".
        If tmpTypeArea = "4" Then
            iLOCATION = "2"
        Else
            iLOCATION = "1"
        End If
        iINTIME = ""
        ' INTIME is "2" when the HHmmss number falls before vINTIME or after vOUTTIME, otherwise
        ' "1". For example, 183000 against an out-time of 163000 gives "2".
        If CInt(txtTIME_SERV.Text.Replace(":", "")) < CInt(CInt(vINTIME).ToString("000000")) Or CInt(txtTIME_SERV.Text.Replace(":", "")) > CInt(CInt(vOUTTIME).ToString("000000")) Then
            iINTIME = "2"
        Else
            iINTIME = "1"
        End If
        If chkREFERIN.Checked = False Then
            sREFERINHOSP = "" : sCAUSEIN = "" : sREFERNO = ""
        End If
        iINSTYPE_NEW = ""
        ' A blank insurance type is saved as "9100".
        If txtINSTYPE_NEW.Text.Replace("_", "") = "" Then
            iINSTYPE_NEW = "9100"
        Else
            iINSTYPE_NEW = txtINSTYPE_NEW.Text
        End If
        iINSID = tmpINSID
        iMAIN = tmpMAIN
        iHSUB = tmpHSUB
        iREFERINHOSP = sREFERINHOSP
        iCAUSEIN = sCAUSEIN
        iREFERNO = sREFERNO
        iCHIEFCOMP = txtCHIEFCOMP.Text
        iSUBINSTYPE = ""
        iSERVPLACE = ""
        If optServPlace1.Checked = True Then
            iSERVPLACE = "1"
        Else
            iSERVPLACE = "2"
        End If
        iBTEMP = txtBTEMP.Text
        iSBP = txtSBP.Text
        iDBP = txtDBP.Text
        iSBP2 = txtSBP2.Text
        iDBP2 = txtDBP2.Text
        iPR = txtPR.Text
        iRR = txtRR.Text
        iWEIGHT = txtWEIGHT.Text
        iHEIGHT = txtHEIGHT.Text
        iWAIST_CM = txtWAIST_CM.Text
        iHEADCIRCUM = txtHEADCIRCUM.Text
        iPDX = txtPDx.Text
        iTYPEOUT = txtTYPEOUT.Text
        iREFEROUTHOSP = txtREFEROUTHOSP.Text.Replace("_", "")
        iCAUSEOUT = txtCAUSEOUT.Text.Replace("_", "")
        ' The referral-out hospital and cause are kept only for summary code "3"; any other
        ' outcome stores them empty.
        If iTYPEOUT <> "3" Then
            iREFEROUTHOSP = "" : iCAUSEOUT = ""
        End If

        ' The totals are formatted to two decimals for text columns. CDbl on txtACTUALPAY throws
        ' if the box does not hold a number, and no handler surrounds it.
        iCOST_BP = tmpCOSTALL.ToString("#0.00")
        iPRICE_BP = tmpSumPriceAll.ToString("#0.00")
        iPAY_BP = tmpSumPayAll.ToString("#0.00")
        iACTUALPAY = CDbl(txtACTUALPAY.Text).ToString("#0.00")
        iCLINIC = txtCLINIC.Text
        iPROVIDER = txtPROVIDER.Text

        '------------------- จบ Assign Data to Variable -----------------------
        '------------------- Update Data00 -----------------------
        If iSEQ <> "" Then
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_service", " WHERE SEQ = '" & iSEQ & "' AND PID = '" & iPID & "'")
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_diagnosis_opd", " WHERE SEQ = '" & iSEQ & "' AND PID = '" & iPID & "'")
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_procedure_opd", " WHERE SEQ = '" & iSEQ & "' AND PID = '" & iPID & "'")
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_labfu", " WHERE SEQ = '" & iSEQ & "' AND PID = '" & iPID & "'")
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_service_other", " WHERE SEQ = '" & iSEQ & "' AND PID = '" & iPID & "'")
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_charge_opd", " WHERE SEQ = '" & iSEQ & "' AND PID = '" & iPID & "'")
        End If

        '1.------------------- Update Table m_service -----------------------
        Try
            ' Any exception from this insert is swallowed by the empty Catch, and the save carries
            ' on to the child tables either way. STATUS_AF is written as '2' here and in every
            ' other insert in this method.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_service (HOSPCODE,PID,HN,SEQ,DATE_SERV,TIME_SERV,LOCATION,INTIME,INSTYPE,INSID,MAIN,TYPEIN,REFERINHOSP,CAUSEIN,CHIEFCOMP,SERVPLACE,BTEMP,SBP,DBP,SBP2,DBP2,PR,RR,TYPEOUT,REFEROUTHOSP,CAUSEOUT,COST,PRICE,PAYPRICE,ACTUALPAY,D_UPDATE,WEIGHT,HEIGHT,HEADCIRCUM,WAIST_CM,PDX,USER_REC,STATUS_AF,SUBINSTYPE,ILLREASON,HSUB)", _
                                         "'" & vHcode & "','" & SqlText(iPID) & "','" & SqlText(iHN) & "','" & iSEQ & "','" & iDATE_SERV & "','" & iTIME_SERV & "','" & iLOCATION & "','" & iINTIME & "','" & SqlText(iINSTYPE_NEW) & "','" & SqlText(iINSID) & "','" & SqlText(iMAIN) & "','" & SqlText(iTYPEIN) & "','" & SqlText(iREFERINHOSP) & "','" & SqlText(iCAUSEIN) & "','" & SqlText(iCHIEFCOMP) & "','" & iSERVPLACE & "','" & SqlText(iBTEMP) & "','" & SqlText(iSBP) & "','" & SqlText(iDBP) & "','" & SqlText(iSBP2) & "','" & SqlText(iDBP2) & "','" & SqlText(iPR) & "','" & SqlText(iRR) & "','" & SqlText(iTYPEOUT) & "','" & SqlText(iREFEROUTHOSP) & "','" & SqlText(iCAUSEOUT) & "','" & iCOST_BP & "','" & iPRICE_BP & "','" & iPAY_BP & "','" & iACTUALPAY & "','" & iD_UPDATE & "','" & SqlText(iWEIGHT) & "','" & SqlText(iHEIGHT) & "','" & SqlText(iHEADCIRCUM) & "','" & SqlText(iWAIST_CM) & "','" & SqlText(iPDX) & "','" & vUSERID & "','2','" & tmpINSTYPE_OLD & "','" & iSUBINSTYPE & "','" & SqlText(iHSUB) & "'")
        Catch ex As Exception

        End Try

        '2.------------------- Update Table m_diagnosis_opd -----------------------
        Try
            ' The principal diagnosis is written as DIAGTYPE "1" with the form's clinic and
            ' provider. Failures are ignored in the same way.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_diagnosis_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE,CLINIC,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", _
                                        "'" & vHcode & "','" & iPID & "','" & iSEQ & "','" & iDATE_SERV & "','" & "1" & "','" & iPDX & "','" & iCLINIC & "','" & iPROVIDER & "','" & iD_UPDATE & "','" & vUSERID & "','" & "2" & "'")
        Catch ex As Exception

        End Try


        '----------- ย้าย code ชนิดตรวจ ----------------------

        For iy = 0 To ListView2.Items.Count - 1
            ' ListView2 holds the further diagnoses. Sub-item 0 is the code, 1 the type, 5 the
            ' clinic and 4 the provider. These inserts have no Try, so a failure stops the save
            ' here.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_diagnosis_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE,CLINIC,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", _
                "'" & vHcode & "','" & iPID & "','" & iSEQ & "','" & iDATE_SERV & "','" & ListView2.Items(iy).SubItems(1).Text & "','" & ListView2.Items(iy).SubItems(0).Text & "','" & ListView2.Items(iy).SubItems(5).Text & "','" & ListView2.Items(iy).SubItems(4).Text & "','" & iD_UPDATE & "','" & vUSERID & "','" & "2" & "'")
        Next

        ' Each ListView3 row is a procedure. Sub-item 0 is the code, 2 the amount, 3 the price, 4
        ' the pay price, 5 the cost, 6 the provider and 8 the charge item. CDbl throws on
        ' non-numeric cost or pay text.
        For ix = 0 To ListView3.Items.Count - 1
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_procedure_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,PROCEDCODE,SERVICEPRICE,PROVIDER,D_UPDATE,USER_REC,COST,PAYPRICE,CHARGEITEM,STATUS_AF,AMOUNT)", _
                                            "'" & vHcode & "','" & iPID & "','" & iSEQ & "','" & iDATE_SERV & "','" & iCLINIC & "','" & ListView3.Items(ix).SubItems(0).Text & "','" & ListView3.Items(ix).SubItems(3).Text & "','" & ListView3.Items(ix).SubItems(6).Text & "','" & iD_UPDATE & "','" & vUSERID & "','" & CDbl(ListView3.Items(ix).SubItems(5).Text).ToString("0.00") & "','" & CDbl(ListView3.Items(ix).SubItems(4).Text).ToString("0.00") & "','" & ListView3.Items(ix).SubItems(8).Text & "','" & "2" & "','" & ListView3.Items(ix).SubItems(2).Text & "'")
        Next

        '3.------------------- Update Table m_drug_opd -----------------------

        'Check Drug Stock
        For iz = 0 To ListView4.Items.Count - 1
            ' Drug rows are handled only when dDrugStore is "1", and only while tmpUpdate is
            ' False. When stock checking is on, the chosen lot and withdrawal must have AMOUNT_ALL
            ' minus USED at least equal to the quantity in sub-item 2. If so, its USED is raised
            ' by that quantity and the drug row is written against it.
            If dDrugStore = "1" Then
                'Check Drug Stock Complete
                If tmpUpdate = False And chkDrugStock.Checked = True Then
                    rs_Stock = ClsBusiness.Lc_Business.SELECT_TABLE("*", " d_drug_withdraw ", " WHERE ((AMOUNT_ALL+0) - (USED+0)) >= " & ListView4.Items(iz).SubItems(2).Text & " AND DRUG_ID = '" & ListView4.Items(iz).SubItems(0).Text & "' AND LOT_NO = '" & ListView4.Items(iz).SubItems(15).Text & "' AND WITHDRAW_NO = '" & ListView4.Items(iz).SubItems(16).Text & "' ")
                    If rs_Stock.Tables(0).Rows.Count > 0 Then
                        '********************* ลดจำนวนยาลง *********************
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = USED + " & ListView4.Items(iz).SubItems(2).Text & "", " DRUG_ID = '" & ListView4.Items(iz).SubItems(0).Text & "' AND LOT_NO = '" & ListView4.Items(iz).SubItems(15).Text & "' AND WITHDRAW_NO = '" & ListView4.Items(iz).SubItems(16).Text & "'")

                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,USER_REC,PAYPRICE,CHARGEITEM,STATUS_AF,DRUG_DOSE,LOT_NO,WITHDRAW_NO,DRUGID)", _
                        "'" & vHcode & "','" & iPID & "','" & iSEQ & "','" & iDATE_SERV & "','" & iCLINIC & "','" & ListView4.Items(iz).SubItems(0).Text & "','" & ListView4.Items(iz).SubItems(18).Text & "','" & ListView4.Items(iz).SubItems(2).Text & "','" & ListView4.Items(iz).SubItems(10).Text & "','" & ListView4.Items(iz).SubItems(3).Text & "','" & CDbl(ListView4.Items(iz).SubItems(11).Text).ToString("0.00") & "','" & CDbl(ListView4.Items(iz).SubItems(12).Text).ToString("0.00") & "','" & iPROVIDER & "','" & iD_UPDATE & "','" & vUSERID & "','" & CDbl(ListView4.Items(iz).SubItems(5).Text).ToString("0.00") & "','" & ListView4.Items(iz).SubItems(9).Text & "','" & "2" & "','" & ListView4.Items(iz).SubItems(13).Text & "','" & ListView4.Items(iz).SubItems(15).Text & "','" & ListView4.Items(iz).SubItems(16).Text & "','" & "0.00" & "'")
                    Else
                        '********************* ตัดยาอื่นแทน ***********************
                        rs_Drug = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD,DNAME,CHARGEITEM,UNIT_PRICE,UNIT_COST,AMOUNT_DEFAULT,AMOUNT_ALL,UNIT_PACKING,A.UNIT,SUB_UNIT,STATUS,LOT_NO,DATE_EXPIRED,IFNULL(A.USED+0,'0') AS DRUGUSED,A.WITHDRAW_NO", "d_drug_withdraw A JOIN l_drugprice B ON(A.DRUG_ID = DIDSTD) JOIN d_withdraw_no C ON(A.WITHDRAW_NO = C.WITHDRAW_NO)", " WHERE A.DRUG_ID = '" & ListView4.Items(iz).SubItems(0).Text & "'  AND DATE_OUT <= '" & iDATE_SERV & "' AND ((A.AMOUNT_ALL+0) - (A.USED+0)) >= " & ListView4.Items(iz).SubItems(2).Text & " GROUP BY LOT_NO,A.WITHDRAW_NO,DIDSTD ORDER BY DATE_EXPIRED LIMIT 1 ")
                        ' If the chosen lot is short, another lot of the same drug is picked. It
                        ' must have been withdrawn on or before the service date and have enough
                        ' left. The earliest DATE_EXPIRED is taken, and that lot's USED is
                        ' increased and its LOT_NO and WITHDRAW_NO are recorded.
                        If rs_Drug.Tables(0).Rows.Count > 0 Then
                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = USED + " & ListView4.Items(iz).SubItems(2).Text & "", " DRUG_ID = '" & ListView4.Items(iz).SubItems(0).Text & "' AND LOT_NO = '" & rs_Drug.Tables(0).Rows(0).Item("LOT_NO") & "' AND WITHDRAW_NO = '" & rs_Drug.Tables(0).Rows(0).Item("WITHDRAW_NO") & "'")
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,USER_REC,PAYPRICE,CHARGEITEM,STATUS_AF,DRUG_DOSE,LOT_NO,WITHDRAW_NO,DRUGID)", _
                                                    "'" & vHcode & "','" & iPID & "','" & iSEQ & "','" & iDATE_SERV & "','" & iCLINIC & "','" & ListView4.Items(iz).SubItems(0).Text & "','" & ListView4.Items(iz).SubItems(18).Text & "','" & ListView4.Items(iz).SubItems(2).Text & "','" & ListView4.Items(iz).SubItems(10).Text & "','" & ListView4.Items(iz).SubItems(3).Text & "','" & CDbl(ListView4.Items(iz).SubItems(11).Text).ToString("0.00") & "','" & CDbl(ListView4.Items(iz).SubItems(12).Text).ToString("0.00") & "','" & iPROVIDER & "','" & iD_UPDATE & "','" & vUSERID & "','" & CDbl(ListView4.Items(iz).SubItems(5).Text).ToString("0.00") & "','" & ListView4.Items(iz).SubItems(9).Text & "','" & "2" & "','" & ListView4.Items(iz).SubItems(13).Text & "','" & rs_Drug.Tables(0).Rows(0).Item("LOT_NO") & "','" & rs_Drug.Tables(0).Rows(0).Item("WITHDRAW_NO") & "','" & "0.00" & "'")
                        Else
                            ' With no lot able to cover the quantity, the item is removed from
                            ' ListView4 and the method exits. Rows already written stay, while
                            ' labs, other services, charges, accident, queue and remark are not
                            ' saved.
                            MessageBox.Show("ไม่สามารถจ่ายยา ลำดับที่ " & ListView4.Items(iz).SubItems(1).Text & " ได้ เนื่องจากยาไม่พอ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            ListView4.Items.RemoveAt(iz)
                            Exit Sub
                        End If
                    End If
                ElseIf tmpUpdate = False And chkDrugStock.Checked = False Then
                    ' With stock checking off, only items with no lot number (sub-item 15) are
                    ' written, and stock is not touched. DRUG_DOSE comes from sub-item 20 here
                    ' instead of 13.
                    If ListView4.Items(iz).SubItems(15).Text = "" Then
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,USER_REC,PAYPRICE,CHARGEITEM,STATUS_AF,DRUG_DOSE,LOT_NO,WITHDRAW_NO,DRUGID)", _
                            "'" & vHcode & "','" & iPID & "','" & iSEQ & "','" & iDATE_SERV & "','" & iCLINIC & "','" & ListView4.Items(iz).SubItems(0).Text & "','" & ListView4.Items(iz).SubItems(18).Text & "','" & ListView4.Items(iz).SubItems(2).Text & "','" & ListView4.Items(iz).SubItems(10).Text & "','" & ListView4.Items(iz).SubItems(3).Text & "','" & CDbl(ListView4.Items(iz).SubItems(11).Text).ToString("0.00") & "','" & CDbl(ListView4.Items(iz).SubItems(12).Text).ToString("0.00") & "','" & iPROVIDER & "','" & iD_UPDATE & "','" & vUSERID & "','" & CDbl(ListView4.Items(iz).SubItems(5).Text).ToString("0.00") & "','" & ListView4.Items(iz).SubItems(9).Text & "','" & "2" & "','" & ListView4.Items(iz).SubItems(20).Text & "','" & ListView4.Items(iz).SubItems(15).Text & "','" & ListView4.Items(iz).SubItems(16).Text & "','" & "0.00" & "'")
                    End If
                End If
            End If
        Next

        'Check Lab Order
        If tmpUpdate = False Then
            '----------- ย้าย code แลป ----------------------

            For i7 = 0 To ListView9.Items.Count - 1
                ' Lab rows are written only when tmpUpdate is False. Each lab gets the next
                ' LAB_ORDER for the service year: the highest existing one plus 1, or year
                ' followed by "000001". For example, "2024000041" becomes 2024000042, which still
                ' fits in an Integer for CInt.
                sLAB_ORDER = ""
                rs_Lab_Order = ClsBusiness.Lc_Business.SELECT_TABLE(" LAB_ORDER ", " m_lab ", " WHERE SUBSTR(LAB_ORDER,1,4) = '" & iDATE_SERV.Substring(0, 4) & "'  ORDER BY LAB_ORDER DESC LIMIT 1 ")
                If rs_Lab_Order.Tables(0).Rows.Count > 0 Then
                    sLAB_ORDER = CInt(rs_Lab_Order.Tables(0).Rows(0).Item("LAB_ORDER") + 1)
                Else
                    sLAB_ORDER = iDATE_SERV.Substring(0, 4) & "000001"
                End If
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,LAB_ORDER,LAB_PROFILE,PROVIDER)", _
                    "'" & vHcode & "','" & iPID & "','" & iSEQ & "','" & iDATE_SERV & "','" & ListView9.Items(i7).SubItems(11).Text & "','" & "" & "','" & iD_UPDATE & "','" & vUSERID & "','" & ListView9.Items(i7).SubItems(0).Text & "','" & CDbl(ListView9.Items(i7).SubItems(2).Text).ToString("0.00") & "','" & CDbl(ListView9.Items(i7).SubItems(4).Text).ToString("0.00") & "','" & CDbl(ListView9.Items(i7).SubItems(3).Text).ToString("0.00") & "','" & ListView9.Items(i7).SubItems(8).Text & "','" & "2" & "','" & sLAB_ORDER & "','" & "" & "','" & vPROVIDER_ID & "'")

                ' A LAB_TYPE of "2" marks a profile. Each lab code listed for it in l_lab_profile
                ' is added as its own row with zero prices, charge item "07" and LAB_PROFILE set
                ' to the profile code.
                If ListView9.Items(i7).SubItems(11).Text = "2" Then 'ถ้าเป็น Profile ให้ใส่ Lab ย่อยต่อท้าย
                    rs_Lab = ClsBusiness.Lc_Business.SELECT_TABLE(" LAB_CODE ", " l_lab_profile ", " WHERE PROFILE = '" & ListView9.Items(i7).SubItems(0).Text & "' ")
                    If rs_Lab.Tables(0).Rows.Count > 0 Then
                        For i10 = 0 To rs_Lab.Tables(0).Rows.Count - 1
                            sLAB_ORDER = ""
                            ' LAB_ORDER is queried again before every sub-lab insert, so each
                            ' sub-lab takes the number after the row just written.
                            rs_Lab_P = ClsBusiness.Lc_Business.SELECT_TABLE(" LAB_ORDER ", " m_lab ", " WHERE SUBSTR(LAB_ORDER,1,4) = '" & iDATE_SERV.Substring(0, 4) & "'  ORDER BY LAB_ORDER DESC LIMIT 1 ")
                            If rs_Lab_P.Tables(0).Rows.Count > 0 Then
                                sLAB_ORDER = CInt(rs_Lab_P.Tables(0).Rows(0).Item("LAB_ORDER") + 1)
                            Else
                                sLAB_ORDER = iDATE_SERV.Substring(0, 4) & "000001"
                            End If
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,LAB_ORDER,LAB_PROFILE,PROVIDER)", _
                                "'" & vHcode & "','" & iPID & "','" & iSEQ & "','" & iDATE_SERV & "','" & "0" & "','" & "" & "','" & iD_UPDATE & "','" & vUSERID & "','" & rs_Lab.Tables(0).Rows(i10).Item("LAB_CODE") & "','" & "0.00" & "','" & "0.00" & "','" & "0.00" & "','" & "07" & "','" & "2" & "','" & sLAB_ORDER & "','" & ListView9.Items(i7).SubItems(0).Text & "','" & vPROVIDER_ID & "'")
                        Next
                    End If
                End If
            Next
        End If

        '4.------------------- Update Table m_service_other -----------------------
        For i5 = 0 To ListView10.Items.Count - 1
            ' Each ListView10 row is another service. Sub-item 5 is the charge item, 0 the charge
            ' list, 2 the price, 4 the cost and 3 the pay price.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_service_other (HOSPCODE,PID,SEQ,CLINIC,DATE_SERV,CHARGEITEM,CHARGELIST,PRICE,COST,PAYPRICE,D_UPDATE,USER_REC,STATUS_AF)", _
                                                "'" & vHcode & "','" & iPID & "','" & iSEQ & "','" & iCLINIC & "','" & iDATE_SERV & "','" & ListView10.Items(i5).SubItems(5).Text & "','" & ListView10.Items(i5).SubItems(0).Text & "','" & CDbl(ListView10.Items(i5).SubItems(2).Text).ToString("0.00") & "','" & CDbl(ListView10.Items(i5).SubItems(4).Text).ToString("0.00") & "','" & CDbl(ListView10.Items(i5).SubItems(3).Text).ToString("0.00") & "','" & iD_UPDATE & "','" & vUSERID & "','" & "2" & "'")
        Next

        '5.------------------- Update Table m_charge_opd -----------------------
        For ix = 0 To ListView13.Items.Count - 1
            ' Each ListView13 charge row is stored with this visit's resolved insurance type, so a
            ' blank type becomes "9100" here too.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_charge_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,CHARGEITEM,CHARGELIST,QUANTITY,INSTYPE,PRICE,PAYPRICE,COST,D_UPDATE,USER_REC,STATUS_AF)", _
                                            "'" & vHcode & "','" & iPID & "','" & iSEQ & "','" & iDATE_SERV & "','" & iCLINIC & "','" & ListView13.Items(ix).SubItems(0).Text & "','" & ListView13.Items(ix).SubItems(2).Text & "','" & ListView13.Items(ix).SubItems(3).Text & "','" & iINSTYPE_NEW & "','" & CDbl(ListView13.Items(ix).SubItems(4).Text).ToString("0.00") & "','" & CDbl(ListView13.Items(ix).SubItems(5).Text).ToString("0.00") & "','" & CDbl(ListView13.Items(ix).SubItems(6).Text).ToString("0.00") & "','" & iD_UPDATE & "','" & vUSERID & "','" & "2" & "'")
        Next

        ' Without the accident box ticked, any accident row for this visit is removed, and the one
        ' keyed by queue number qSEQ too when it is set. With it ticked, the row is deleted and
        ' rewritten from the ac* fields.
        If chkACCIDENT.Checked = False Then
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_accident", " WHERE SEQ = '" & iSEQ & "' AND PID = '" & iPID & "'")
            If qSEQ <> "" Then
                ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_accident", " WHERE QNO = '" & qSEQ & "'")
            End If
        Else
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_accident", " WHERE SEQ = '" & iSEQ & "' AND PID = '" & iPID & "'")
            ' DATETIME_SERV joins the date and time strings, for example "20240115" and "083000"
            ' become "20240115083000".
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_accident (HOSPCODE,SEQ,PID,DATETIME_SERV,DATETIME_AE,AETYPE,AEPLACE,TYPEIN_AE,TRAFFIC,VEHICLE,ALCOHOL,NACROTIC_DRUG,BELT,HELMET,AIRWAY,STOPBLEED,SPLINT,FLUID,URGENCY,COMA_EYE,COMA_SPEAK,COMA_MOVEMENT,QNO,USER_REC,D_UPDATE,STATUS_AF)", _
            "'" & vHcode & "','" & iSEQ & "','" & iPID & "','" & iDATE_SERV & iTIME_SERV & "','" & acDATETIME_AE & "','" & acAETYPE & "','" & acAEPLACE & "','" & acTYPEIN_AE & "','" & acTRAFFIC & "','" & acVEHICLE & "','" & acALCOHOL & "','" & acNACROTIC_DRUG & "','" & acBELT & "','" & acHELMET & "','" & acAIRWAY & "','" & acSTOPBLEED & "','" & acSPLINT & "','" & acFLUID & "','" & acURGENCY & "','" & acCOMA_EYE & "','" & acCOMA_SPEAK & "','" & acCOMA_MOVEMENT & "','" & qSEQ & "','" & vUSERID & "','" & iD_UPDATE & "','2'")
        End If

        ' Marks the queue entry qSEQ as served and links it to the saved SEQ.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service_queue", "STATUS = '1',QNOW = '0',SEQ_SERVICE = '" & iSEQ & "'", "SEQ = '" & qSEQ & "'")  'Update STATUS

        ' Every appointment for this PID dated on the service date is marked with STATUS '1'.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_appointment", "STATUS = '1'", "PID = '" & txtPID.Text & "' AND APDATE = '" & iDATE_SERV & "'")  'Update STATUS


        CheckAutoComplete("CHIEFCOMP", iCHIEFCOMP)  'เรียก Auto

        ' tmpServiceRemark "0" means no remark row exists yet, so one is inserted. Otherwise the
        ' existing row, matched on sSEQ, PID and clinic, is updated.
        If tmpServiceRemark = "0" Then
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_service_remark (PID,SEQ,CLINIC,DX_REMARK,RX_REMARK,HEENT,HEART,LUNG,AB,EXT,NEURO,EXAM,l_va,R_VA,L_PH,R_PH,BILL_BOOK,BILL_NO,VA_UNIT,PI)", _
                                                "'" & SqlText(iPID) & "','" & SqlText(iSEQ) & "','" & SqlText(txtCLINIC.Text) & "','" & SqlText(txtDx_Remark.Text) & "','" & SqlText(txtDrug_Remark.Text) & "','" & SqlText(sHEENT) & "','" & SqlText(sHEART) & "','" & SqlText(sLUNG) & "','" & SqlText(sAB) & "','" & SqlText(sExt) & "','" & SqlText(sNeuro) & "','" & SqlText(sExResult) & "','" & SqlText(sVAleft) & "','" & SqlText(sVARight) & "','" & SqlText(sPHleft) & "','" & SqlText(sPHRight) & "','" & SqlText(sBILL_BOOK) & "','" & SqlText(sBILL_NO) & "','" & SqlText(sVAUnit) & "','" & SqlText(svPI) & "'")
        Else
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_service_remark", "PI = '" & SqlText(svPI) & "'," & _
                "DX_REMARK = '" & SqlText(txtDx_Remark.Text) & "'," & _
                "RX_REMARK = '" & SqlText(txtDrug_Remark.Text) & "'," & _
                "HEENT = '" & SqlText(sHEENT) & "'," & _
                "HEART = '" & SqlText(sHEART) & "'," & _
                "LUNG = '" & SqlText(sLUNG) & "'," & _
                "AB = '" & SqlText(sAB) & "'," & _
                "Ext = '" & SqlText(sExt) & "'," & _
                "NEURO = '" & SqlText(sNeuro) & "'," & _
                "EXAM = '" & SqlText(sExResult) & "'," & _
                "l_va = '" & SqlText(sVAleft) & "'," & _
                "R_VA = '" & SqlText(sVARight) & "'," & _
                "VA_UNIT = '" & SqlText(sVAUnit) & "'," & _
                "BILL_BOOK = '" & SqlText(sBILL_BOOK) & "'," & _
                "BILL_NO = '" & SqlText(sBILL_NO) & "'", " SEQ = '" & SqlText(sSEQ) & "' AND PID = '" & SqlText(txtPID.Text) & "' AND CLINIC = '" & SqlText(txtCLINIC.Text) & "'")
        End If

        ' The exam text holders are cleared after being written so the next visit does not carry
        ' them over.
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

        ' The success message appears once the method reaches this point, even if the m_service or
        ' principal diagnosis insert failed silently.
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        chkDelService.Checked = 0
        chkDelete.Checked = 0
        ' tmpUpdate goes back to False, so the next save writes drug and lab rows again.
        tmpUpdate = 0
        cmdNewService.Enabled = True
        cmdAppoint.Enabled = True
        ListView14.Visible = False
        ListView5.Visible = False
        ListView6.Visible = False
        ListView7.Visible = False
        ListView8.Visible = False
        ListView11.Visible = False
        ListView12.Visible = False
        cmdPrintDrug.Enabled = True
        cmdPrintMoney.Enabled = True
        cmdMedCer.Enabled = True
        cmdLABappoint.Enabled = True

        ' The saved keys go into the shared s* fields before ServiceSearch and ShowData reload the
        ' visit list and this visit. Because sSEQ is now set, saving again reuses this SEQ instead
        ' of numbering a new visit.
        sPID = iPID
        sSEQ = iSEQ
        sDATE_SERV = iDATE_SERV
        sCLINIC = iCLINIC
        sPROVIDER = iPROVIDER
        sD_UPDATE = iD_UPDATE
        ServiceSearch() 'Show All Service by PID
        ShowData()
        Cursor.Current = Cursors.Default
    End Sub


End Class
