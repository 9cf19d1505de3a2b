' Saves one outpatient visit from this form into the local MySQL tables, then opens the follow-up
' entry forms that its diagnosis and procedure codes call for. SaveData checks the required fields
' first. It then derives the stored codes and the visit number, and rewrites the visit by deleting
' its rows and inserting them again. If the visit was already marked as sent, it first writes
' correction records. Context passes to the child forms through shared globals such as
' ModVariable.sSEQ, pPID, sDATE_SERV and sDIAGCODE. After a successful save ModVariable.sSEQ holds
' the visit number, so saving the same visit again reuses that number.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports FenvaTro.ClsBusiness
Imports FenvaTro.ClsBusinessEntity
Imports System.Security.Cryptography
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns without writing anything at the first failed check. Once the checks pass, each write
    ''' is a separate Lc_BusinessEntity call with no transaction in this method, so an exception
    ''' partway through leaves the earlier rows in place.
    ''' </summary>
    Private Sub SaveData()
        ' The wait cursor is set back to the default only at the end of the successful path.
        Cursor.Current = Cursors.WaitCursor
        ' Every value is kept as text because each one is spliced into SQL strings. Most
        ' user-typed values pass through MySqlHelper.EscapeString so that a quote inside them does
        ' not end the SQL literal.
        Dim sPID, sHN, sSEQ, sTIME_SERV, sLOCATION, sINTIME, sINSTYPE, sINSID, sMAIN, sHSUB As String
        Dim sTYPEIN, sREFERINHOSP, sCAUSEIN, sREFERNO, sCHIEFCOMP, sILLREASON, sSERVPLACE, sBTEMP, sSBP, sDBP, sPR, sRR, sTYPEOUT, sREFEROUTHOSP, sCAUSEOUT As String
        Dim sCOST, sPRICE, sPAYPRICE, sACTUALPAY, sPDX, sCLINIC As String
        Dim sHEADCIRCUM, sWEIGHT, sHEIGHT, sWAIST_CM, sSBP2, sDBP2 As String
        Dim sPROVIDER As String

        'Check Time
        If txtTIME_SERV.Text.Replace(":", "").Replace("_", "") = "" Then
            ' The time box is masked, so removing colons and underscores from a mask that was
            ' never filled in leaves an empty string.
            MessageBox.Show("กรุณาบันทึกเวลาให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtTIME_SERV.Select()
            Exit Sub
        End If

        Try

            ' The parse only validates the time; both results are thrown away. For example
            ' "08:30:00" becomes "083000", which fits HHmmss, while "25:00:00" or a half-filled
            ' mask throws and is caught below.
            Dim dTIME_SERV As Date = DateTime.ParseExact(txtTIME_SERV.Text.Replace(":", ""), "HHmmss", System.Globalization.CultureInfo.CurrentCulture)
            Dim sDTIME_SERV As String = dTIME_SERV.ToString("HH:mm:ss")
        Catch ex As Exception
            MessageBox.Show("กรุณาบันทึกเวลาให้บริการให้ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

            txtTIME_SERV.Select()
            Exit Sub
        End Try

        ' A chief complaint is required. Selecting tab 0 shows the page that holds the box before
        ' focus moves to it.
        If txtCHIEFCOMP.Text = "" Then
            MessageBox.Show("กรุณาบันทึกอาการสำคัญก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            TabControl1.SelectedIndex = 0
            txtCHIEFCOMP.Select()
            Exit Sub
        End If

        ' Only a warning: for a child under two whose head circumference is still "0" the save
        ' continues after the message. tmpAge is set outside this method.
        If tmpAge < 2 And txtHEADCIRCUM.Text = "0" Then
            MessageBox.Show("ควรบันทึกเส้นรอบศีรษะเด็กด้วย!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        ' A principal diagnosis code is required. Tab 1 holds the diagnosis boxes.
        If txtPDx.Text = "" Then
            MessageBox.Show("กรุณาบันทึกการวินิจฉัยหลักก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            TabControl1.SelectedIndex = 1
            txtPDx.Select()
            Exit Sub
        End If
        ' When the description beside the principal code holds the literal "xxx", the code is
        ' rejected and its text is selected so it can be typed over.
        If txtPDxDesc.Text = "xxx" Then
            MessageBox.Show("กรุณาบันทึกการวินิจฉัยหลักให้ถูกต้องก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            TabControl1.SelectedIndex = 1
            txtPDx.Select()
            txtPDx.SelectAll()
            Exit Sub
        End If

        ' A discharge type is required. Only type "3" also needs a refer-out hospital and cause
        ' that CheckHOSP and CheckCAUSEOUT accept. For every other type those two fields are
        ' blanked further down, before the insert.
        If txtTYPEOUT.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณาบันทึกสรุปการรักษาก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            TabControl1.SelectedIndex = 6
            txtTYPEOUT.Select()
            Exit Sub
        Else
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
        End If

        ' No visit can be stored without a person id, because PID is part of every key and delete
        ' condition below.
        If txtPID.Text.Replace("_", "") = "" Then
            MessageBox.Show("ไม่สามารถบันทึกได้ ไม่มี PID!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPID.Select()
            Exit Sub
        End If

        ' Insurance types 0100 and 4200 need lblMAIN to be filled before saving. Other types pass
        ' this check, including an empty one, which later becomes 9100.
        If ((txtINSTYPE_NEW.Text.Replace("_", "") = "0100" Or txtINSTYPE_NEW.Text.Replace("_", "") = "4200") And lblMAIN.Text = "") Then
            MessageBox.Show("ไม่สามารถบันทึกได้ กรุณาตรวจสอบสิทธิก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtTIME_SERV.Select()
            Exit Sub
        End If

        ' Builds the D_UPDATE stamp used on every row written by this save. It takes the first
        ' four characters of MySQL_Sysdate's text minus 543, then the next ten characters.
        ' Late-bound string arithmetic turns "2567" into 2024. The text must be at least 14
        ' characters long.
        Dim sCD_UPDATE As String = Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        '-------------------------------->>PID
        sPID = MySqlHelper.EscapeString(txtPID.Text)

        '-------------------------------->>HN
        sHN = MySqlHelper.EscapeString(txtHN.Text)
        ' An empty HN gets the next number from m_person. HN+0 makes MAX compare numerically, so
        ' "100" beats "99". A maximum of 1520 gives "1521"; no rows gives a NULL maximum and "1".
        ' The new HN is stored but not written back to txtHN.
        If sHN = "" Then

            Dim MAXHN As DataSet = Lc_Business.SELECT_TABLE("MAX(HN+0) AS HN", " m_person", "")
            If IsDBNull(MAXHN.Tables(0).Rows(0).Item("HN")) Then
                sHN = "1"
            Else
                sHN = CInt(MAXHN.Tables(0).Rows(0).Item("HN") + 1)
            End If

        End If


        '-------------------------------->>SEQ
        Dim ch As DataSet
        Dim SEQ As DataSet
        sSEQ = ""

        ' An empty ModVariable.sSEQ means a new visit. The SEQ is 11 characters: a four-digit
        ' year, which is the sCD_UPDATE year plus 543 and undoes the earlier subtraction, then a
        ' seven-digit counter. Year 2024 gives 2567, so the first visit is "25670000001".
        If ModVariable.sSEQ = "" Then
            ' This query only tests whether any 11-character SEQ exists at all. An empty table
            ' starts the counter at 0000001.
            SEQ = Lc_Business.SELECT_TABLE("SEQ", " m_service", " WHERE LENGTH(SEQ) = 11 ")
            If SEQ.Tables(0).Rows.Count = 0 Then
                sSEQ = CType(sCD_UPDATE.Substring(0, 4) + 543, String) & "0000001"
            Else
                ' Finds the highest SEQ for the current year prefix. SEQ+0 forces numeric order. A
                ' new year with no rows yet restarts the counter.
                Dim sSQL = " WHERE SUBSTR(SEQ,1,4) = '" & CType(sCD_UPDATE.Substring(0, 4) + 543, String) & "' AND LENGTH(SEQ) = 11 GROUP BY SEQ ORDER BY SEQ+0 DESC LIMIT 1"
                Dim biSEQ As DataSet = Lc_Business.SELECT_TABLE("MAX(SEQ+0) AS SEQ", " m_service", sSQL)
                If biSEQ.Tables(0).Rows.Count = 0 Then
                    sSEQ = CType(sCD_UPDATE.Substring(0, 4) + 543, String) & "0000001"
                Else
                    ' Substring(4) drops the year: "25670000042" gives "0000042", which is 42,
                    ' plus one is 43. That is padded back to "0000043" and the result is
                    ' "25670000043".
                    sSEQ = CType(biSEQ.Tables(0).Rows(0).Item("SEQ").ToString.Substring(4), Long) + 1
                    sSEQ = CType(sCD_UPDATE.Substring(0, 4) + 543, String) & CType(sSEQ, Long).ToString("0000000")
                End If
            End If
        Else
            ' When editing, the existing visit number is reused so the deletes below hit the
            ' visit's current rows.
            sSEQ = ModVariable.sSEQ
        End If

        '-------------------------------->>TYPEIN
        sTYPEIN = MySqlHelper.EscapeString(txtTYPEIN.Text.Replace("_", ""))
        ' When the refer-in box is unchecked, the shared refer-in values are cleared so that
        ' values left by an earlier dialog are not saved with this visit.
        If chkREFERIN.Checked = False Then
            ModVariable.sREFERINHOSP = ""
            ModVariable.sCAUSEIN = ""
            ModVariable.sREFERNO = ""
        End If


        '-------------------------------->>DATE_SERV
        Dim dDATE_SERV As Date = CDate(txtDATE_SERV.Text)
        ' The yyyyMMdd text follows the current culture's calendar.
        Dim sDDATE_SERV As String = dDATE_SERV.ToString("yyyyMMdd")
        ' Subtracts 543 from the year part, so "25670315" becomes "20240315". This value is the
        ' DATE_SERV written on every row below.
        sDDATE_SERV = CType(sDDATE_SERV.ToString.Substring(0, 4) - 543, String) + sDDATE_SERV.ToString.Substring(4, 4)

        '-------------------------------->>TIME_SERV
        sTIME_SERV = Trim(txtTIME_SERV.Text.Replace(":", "")).Replace("_", "")

        '--------------------------------LOCATION 1 ในเขต 2 นอกเขต
        sLOCATION = ""
        ' A tmpTypeArea of "4" stores LOCATION "2". Any other value, including empty, stores "1".
        If tmpTypeArea = "4" Then
            sLOCATION = "2"
        Else
            sLOCATION = "1"
        End If

        '--------------------------------INTIME 1 ในเวลา 2 นอกเวลา
        sINTIME = ""
        ' Times are compared as integers. "17:30:00" becomes 173000. The limits are padded to six
        ' digits, so 83000 becomes "083000" and then 83000 again. A time before vINTIME or after
        ' vOUTTIME gives "2"; both limits themselves count as "1".
        If CType(txtTIME_SERV.Text.Replace(":", ""), Integer) < CType(CType(vINTIME, Integer).ToString("000000"), Integer) Or CType(txtTIME_SERV.Text.Replace(":", ""), Integer) > CType(CType(vOUTTIME, Integer).ToString("000000"), Integer) Then
            sINTIME = "2"
        Else
            sINTIME = "1"
        End If

        '--------------------------------INSTYPE
        sINSTYPE = ""
        ' No insurance type stores the default "9100".
        If txtINSTYPE_NEW.Text.Replace("_", "") = "" Then
            sINSTYPE = "9100"
        Else
            sINSTYPE = MySqlHelper.EscapeString(txtINSTYPE_NEW.Text)
        End If

        '--------------------------------INSID
        sINSID = MySqlHelper.EscapeString(tmpINSID)

        '--------------------------------MAIN HSUB
        sMAIN = ""
        sHSUB = ""
        ' Model "2" stores tmpHSUB as both MAIN and HSUB. Any other model takes MAIN from tmpMAIN.
        If lblModel.Text = "2" Then
            sMAIN = tmpHSUB
            sHSUB = tmpHSUB
        Else
            sMAIN = tmpMAIN
            sHSUB = tmpHSUB
        End If

        '--------------------------------REFERINHOSP
        sREFERINHOSP = MySqlHelper.EscapeString(ModVariable.sREFERINHOSP)

        '--------------------------------CAUSEIN
        sCAUSEIN = MySqlHelper.EscapeString(ModVariable.sCAUSEIN)
        '--------------------------------REFERNO
        sREFERNO = MySqlHelper.EscapeString(ModVariable.sREFERNO)

        ' ILLREASON is always stored empty by this method.
        sILLREASON = ""

        '--------------------------------CHIEFCOMP
        sCHIEFCOMP = MySqlHelper.EscapeString(txtCHIEFCOMP.Text)

        '--------------------------------SERVPLACE

        sSERVPLACE = ""
        ' The first service-place option gives "1" and anything else gives "2". The same rule sets
        ' ModVariable.sSERVPLACE for the child forms further down.
        If optServPlace1.Checked = True Then
            sSERVPLACE = "1"
        Else
            sSERVPLACE = "2"
        End If

        '--------------------------------BTEMP
        sBTEMP = MySqlHelper.EscapeString(txtBTEMP.Text)
        '-------------------------------->>SBP
        sSBP = MySqlHelper.EscapeString(txtSBP.Text)
        '-------------------------------->>DBP
        sDBP = MySqlHelper.EscapeString(txtDBP.Text)
        '-------------------------------->>SBP2
        sSBP2 = MySqlHelper.EscapeString(txtSBP2.Text)
        '-------------------------------->>DBP2
        sDBP2 = MySqlHelper.EscapeString(txtDBP2.Text)

        '--------------------------------PR
        sPR = MySqlHelper.EscapeString(txtPR.Text)
        '--------------------------------RR
        sRR = MySqlHelper.EscapeString(txtRR.Text)
        '--------------------------------WEIGHT
        sWEIGHT = MySqlHelper.EscapeString(txtWEIGHT.Text)
        '--------------------------------HEIGHT
        sHEIGHT = MySqlHelper.EscapeString(txtHEIGHT.Text)
        '--------------------------------WAIST_CM
        sWAIST_CM = MySqlHelper.EscapeString(txtWAIST_CM.Text)
        '--------------------------------HEADCIRCUM
        sHEADCIRCUM = MySqlHelper.EscapeString(txtHEADCIRCUM.Text)
        '--------------------------------PDX
        sPDX = MySqlHelper.EscapeString(txtPDx.Text)

        '--------------------------------TYPEOUT
        sTYPEOUT = MySqlHelper.EscapeString(txtTYPEOUT.Text)

        '--------------------------------REFEROUTHOSP
        sREFEROUTHOSP = MySqlHelper.EscapeString(txtREFEROUTHOSP.Text.Replace("_", ""))

        '--------------------------------CAUSEOUT
        sCAUSEOUT = MySqlHelper.EscapeString(txtCAUSEOUT.Text.Replace("_", ""))
        ' For any discharge type other than "3", the refer-out hospital and cause are blanked so
        ' that text typed earlier is not stored. The cost fields that follow use "#0.00", so 12.5
        ' becomes "12.50" and 0.456 becomes "0.46".
        If sTYPEOUT <> "3" Then
            sREFEROUTHOSP = ""
            sCAUSEOUT = ""
        End If
        '--------------------------------COST
        sCOST = tmpCOSTALL.ToString("#0.00")

        '--------------------------------PRICE
        sPRICE = tmpSumPriceAll.ToString("#0.00")

        '--------------------------------PAYPRICE
        sPAYPRICE = tmpSumPayAll.ToString("#0.00")

        '--------------------------------ACTUALPAY
        sACTUALPAY = CDbl(txtACTUALPAY.Text).ToString("#0.00")

        '--------------------------------CLINIC
        sCLINIC = MySqlHelper.EscapeString(txtCLINIC.Text)

        '--------------------------------PROVIDER
        sPROVIDER = MySqlHelper.EscapeString(txtPROVIDER.Text)

        '*********SERVICE
        If sSEQ = "" Then
            ' Stops before any delete or insert when no visit number was produced.
            MessageBox.Show("ไม่สามารถบันทึกได้ โปรดตรวจสอบ SEQ !!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else



            ' An existing visit is rewritten rather than updated: its rows in five tables are
            ' deleted below and then inserted again from the form's current lists.
            If sSEQ <> "" Then
                'ตรวจสอบว่าข้อมูลที่แก้ไขนั้น ส่งไปยัง Server มารึยัง
                '---------------ส่งไปแล้ว จะ Delete ที่ถัง ไม่ได้ จะต้องบันทึกลง Table แก่ไขข้อมูล เพื่อส่งไปให้กับ Server ลบกลับ
                ch = Lc_Business.SELECT_TABLE("SEQ,STATUS_AF", " m_service", " WHERE SEQ = '" & sSEQ & "' AND STATUS_AF IN('1','0') ")
                ' Before deleting, a visit already marked STATUS_AF 1 or 0 gets one m_data_correct
                ' row for the service and one for each drug, diagnosis, procedure, charge and
                ' lab-follow-up row. Each is keyed by hospital code, PID, SEQ, service date and
                ' the editor's citizen id.
                If ch.Tables(0).Rows.Count > 0 Then 'Data on Server
                    'Find Cid
                    Dim ProviderCID As String = Lc_Business.SELECT_NAME_PROVIDER_CID(vPROVIDER_ID)
                    If ProviderCID = "" Then
                        MessageBox.Show("ไม่สามารถบันทึกการแก้ไขได้ เนื่องจากผู้แก้ไขไม่มีเลขประชาชน 13 หลักหรือไม่ใช่ผู้ให้บริการ?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                    If ch.Tables(0).Rows(0).Item("STATUS_AF") = "1" Or ch.Tables(0).Rows(0).Item("STATUS_AF") = "0" Then

                        ' Builds a key/value text with '#' in place of quote marks, such as
                        ' {#HOSPCODE#:#...#,#SEQ#:#...#}. The whole string is escaped before the
                        ' insert. TABLENAME records which table the entry refers to, and each
                        ' correction row gets STATUS_AF '1'.
                        Dim sWhere As String = "{#HOSPCODE#:#" & vHcode & "#,#PID#:#" & txtPID.Text & "#,#SEQ#:#" & ModVariable.sSEQ & "#,#DATE_SERV#:#" & sDDATE_SERV & "#,#EDITOR_CID#:#" & ProviderCID & "#}"
                        Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" & vHcode & "','SERVICE','" & MySqlHelper.EscapeString(sWhere) & "','" & sCD_UPDATE & "','1'")
                        '----------------------------------------------
                        ' Drug OPD
                        '----------------------------------------------
                        ch = Lc_Business.SELECT_TABLE("DIDSTD", " m_drug_opd", " WHERE SEQ = '" & ModVariable.sSEQ & "'")
                        If ch.Tables(0).Rows.Count > 0 Then
                            For i As Integer = 0 To ch.Tables(0).Rows.Count - 1
                                Dim sDIDSTD As String = ch.Tables(0).Rows(i)("DIDSTD")
                                Dim DRUG_OPD As String = "{#HOSPCODE#:#" & vHcode & "#,#PID#:#" & txtPID.Text & "#,#SEQ#:#" & ModVariable.sSEQ & "#,#DATE_SERV#:#" & sDDATE_SERV & "#,#DIDSTD#:#" & sDIDSTD & "#,#EDITOR_CID#:#" & ProviderCID & "#}"
                                Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" & vHcode & "','DRUG_OPD','" & MySqlHelper.EscapeString(DRUG_OPD) & "','" & sCD_UPDATE & "','1'")
                            Next
                        End If
                        '----------------------------------------------
                        ' DIAGNOSIS OPD
                        '----------------------------------------------
                        ch = Lc_Business.SELECT_TABLE("DIAGCODE", " m_diagnosis_opd", " WHERE SEQ = '" & ModVariable.sSEQ & "'")
                        If ch.Tables(0).Rows.Count > 0 Then
                            For i As Integer = 0 To ch.Tables(0).Rows.Count - 1
                                Dim DIAGCODE As String = ch.Tables(0).Rows(i)("DIAGCODE")
                                Dim DIAGNOSIS_OPD As String = "{#HOSPCODE#:#" & vHcode & "#,#PID#:#" & txtPID.Text & "#,#SEQ#:#" & ModVariable.sSEQ & "#,#DATE_SERV#:#" & sDDATE_SERV & "#,#DIAGCODE#:#" & DIAGCODE & "#,#EDITOR_CID#:#" & ProviderCID & "#}"
                                Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" & vHcode & "','DIAGNOSIS_OPD','" & MySqlHelper.EscapeString(DIAGNOSIS_OPD) & "','" & sCD_UPDATE & "','1'")
                            Next
                        End If
                        '----------------------------------------------
                        ' PROCEDURE OPD
                        '----------------------------------------------
                        ch = Lc_Business.SELECT_TABLE("PROCEDCODE", " m_procedure_opd", " WHERE SEQ = '" & ModVariable.sSEQ & "'")
                        If ch.Tables(0).Rows.Count > 0 Then
                            For i As Integer = 0 To ch.Tables(0).Rows.Count - 1
                                Dim PROCEDCODE As String = ch.Tables(0).Rows(i)("PROCEDCODE")
                                Dim PROCEDURE_OPD As String = "{#HOSPCODE#:#" & vHcode & "#,#PID#:#" & txtPID.Text & "#,#SEQ#:#" & ModVariable.sSEQ & "#,#DATE_SERV#:#" & sDDATE_SERV & "#,#PROCEDCODE#:#" & PROCEDCODE & "#,#EDITOR_CID#:#" & ProviderCID & "#}"
                                Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" & vHcode & "','PROCEDURE_OPD','" & MySqlHelper.EscapeString(PROCEDURE_OPD) & "','" & sCD_UPDATE & "','1'")
                            Next
                        End If
                        '----------------------------------------------
                        ' CHARGE OPD
                        '----------------------------------------------
                        ch = Lc_Business.SELECT_TABLE("CHARGEITEM,CHARGELIST", " m_charge_opd", " WHERE SEQ = '" & ModVariable.sSEQ & "'")
                        If ch.Tables(0).Rows.Count > 0 Then
                            For i As Integer = 0 To ch.Tables(0).Rows.Count - 1
                                Dim CHARGEITEM As String = ch.Tables(0).Rows(i)("CHARGEITEM")
                                Dim CHARGELIST As String = ch.Tables(0).Rows(i)("CHARGELIST")
                                Dim CHARGE_OPD As String = "{#HOSPCODE#:#" & vHcode & "#,#PID#:#" & txtPID.Text & "#,#SEQ#:#" & ModVariable.sSEQ & "#,#DATE_SERV#:#" & sDDATE_SERV & "#,#CHARGEITEM#:#" & CHARGEITEM & "#,#CHARGELIST#:#" & CHARGELIST & "#,#EDITOR_CID#:#" & ProviderCID & "#}"

                                Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" & vHcode & "','CHARGE_OPD','" & MySqlHelper.EscapeString(CHARGE_OPD) & "','" & sCD_UPDATE & "','1'")
                            Next
                        End If
                        '----------------------------------------------
                        ' LABFU
                        '----------------------------------------------
                        ch = Lc_Business.SELECT_TABLE("LABTEST", " m_labfu", " WHERE SEQ = '" & ModVariable.sSEQ & "'")
                        If ch.Tables(0).Rows.Count > 0 Then
                            For i As Integer = 0 To ch.Tables(0).Rows.Count - 1
                                Dim sLABTEST As String = ch.Tables(0).Rows(i)("LABTEST")
                                Dim LABORATORY As String = "{#HOSPCODE#:#" & vHcode & "#,#PID#:#" & txtPID.Text & "#,#SEQ#:#" & ModVariable.sSEQ & "#,#DATE_SERV#:#" & sDDATE_SERV & "#,#LABTEST#:#" & sLABTEST & "#,#EDITOR_CID#:#" & ProviderCID & "#}"
                                Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" & vHcode & "','LABFU','" & MySqlHelper.EscapeString(LABORATORY) & "','" & sCD_UPDATE & "','1'")
                            Next
                        End If
                    End If
                End If

                ' Deletes by SEQ and PID. m_drug_opd, m_lab and m_rehabilitation are not cleared
                ' here. Drug and lab rows are inserted below only when tmpUpdate is False, and
                ' rehab rows only when none exists yet.
                Lc_BusinessEntity.Delete_table("m_service", " WHERE SEQ = '" & sSEQ & "' AND PID = '" & sPID & "'")
                Lc_BusinessEntity.Delete_table("m_diagnosis_opd", " WHERE SEQ = '" & sSEQ & "' AND PID = '" & sPID & "'")
                Lc_BusinessEntity.Delete_table("m_procedure_opd", " WHERE SEQ = '" & sSEQ & "' AND PID = '" & sPID & "'")
                Lc_BusinessEntity.Delete_table("m_service_other", " WHERE SEQ = '" & sSEQ & "' AND PID = '" & sPID & "'")
                Lc_BusinessEntity.Delete_table("m_charge_opd", " WHERE SEQ = '" & sSEQ & "' AND PID = '" & sPID & "'")
            End If
            ' An empty verification-code box leaves m_ofc_vercode untouched. Otherwise an existing
            ' row for the visit is updated, or a new one is inserted.
            If txtVerCODE.Text <> "" Then
                Dim sCheckVerCode As DataSet = Lc_Business.SELECT_TABLE("*", " m_ofc_vercode ", " WHERE SEQ = '" & ModVariable.sSEQ & "' ")
                If sCheckVerCode.Tables(0).Rows.Count > 0 Then
                    Lc_BusinessEntity.Updatem_table(" m_ofc_vercode ", " VERCODE = '" & MySqlHelper.EscapeString(txtVerCODE.Text) & "' ", " SEQ = '" & sSEQ & "' ")
                Else
                    Lc_BusinessEntity.Insertm_table("m_ofc_vercode (SEQ,VERCODE)", "'" & sSEQ & "','" & MySqlHelper.EscapeString(txtVerCODE.Text) & "'")
                End If
            End If
            Try
                ' The Catch is empty, so an exception from this insert is discarded and the
                ' remaining steps still run. New rows get STATUS_AF '2', USER_REC vUSERID, and
                ' SUBINSTYPE from tmpINSTYPE_OLD.
                Lc_BusinessEntity.Insertm_table("m_service (HOSPCODE,PID,HN,SEQ,DATE_SERV,TIME_SERV,LOCATION,INTIME,INSTYPE,INSID,MAIN,TYPEIN,REFERINHOSP,CAUSEIN,CHIEFCOMP," +
                        "SERVPLACE,BTEMP,SBP,DBP,SBP2,DBP2,PR,RR,TYPEOUT,REFEROUTHOSP,CAUSEOUT,COST,PRICE,PAYPRICE,ACTUALPAY,D_UPDATE,WEIGHT,HEIGHT,HEADCIRCUM,WAIST_CM,PDX,USER_REC,STATUS_AF,SUBINSTYPE,ILLREASON,HSUB)",
                        "'" & vHcode & "','" & sPID & "','" & sHN & "','" & sSEQ & "','" & sDDATE_SERV & "','" & sTIME_SERV & "','" & sLOCATION & "','" & sINTIME & "','" & sINSTYPE & "','" & sINSID & "','" & sMAIN & "','" & sTYPEIN & "','" & sREFERINHOSP & "','" & sCAUSEIN & "','" & sCHIEFCOMP & "'," _
                        & "'" & sSERVPLACE & "','" & sBTEMP & "','" & sSBP & "','" & sDBP & "','" & sSBP2 & "','" & sDBP2 & "','" & sPR & "','" & sRR & "','" & sTYPEOUT & "','" & sREFEROUTHOSP & "','" & sCAUSEOUT & "','" & sCOST & "','" & sPRICE & "','" & sPAYPRICE & "','" & sACTUALPAY & "','" & sCD_UPDATE & "','" & sWEIGHT & "','" & sHEIGHT & "','" & sHEADCIRCUM & "','" & sWAIST_CM & "','" & sPDX & "','" & vUSERID & "','2','" & tmpINSTYPE_OLD & "','" & sILLREASON & "','" & sHSUB & "'")
            Catch ex As Exception
            End Try

            '----------------------------------------------
            ' DIAGNOSIS OPD
            '----------------------------------------------
            Try
                ' The principal diagnosis is stored as DIAGTYPE '1', with the clinic and provider
                ' from the form's boxes. Its exceptions are discarded the same way.
                Lc_BusinessEntity.Insertm_table("m_diagnosis_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE,CLINIC,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)",
                                                "'" & vHcode & "','" & sPID & "','" & sSEQ & "','" & sDDATE_SERV & "','1','" & sPDX & "','" & sCLINIC & "','" & sPROVIDER & "','" & sCD_UPDATE & "','" & vUSERID & "','2'")
            Catch ex As Exception
            End Try
            '----------------------------------------------
            ' DIAGNOSIS
            '----------------------------------------------

            For i As Integer = 0 To ListView2.Items.Count - 1
                ' Secondary diagnoses come from ListView2: column 0 is the code, 1 the type, 4 the
                ' provider and 5 the clinic.
                Lc_BusinessEntity.Insertm_table("m_diagnosis_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE,CLINIC,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)",
                "'" & vHcode & "','" & sPID & "','" & sSEQ & "','" & sDDATE_SERV & "','" & MySqlHelper.EscapeString(ListView2.Items(i).SubItems(1).Text) & "','" & MySqlHelper.EscapeString(ListView2.Items(i).SubItems(0).Text) & "','" & MySqlHelper.EscapeString(ListView2.Items(i).SubItems(5).Text) & "','" & MySqlHelper.EscapeString(ListView2.Items(i).SubItems(4).Text) & "','" & sCD_UPDATE & "','" & vUSERID & "','2'")
            Next
            '----------------------------------------------
            ' PROCEDURE OPD
            '----------------------------------------------
            For i As Integer = 0 To ListView3.Items.Count - 1
                ' Procedures come from ListView3: column 0 is the code, 2 AMOUNT, 3 SERVICEPRICE,
                ' 4 PAYPRICE, 5 COST, 6 PROVIDER and 8 CHARGEITEM. Columns 4 and 5 are parsed with
                ' CDbl and written with two decimals.
                Lc_BusinessEntity.Insertm_table("m_procedure_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,PROCEDCODE,SERVICEPRICE,PROVIDER,D_UPDATE,USER_REC,COST,PAYPRICE,CHARGEITEM,STATUS_AF,AMOUNT)",
                                    "'" & vHcode & "','" & sPID & "','" & sSEQ & "','" & sDDATE_SERV & "','" & sCLINIC & "','" & MySqlHelper.EscapeString(ListView3.Items(i).SubItems(0).Text) & "','" & MySqlHelper.EscapeString(ListView3.Items(i).SubItems(3).Text) & "','" & MySqlHelper.EscapeString(ListView3.Items(i).SubItems(6).Text) & "','" & sCD_UPDATE & "','" & vUSERID & "','" & CDbl(ListView3.Items(i).SubItems(5).Text).ToString("0.00") & "','" & CDbl(ListView3.Items(i).SubItems(4).Text).ToString("0.00") & "','" & MySqlHelper.EscapeString(ListView3.Items(i).SubItems(8).Text) & "','2','" & MySqlHelper.EscapeString(ListView3.Items(i).SubItems(2).Text) & "'")


                'REHAB
                If ModEnCrypt.CheckREHAB(ListView3.Items(i).SubItems(0).Text) = True Then
                    ' Adds a rehabilitation row only when none with a STATUS_AF other than '8'
                    ' exists for this visit and code. Because m_rehabilitation is not in the
                    ' delete list, saving again does not duplicate it.
                    Dim mREHAB As DataSet = Lc_Business.SELECT_TABLE("*", " m_rehabilitation ", " WHERE SEQ = '" & ModVariable.sSEQ & "' AND REHABCODE = '" & MySqlHelper.EscapeString(ListView3.Items(i).SubItems(0).Text) & "' AND STATUS_AF <> '8' ")
                    If mREHAB.Tables(0).Rows.Count = 0 Then
                        Lc_BusinessEntity.Insertm_table("m_rehabilitation (HOSPCODE,PID,SEQ,DATE_SERV,REHABCODE,at_DEVICE,at_NO,REHABPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)",
                            "'" & vHcode & "','" & sPID & "','" & sSEQ & "','" & sDDATE_SERV & "','" & MySqlHelper.EscapeString(ListView3.Items(i).SubItems(0).Text) & "','','','" & vHcode & "','" & MySqlHelper.EscapeString(ListView3.Items(i).SubItems(6).Text) & "','" & sCD_UPDATE & "','" & vUSERID & "','2'")
                    End If
                End If
            Next
            '----------------------------------------------
            ' DRUGOPD
            '----------------------------------------------
            For i As Integer = 0 To ListView4.Items.Count - 1
                ' Drug rows are written, and stock is cut, only when dDrugStore is "1".
                If dDrugStore = "1" Then


                    ' On a new save each drug is inserted, CutStock then deducts the quantity from
                    ' column 2 against this SEQ, and DRUGCOST is overwritten with the withdrawal
                    ' UNIT_COST. The cost copy only touches rows with a non-empty LOT_NO that
                    ' matches a withdrawal lot. Other rows keep the cost from column 12.
                    If tmpUpdate = False Then
                        Lc_BusinessEntity.Insertm_table("m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,USER_REC,PAYPRICE,CHARGEITEM,STATUS_AF,DRUG_DOSE,DRUGID)",
                                       "'" & vHcode & "','" & sPID & "','" & sSEQ & "','" & sDDATE_SERV & "','" & sCLINIC & "','" & MySqlHelper.EscapeString(ListView4.Items(i).SubItems(0).Text) & "','" & MySqlHelper.EscapeString(ListView4.Items(i).SubItems(18).Text) & "','" & MySqlHelper.EscapeString(ListView4.Items(i).SubItems(2).Text) & "','" & MySqlHelper.EscapeString(ListView4.Items(i).SubItems(10).Text) & "','" & MySqlHelper.EscapeString(ListView4.Items(i).SubItems(3).Text) & "','" & CDbl(ListView4.Items(i).SubItems(11).Text).ToString("0.00") & "','" & CDbl(ListView4.Items(i).SubItems(12).Text).ToString("0.00") & "','" & sPROVIDER & "','" & sCD_UPDATE & "','" & vUSERID & "','" & CDbl(ListView4.Items(i).SubItems(5).Text).ToString("0.00") & "','" & MySqlHelper.EscapeString(ListView4.Items(i).SubItems(9).Text) & "','2','" & MySqlHelper.EscapeString(ListView4.Items(i).SubItems(20).Text) & "','" & MySqlHelper.EscapeString(ListView4.Items(i).SubItems(21).Text) & "'")

                        CutStock(ListView4.Items(i).SubItems(0).Text, ListView4.Items(i).SubItems(2).Text, sSEQ)


                        Lc_BusinessEntity.Updatem_table(" d_drug_withdraw a JOIN m_drug_opd b ON(a.DRUG_ID = b.DIDSTD AND a.LOT_NO = b.LOT_NO) ", " b.DRUGCOST = a.UNIT_COST ", " b.DIDSTD = '" + MySqlHelper.EscapeString(ListView4.Items(i).SubItems(0).Text) + "' AND SEQ = '" + sSEQ + "' AND IFNULL(b.LOT_NO,'') <> '' ")

                    Else

                        ' When editing, no drug row is inserted. Only items whose column 15 text
                        ' is empty get the stock cut and the cost copy; the rest are left as they
                        ' are.
                        If ListView4.Items(i).SubItems(15).Text = "" Then
                            CutStock(ListView4.Items(i).SubItems(0).Text, ListView4.Items(i).SubItems(2).Text, sSEQ)

                            Lc_BusinessEntity.Updatem_table(" d_drug_withdraw a JOIN m_drug_opd b ON(a.DRUG_ID = b.DIDSTD AND a.LOT_NO = b.LOT_NO) ", " b.DRUGCOST = a.UNIT_COST ", " b.DIDSTD = '" + MySqlHelper.EscapeString(ListView4.Items(i).SubItems(0).Text) + "' AND SEQ = '" + sSEQ + "' AND IFNULL(b.LOT_NO,'') <> '' ")
                        End If
                    End If
                End If
            Next


            '----------------------------------------------
            ' Update ChargeItem
            '----------------------------------------------
            SumChargeItem()
            '----------------------------------------------
            ' LAB OPD
            '----------------------------------------------
            If tmpUpdate = False Then
                ' Lab orders are created only for a new visit.
                For i As Integer = 0 To ListView9.Items.Count - 1
                    Dim sNEWLABORDER As String = ""
                    ' The next LAB_ORDER is the highest order starting with the service year, plus
                    ' one. Without one it is the year followed by "000001", so "2024000001" then
                    ' "2024000002". The lookup runs again for every row, so each insert must be
                    ' visible to the next query.
                    Dim BiTLABORDER As DataSet = Lc_Business.SELECT_TABLE(" LAB_ORDER ", " m_lab ", " WHERE SUBSTR(LAB_ORDER,1,4) = '" & sDDATE_SERV.Substring(0, 4) & "'  ORDER BY LAB_ORDER DESC LIMIT 1 ")
                    If BiTLABORDER.Tables(0).Rows.Count > 0 Then
                        sNEWLABORDER = CInt(BiTLABORDER.Tables(0).Rows(0)("LAB_ORDER") + 1)
                    Else
                        sNEWLABORDER = sDDATE_SERV.Substring(0, 4) & "000001"
                    End If
                    ' From ListView9: column 0 is LAB_CODE, 2 PRICE, 3 PAYPRICE, 4 COST, 8
                    ' CHARGEITEM and 11 LAB_TYPE. LABRESULT starts empty and PROVIDER comes from
                    ' txtProviderLab.
                    Lc_BusinessEntity.Insertm_table("m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,LAB_ORDER,LAB_PROFILE,PROVIDER)",
                                                    "'" & vHcode & "','" & sPID & "','" & sSEQ & "','" & sDDATE_SERV & "','" & MySqlHelper.EscapeString(ListView9.Items(i).SubItems(11).Text) & "','','" & sCD_UPDATE & "','" & vUSERID & "','" & MySqlHelper.EscapeString(ListView9.Items(i).SubItems(0).Text) & "','" & CDbl(ListView9.Items(i).SubItems(2).Text).ToString("0.00") & "','" & CDbl(ListView9.Items(i).SubItems(4).Text).ToString("0.00") & "','" & CDbl(ListView9.Items(i).SubItems(3).Text).ToString("0.00") & "','" & MySqlHelper.EscapeString(ListView9.Items(i).SubItems(8).Text) & "','2','" & sNEWLABORDER & "','','" & MySqlHelper.EscapeString(txtProviderLab.Text) & "'")

                    'LAB PROFILE
                    If ListView9.Items(i).SubItems(11).Text = "2" Then
                        ' LAB_TYPE "2" marks a profile. Each member lab listed in l_lab_profile
                        ' gets its own m_lab row with LAB_TYPE '0', zero prices, CHARGEITEM '07'
                        ' and the profile code in LAB_PROFILE, so the price stays on the profile
                        ' row only.
                        Dim mLAB As DataSet = Lc_Business.SELECT_TABLE(" LAB_CODE ", " l_lab_profile ", " WHERE PROFILE = '" & MySqlHelper.EscapeString(ListView9.Items(i).SubItems(0).Text) & "' ")
                        If mLAB.Tables(0).Rows.Count > 0 Then
                            For ii As Integer = 0 To mLAB.Tables(0).Rows.Count - 1
                                Dim NEWLABORDER As String = ""
                                ' Each member gets a fresh order number from the same year-prefix
                                ' lookup, after the profile row inserted just before it.
                                Dim iTLABORDER As DataSet = Lc_Business.SELECT_TABLE(" LAB_ORDER ", " m_lab ", " WHERE SUBSTR(LAB_ORDER,1,4) = '" & sDDATE_SERV.Substring(0, 4) & "'  ORDER BY LAB_ORDER DESC LIMIT 1 ")
                                If iTLABORDER.Tables(0).Rows.Count > 0 Then
                                    NEWLABORDER = CInt(iTLABORDER.Tables(0).Rows(0)("LAB_ORDER") + 1)
                                Else
                                    NEWLABORDER = sDDATE_SERV.Substring(0, 4) & "000001"
                                End If
                                Lc_BusinessEntity.Insertm_table("m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,LAB_ORDER,LAB_PROFILE,PROVIDER)",
                            "'" & vHcode & "','" & sPID & "','" & sSEQ & "','" & sDDATE_SERV & "','0','','" & sCD_UPDATE & "','" & vUSERID & "','" & MySqlHelper.EscapeString(mLAB.Tables(0).Rows(ii).Item("LAB_CODE").ToString) & "','0.00','0.00','0.00','07','2','" & NEWLABORDER & "','" & MySqlHelper.EscapeString(ListView9.Items(i).SubItems(0).Text) & "','" & MySqlHelper.EscapeString(txtProviderLab.Text) & "'")
                            Next
                        End If
                    End If
                Next
            End If
            '----------------------------------------------
            ' SERVICE OTHER
            '----------------------------------------------
            For i As Integer = 0 To ListView10.Items.Count - 1
                ' Other services come from ListView10: column 0 is CHARGELIST, 2 PRICE, 3
                ' PAYPRICE, 4 COST and 5 CHARGEITEM.
                Lc_BusinessEntity.Insertm_table("m_service_other (HOSPCODE,PID,SEQ,CLINIC,DATE_SERV,CHARGEITEM,CHARGELIST,PRICE,COST,PAYPRICE,D_UPDATE,USER_REC,STATUS_AF)",
                                                "'" & vHcode & "','" & sPID & "','" & sSEQ & "','" & sCLINIC & "','" & sDDATE_SERV & "','" & MySqlHelper.EscapeString(ListView10.Items(i).SubItems(5).Text) & "','" & MySqlHelper.EscapeString(ListView10.Items(i).SubItems(0).Text) & "','" & CDbl(ListView10.Items(i).SubItems(2).Text).ToString("0.00") & "','" & CDbl(ListView10.Items(i).SubItems(4).Text).ToString("0.00") & "','" & CDbl(ListView10.Items(i).SubItems(3).Text).ToString("0.00") & "','" & sCD_UPDATE & "','" & vUSERID & "','2'")
            Next
            '----------------------------------------------
            ' CHARGE_OPD
            '----------------------------------------------
            For i As Integer = 0 To ListView13.Items.Count - 1
                ' Charges come from ListView13 and are stored under this visit's insurance type.
                ' Column 3 is the quantity, and columns 4 to 6 are price, pay price and cost.
                Lc_BusinessEntity.Insertm_table("m_charge_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,CHARGEITEM,CHARGELIST,QUANTITY,INSTYPE,PRICE,PAYPRICE,COST,D_UPDATE,USER_REC,STATUS_AF)",
                                                "'" & vHcode & "','" & sPID & "','" & sSEQ & "','" & sDDATE_SERV & "','" & sCLINIC & "','" & MySqlHelper.EscapeString(ListView13.Items(i).SubItems(0).Text) & "','" & MySqlHelper.EscapeString(ListView13.Items(i).SubItems(2).Text) & "','" & MySqlHelper.EscapeString(ListView13.Items(i).SubItems(3).Text) & "','" & sINSTYPE & "','" & CDbl(ListView13.Items(i).SubItems(4).Text).ToString("0.00") & "','" & CDbl(ListView13.Items(i).SubItems(5).Text).ToString("0.00") & "','" & CDbl(ListView13.Items(i).SubItems(6).Text).ToString("0.00") & "','" & sCD_UPDATE & "','" & vUSERID & "','2'")
            Next
            ''------------------------------------------
            'm_accident
            If chkACCIDENT.Checked = False Then
                ' With the accident box unchecked, accident rows are removed by visit and PID, and
                ' also by queue number when qSEQ is set.
                Lc_BusinessEntity.Delete_table("m_accident", " WHERE SEQ = '" & sSEQ & "' AND PID = '" & sPID & "'")
                If qSEQ <> "" Then
                    Lc_BusinessEntity.Delete_table("m_accident", " WHERE QNO = '" & qSEQ & "'")
                End If

            Else
                ' With the box checked, the record for this queue number and PID is replaced.
                ' DATETIME_SERV joins date and time, so "20240315" and "083000" give
                ' "20240315083000". The other fields come from the ac* globals.
                Lc_BusinessEntity.Delete_table("m_accident", " WHERE QNO = '" & qSEQ & "' AND PID = '" & sPID & "'")
                Lc_BusinessEntity.Insertm_table("m_accident (HOSPCODE,SEQ,PID,DATETIME_SERV,DATETIME_AE,AETYPE,AEPLACE,TYPEIN_AE,TRAFFIC,VEHICLE,ALCOHOL,NACROTIC_DRUG,BELT,HELMET,AIRWAY,STOPBLEED,SPLINT,FLUID,URGENCY,COMA_EYE,COMA_SPEAK,COMA_MOVEMENT,QNO,USER_REC,D_UPDATE,STATUS_AF)",
                                                "'" & vHcode & "','" & sSEQ & "','" & sPID & "','" & sDDATE_SERV & sTIME_SERV & "','" & MySqlHelper.EscapeString(acDATETIME_AE) & "','" & MySqlHelper.EscapeString(acAETYPE) & "','" & MySqlHelper.EscapeString(acAEPLACE) & "','" & MySqlHelper.EscapeString(acTYPEIN_AE) & "','" & MySqlHelper.EscapeString(acTRAFFIC) & "','" & MySqlHelper.EscapeString(acVEHICLE) & "','" & MySqlHelper.EscapeString(acALCOHOL) & "','" & MySqlHelper.EscapeString(acNACROTIC_DRUG) & "','" & MySqlHelper.EscapeString(acBELT) & "','" & MySqlHelper.EscapeString(acHELMET) & "','" & MySqlHelper.EscapeString(acAIRWAY) & "','" & MySqlHelper.EscapeString(acSTOPBLEED) & "','" & MySqlHelper.EscapeString(acSPLINT) & "','" & MySqlHelper.EscapeString(acFLUID) & "','" & MySqlHelper.EscapeString(acURGENCY) & "','" & MySqlHelper.EscapeString(acCOMA_EYE) & "','" & MySqlHelper.EscapeString(acCOMA_SPEAK) & "','" & MySqlHelper.EscapeString(acCOMA_MOVEMENT) & "','" & qSEQ & "','" & vUSERID & "','" & sCD_UPDATE & "','2'")
            End If


            ' New visit only. The queue entry qSEQ is closed with STATUS '1' and QNOW '0' and
            ' linked to the new SEQ. Then every queue row and appointment for this patient on the
            ' service date is marked '1'.
            If tmpUpdate = False Then 'Change
                Lc_BusinessEntity.Updatem_table("m_service_queue", "STATUS = '1',QNOW = '0',SEQ_SERVICE = '" & sSEQ & "' ", " SEQ = '" & qSEQ & "' ")

                Lc_BusinessEntity.Updatem_table("m_service_queue", "STATUS = '1'", "PID = '" & sPID & "' AND DATE_SERV = '" & sDDATE_SERV & "'")
                Lc_BusinessEntity.Updatem_table("m_appointment", "STATUS = '1'", "PID = '" & sPID & "' AND APDATE = '" & sDDATE_SERV & "'")
            End If

            '----------------------------------------------
            ' REMARK
            '----------------------------------------------

            Dim BiTRemark As DataSet = Lc_Business.SELECT_TABLE("IFNULL(DX_REMARK,'') AS DX_REMARK,IFNULL(RX_REMARK,'') AS RX_REMARK,EXAM,HEENT,HEART,LUNG,AB,EXT,NEURO,IFNULL(l_va,'') AS l_va,IFNULL(R_VA,'') AS R_VA,IFNULL(BILL_BOOK,'') AS BILL_BOOK,IFNULL(BILL_NO,'') AS BILL_NO,VA_UNIT ", " n_service_remark ", "WHERE PID = '" & sPID & "' AND CLINIC = '" & sCLINIC & "' AND SEQ = '" & ModVariable.sSEQ & "'")
            ' The remark row is keyed by PID, clinic and ModVariable.sSEQ. tmpServiceRemark
            ' records whether to insert it or update it. The exam values come from globals filled
            ' by other parts of the form.
            If BiTRemark.Tables(0).Rows.Count > 0 Then
                tmpServiceRemark = "1" '/Change
            Else
                tmpServiceRemark = "0" '/New
            End If

            If tmpServiceRemark = "0" Then '/New
                Lc_BusinessEntity.Insertm_table("n_service_remark (PID,SEQ,CLINIC,DX_REMARK,RX_REMARK,HEENT,HEART,LUNG,AB,EXT,NEURO,EXAM,l_va,R_VA,L_PH,R_PH,BILL_BOOK,BILL_NO,VA_UNIT,PI)",
                                                "'" & sPID & "','" & sSEQ & "','" & sCLINIC & "','" & MySqlHelper.EscapeString(txtDx_Remark.Text) & "','" & MySqlHelper.EscapeString(txtDrug_Remark.Text) & "','" & MySqlHelper.EscapeString(sHEENT) & "','" & MySqlHelper.EscapeString(sHEART) & "','" & MySqlHelper.EscapeString(sLUNG) & "','" & MySqlHelper.EscapeString(sAB) & "','" & MySqlHelper.EscapeString(sExt) & "','" & MySqlHelper.EscapeString(sNeuro) & "','" & MySqlHelper.EscapeString(sExResult) & "','" & MySqlHelper.EscapeString(sVAleft) & "','" & MySqlHelper.EscapeString(sVARight) & "','" & MySqlHelper.EscapeString(sPHleft) & "','" & MySqlHelper.EscapeString(sPHRight) & "','" & MySqlHelper.EscapeString(sBILL_BOOK) & "','" & MySqlHelper.EscapeString(sBILL_NO) & "','" & MySqlHelper.EscapeString(sVAUnit) & "','" & MySqlHelper.EscapeString(svPI) & "'")
            Else
                Lc_BusinessEntity.Updatem_table("n_service_remark", "PI = '" & MySqlHelper.EscapeString(svPI) & "',DX_REMARK = '" & MySqlHelper.EscapeString(txtDx_Remark.Text) & "',RX_REMARK = '" & MySqlHelper.EscapeString(txtDrug_Remark.Text) & "',HEENT = '" & MySqlHelper.EscapeString(sHEENT) & "',HEART = '" & MySqlHelper.EscapeString(sHEART) & "',LUNG = '" & MySqlHelper.EscapeString(sLUNG) & "',AB = '" & MySqlHelper.EscapeString(sAB) & "',Ext = '" & MySqlHelper.EscapeString(sExt) & "',NEURO = '" & MySqlHelper.EscapeString(sNeuro) & "',EXAM = '" & MySqlHelper.EscapeString(sExResult) & "',l_va = '" & MySqlHelper.EscapeString(sVAleft) & "',R_VA = '" & MySqlHelper.EscapeString(sVARight) & "',L_PH = '" & MySqlHelper.EscapeString(sPHleft) & "',R_PH = '" & MySqlHelper.EscapeString(sPHRight) & "',VA_UNIT = '" & MySqlHelper.EscapeString(sVAUnit) & "',BILL_BOOK = '" & MySqlHelper.EscapeString(sBILL_BOOK) & "',BILL_NO = '" & MySqlHelper.EscapeString(sBILL_NO) & "'", " SEQ = '" & ModVariable.sSEQ & "' AND PID = '" & sPID & "' AND CLINIC = '" & sCLINIC & "'")
            End If
            '----------------------------------------------
            ' DENTAL
            '----------------------------------------------
            Lc_BusinessEntity.Updatem_table("n_dental", "SEQ = '" & sSEQ & "'", "SEQ = 'XXX' AND PID = '" & sPID & "' AND DATE_SERV = '" & sDDATE_SERV & "'")
            ' Dental rows are held under the placeholder SEQ 'XXX' until the visit is saved. The
            ' update just above moves this patient's rows for the date onto sSEQ, and only then
            ' are the leftover 'XXX' rows of any patient deleted. Reversing the two steps would
            ' delete this patient's rows as well.
            Lc_BusinessEntity.Delete_table("n_dental", " WHERE SEQ = 'XXX'")
            '----------------------------------------------
            ' Save Text AutoComplete
            '----------------------------------------------
            CheckAutoComplete("CHIEFCOMP", sCHIEFCOMP)

            ' Everything from here on runs after the writes. It resets the form for further work
            ' on the saved visit and opens the follow-up dialogs.
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' tmpUpdate goes back to False, and the buttons for the linked services are enabled
            ' now that a visit number exists.
            chkDelService.Checked = False
            chkDelete.Checked = False
            tmpUpdate = False
            cmdNewService.Enabled = True
            cmdAppoint.Enabled = True
            cmdEPI.Enabled = True
            cmdFP.Enabled = True
            cmdSurveillance.Enabled = True
            cmdChronicFU.Enabled = True
            cmdDental.Enabled = True
            cmdSpecialPP.Enabled = True
            cmdComServ.Enabled = True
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
            If optServPlace2.Checked = True Then
                ModVariable.sSERVPLACE = "2"
            Else
                ModVariable.sSERVPLACE = "1"
            End If

            ' Compares txtSex with the literal shown. A match enables the ANC and postnatal
            ' buttons; otherwise postnatal is enabled only under age one. The assignment further
            ' down enables postnatal in every case anyway.
            If txtSex.Text = "หญิง" Then
                cmdAnc.Enabled = True
                cmdPostnatal.Enabled = True
            Else
                If tmpAge < 1 Then
                    cmdPostnatal.Enabled = True
                Else
                    cmdPostnatal.Enabled = False
                End If
            End If
            ' The age thresholds only ever enable buttons: nutrition under 18, NCD screening from
            ' 15, and the checklist from 8.
            If tmpAge < 18 Then
                cmdNutrition.Enabled = True
            End If
            If tmpAge >= 15 Then
                cmdNCDSCREEN.Enabled = True
            End If
            If tmpAge >= 8 Then
                cmdChecklist.Enabled = True
            End If

            cmdPostnatal.Enabled = True
            ' Publishes the saved keys. Because ModVariable.sSEQ now holds the number, the next
            ' save of this visit reuses it. sDATE_SERV receives the yyyyMMdd value here, but the
            ' follow-up blocks overwrite it with the date box text before opening each form.
            ModVariable.sPID = sPID
            ModVariable.sSEQ = sSEQ
            sDATE_SERV = sDDATE_SERV
            ModVariable.sCLINIC = sCLINIC
            ModVariable.sPROVIDER = sPROVIDER
            sD_UPDATE = sCD_UPDATE

            '--------------LAB
            SEQ = Lc_Business.SELECT_TABLE(" *  ", " m_lab ", " WHERE SEQ = '" & ModVariable.sSEQ & "' AND IFNULL(LABRESULT,'') = '' AND LAB_TYPE <> '2' ")
            ' Offers result entry when this visit has lab rows with an empty result, leaving out
            ' profile rows of LAB_TYPE '2'.
            If SEQ.Tables(0).Rows.Count > 0 Then
                If MessageBox.Show("มีการบันทึกรายการตรวจ LAB ที่ยังไม่ลงผล คุณต้องการ บันทึกผลเลยหรือไม่?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Dim lab As New frmLabResult
                    lab.ShowDialog()
                End If
            End If
            '--------------SurveilanceService
            ServiceSearch()
            ' Looks for active surveillance codes whose AGEMAX, compared numerically through +0,
            ' is above the patient's age. With age 5, an AGEMAX of "15" matches. The dialog reads
            ' sDIAGCODE, pPID and sDATE_SERV.
            SEQ = Lc_Business.SELECT_TABLE("*", " l_surveillance ", " WHERE CODE = '" & MySqlHelper.EscapeString(txtPDx.Text) & "' AND STATUS = '1' AND " & tmpAge & "  < AGEMAX+0  ")
            If SEQ.Tables(0).Rows.Count > 0 Then
                sDIAGCODE = txtPDx.Text
                pPID = txtPID.Text
                sDATE_SERV = txtDATE_SERV.Text
                Dim SERVICE As New frmSurveilance
                SERVICE.ShowDialog()
            End If
            'check DxRisk
            For i As Integer = 0 To ListView2.Items.Count - 1
                ' Each secondary diagnosis is checked on its own, so two matching codes open the
                ' surveillance form twice.
                sDIAGCODE = ListView2.Items(i).SubItems(0).Text
                pPID = txtPID.Text
                sDATE_SERV = txtDATE_SERV.Text
                Dim SEQ2 As DataSet = Lc_Business.SELECT_TABLE("*", " l_surveillance ", " WHERE CODE = '" & MySqlHelper.EscapeString(ListView2.Items(i).SubItems(0).Text) & "' AND STATUS = '1' AND " & tmpAge & "  < AGEMAX+0 ")
                If SEQ2.Tables(0).Rows.Count > 0 Then
                    Dim SERVICE As New frmSurveilance
                    SERVICE.ShowDialog()
                End If
            Next

            '--------------FP
            If txtPDx.Text = "Z301" Or txtPDx.Text = "Z308" Or txtPDx.Text = "Z309" Or txtPDx.Text = "Z304" Or txtPDx.Text = "Z300" Then
                ' When the principal code is a listed family-planning code, the form opens once
                ' and the secondary codes are not checked. Otherwise it opens once for each
                ' matching secondary code. The blocks below follow the same pattern.
                pPID = txtPID.Text
                ModVariable.sPROVIDER = txtPROVIDER.Text
                sDATE_SERV = txtDATE_SERV.Text
                Dim FP As New frmFpService
                FP.ShowDialog()
            Else
                For i As Integer = 0 To ListView2.Items.Count - 1
                    sDIAGCODE = ListView2.Items(i).SubItems(0).Text
                    If sDIAGCODE = "Z301" Or sDIAGCODE = "Z308" Or sDIAGCODE = "Z309" Or sDIAGCODE = "Z304" Or sDIAGCODE = "Z300" Then
                        pPID = txtPID.Text
                        ModVariable.sPROVIDER = txtPROVIDER.Text
                        sDATE_SERV = txtDATE_SERV.Text
                        Dim FP As New frmFpService
                        FP.ShowDialog()
                    End If
                Next
            End If

            '--------------EPI
            If txtPDx.Text.Substring(0, 3) = "Z27" Or txtPDx.Text.Substring(0, 3) = "Z23" Or txtPDx.Text.Substring(0, 3) = "Z24" Or txtPDx.Text.Substring(0, 3) = "Z25" Then
                ' The immunisation check compares only the first three characters, so "Z238"
                ' matches "Z23".
                pPID = txtPID.Text
                sDATE_SERV = txtDATE_SERV.Text
                Dim SERVICE As New frmEpiService
                SERVICE.ShowDialog()
            Else
                For i As Integer = 0 To ListView2.Items.Count - 1
                    sDIAGCODE = ListView2.Items(i).SubItems(0).Text
                    If sDIAGCODE.Substring(0, 3) = "Z27" Or sDIAGCODE.Substring(0, 3) = "Z23" Or sDIAGCODE.Substring(0, 3) = "Z24" Or sDIAGCODE.Substring(0, 3) = "Z25" Then
                        pPID = txtPID.Text
                        sDATE_SERV = txtDATE_SERV.Text
                        Dim SERVICE As New frmEpiService
                        SERVICE.ShowDialog()
                    End If
                Next
            End If
            '--------------ANC
            If txtPDx.Text = "Z341" Or txtPDx.Text = "Z348" Or txtPDx.Text = "Z349" Or txtPDx.Text = "Z340" Or txtPDx.Text = "Z350" Or txtPDx.Text = "Z351" Or txtPDx.Text = "Z352" Or txtPDx.Text = "Z353" Or txtPDx.Text = "Z354" Or txtPDx.Text = "Z355" Or txtPDx.Text = "Z356" Or txtPDx.Text = "Z357" Or txtPDx.Text = "Z358" Or txtPDx.Text = "Z359" Then
                ' The antenatal form opens for the listed Z34 and Z35 codes, by the same
                ' principal-first rule.
                pPID = txtPID.Text
                sDATE_SERV = txtDATE_SERV.Text
                Dim Anc As New frmAncService
                Anc.ShowDialog()
            Else
                For i As Integer = 0 To ListView2.Items.Count - 1
                    sDIAGCODE = ListView2.Items(i).SubItems(0).Text
                    If sDIAGCODE = "Z341" Or sDIAGCODE = "Z348" Or sDIAGCODE = "Z349" Or sDIAGCODE = "Z340" Or sDIAGCODE = "Z350" Or sDIAGCODE = "Z351" Or sDIAGCODE = "Z352" Or sDIAGCODE = "Z353" Or sDIAGCODE = "Z354" Or sDIAGCODE = "Z355" Or sDIAGCODE = "Z356" Or sDIAGCODE = "Z357" Or sDIAGCODE = "Z358" Or sDIAGCODE = "Z359" Then
                        pPID = txtPID.Text
                        sDATE_SERV = txtDATE_SERV.Text
                        Dim Anc As New frmAncService
                        Anc.ShowDialog()
                    End If
                Next
            End If
            '--------------CHRONIC
            CheckChronicFU()
            '--------------CDU
            Dim chkNCDSCREEN As Boolean = False
            ' For codes Z131 and Z136 the NCD screen opens only when the patient has no chronic
            ' record with TYPEDISCH '03', DMHT 'Y' and a STATUS_AF other than '8'. The vital signs
            ' reach the screen through ModVariable and are cleared after it closes.
            If txtPDx.Text = "Z131" Or txtPDx.Text = "Z136" Then
                Dim SEQ_Chronic As DataSet = Lc_Business.SELECT_TABLE("*", " m_chronic A JOIN l_chronic B ON(A.CHRONIC = B.CODE) ", " WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "' AND STATUS_AF <> '8'  AND TYPEDISCH = '03' AND DMHT = 'Y' ")
                If SEQ_Chronic.Tables(0).Rows.Count = 0 Then
                    ModVariable.sWEIGHT = txtWEIGHT.Text
                    ModVariable.sHEIGHT = txtHEIGHT.Text
                    ModVariable.sWAIST_CM = txtWAIST_CM.Text
                    ModVariable.sSBP = txtSBP.Text
                    ModVariable.sDBP = txtDBP.Text
                    ModVariable.sSBP2 = txtSBP2.Text
                    ModVariable.sDBP2 = txtDBP2.Text
                    pPID = txtPID.Text
                    sDATE_SERV = txtDATE_SERV.Text
                    If optServPlace1.Checked = True Then
                        ModVariable.sSERVPLACE = "1"
                    Else
                        ModVariable.sSERVPLACE = "2"
                    End If
                    Dim SPS As New frmNCDScreenService
                    SPS.ShowDialog()
                    ModVariable.sWEIGHT = ""
                    ModVariable.sHEIGHT = ""
                    ModVariable.sWAIST_CM = ""
                    ModVariable.sSBP = ""
                    ModVariable.sDBP = ""
                    ModVariable.sSBP2 = ""
                    ModVariable.sDBP2 = ""
                End If
                ' Marks the NCD screen as handled. In the secondary loop the same flag stops a
                ' second dialog when more than one code matches.
                chkNCDSCREEN = True
            Else
                ' chkNCDSCREEN is always False when this branch runs, so the secondary codes are
                ' always scanned.
                If chkNCDSCREEN = False Then
                    For i As Integer = 0 To ListView2.Items.Count - 1
                        sDIAGCODE = ListView2.Items(i).SubItems(0).Text
                        If sDIAGCODE = "Z131" Or sDIAGCODE = "Z136" Then
                            Dim SEQ_Chronic As DataSet = Lc_Business.SELECT_TABLE("*", " m_chronic A JOIN l_chronic B ON(A.CHRONIC = B.CODE) ", " WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "' AND STATUS_AF <> '8'  AND TYPEDISCH = '03' AND DMHT = 'Y' ")
                            If SEQ_Chronic.Tables(0).Rows.Count = 0 Then
                                ModVariable.sWEIGHT = txtWEIGHT.Text
                                ModVariable.sHEIGHT = txtHEIGHT.Text
                                ModVariable.sWAIST_CM = txtWAIST_CM.Text
                                ModVariable.sSBP = txtSBP.Text
                                ModVariable.sDBP = txtDBP.Text
                                ModVariable.sSBP2 = txtSBP2.Text
                                ModVariable.sDBP2 = txtDBP2.Text
                                pPID = txtPID.Text
                                sDATE_SERV = txtDATE_SERV.Text
                                If optServPlace1.Checked = True Then
                                    ModVariable.sSERVPLACE = "1"
                                Else
                                    ModVariable.sSERVPLACE = "2"
                                End If
                                If chkNCDSCREEN = False Then
                                    Dim SPS As New frmNCDScreenService
                                    SPS.ShowDialog()
                                End If
                                chkNCDSCREEN = True
                                ModVariable.sWEIGHT = ""
                                ModVariable.sHEIGHT = ""
                                ModVariable.sWAIST_CM = ""
                                ModVariable.sSBP = ""
                                ModVariable.sDBP = ""
                            End If
                        End If
                    Next
                End If
            End If

            ' Service place "2" opens the community-service form, with comservform set to True and
            ' ppspecialform to False.
            If optServPlace2.Checked = True Then
                pPID = txtPID.Text
                sDATE_SERV = txtDATE_SERV.Text
                ModVariable.sSERVPLACE = "2"
                comservform = True
                ppspecialform = False
                Dim SPS As New frmComService
                SPS.ShowDialog()
            End If

            '--------------DEPRESS
            If txtPDx.Text = "Z133" Then
                ' The depression form opens for Z133. Either branch sets pPID, sDATE_SERV and the
                ' provider first.
                pPID = txtPID.Text
                sDATE_SERV = txtDATE_SERV.Text
                ModVariable.sPROVIDER = txtPROVIDER.Text
                Dim SERVICE As New frmDepressForm
                SERVICE.ShowDialog()
            Else
                pPID = txtPID.Text
                sDATE_SERV = txtDATE_SERV.Text
                ModVariable.sPROVIDER = txtPROVIDER.Text
                For i As Integer = 0 To ListView2.Items.Count - 1
                    sDIAGCODE = ListView2.Items(i).SubItems(0).Text
                    If sDIAGCODE = "Z133" Then
                        pPID = txtPID.Text
                        sDATE_SERV = txtDATE_SERV.Text
                        Dim SERVICE As New frmDepressForm
                        SERVICE.ShowDialog()
                    End If
                Next
            End If
            '--------------NUTRI
            If txtPDx.Text = "Z001" Or txtPDx.Text = "Z003" Then
                ' Takes the month from characters 3 and 4 of the date box text, which assumes a
                ' dd/MM/... layout. "15/03/2567" gives "03", then the column name "M3". An l_nutri
                ' row with M3 = '1' and the age between AGEMIN and AGEMAX opens the nutrition
                ' form.
                Dim sFM As String = txtDATE_SERV.Text.Substring(3, 2)
                Dim sM2 As String = ""
                sM2 = "M" & CType(sFM, Integer).ToString("0")
                Dim SEQ2 As DataSet = Lc_Business.SELECT_TABLE("*", "l_nutri", " WHERE " & sM2 & " = '1' AND (" & tmpAge & " >= AGEMIN AND " & tmpAge & " <= AGEMAX)")
                If SEQ2.Tables(0).Rows.Count > 0 Then
                    ModVariable.sWEIGHT = txtWEIGHT.Text
                    ModVariable.sHEIGHT = txtHEIGHT.Text
                    ModVariable.sHEADCIRCUM = txtHEADCIRCUM.Text
                    sDATE_SERV = txtDATE_SERV.Text
                    sName = txtName.Text & " " & txtLName.Text & "   อายุ " & txtAGE.Text
                    pPID = txtPID.Text
                    Dim NUTRI As New frmNutritionService
                    NUTRI.ShowDialog()
                    ModVariable.sWEIGHT = ""
                    ModVariable.sHEIGHT = ""
                    ModVariable.sHEADCIRCUM = ""
                    sName = ""
                End If
            Else
                For i As Integer = 0 To ListView2.Items.Count - 1
                    sDIAGCODE = ListView2.Items(i).SubItems(0).Text
                    If sDIAGCODE = "Z001" Or sDIAGCODE = "Z003" Then
                        Dim sFM As String = txtDATE_SERV.Text.Substring(3, 2)
                        Dim sM2 As String = ""
                        sM2 = "M" & CType(sFM, Integer).ToString("0")
                        Dim SEQ2 As DataSet = Lc_Business.SELECT_TABLE("*", "l_nutri", " WHERE " & sM2 & " = '1' AND (" & tmpAge & " >= AGEMIN AND " & tmpAge & " <= AGEMAX)")
                        If SEQ2.Tables(0).Rows.Count > 0 Then
                            ModVariable.sWEIGHT = txtWEIGHT.Text
                            ModVariable.sHEIGHT = txtHEIGHT.Text
                            ModVariable.sHEADCIRCUM = txtHEADCIRCUM.Text
                            sDATE_SERV = txtDATE_SERV.Text
                            pPID = txtPID.Text
                            Dim NUTRI As New frmNutritionService
                            NUTRI.ShowDialog()
                            ModVariable.sWEIGHT = ""
                            ModVariable.sHEIGHT = ""
                            ModVariable.sHEADCIRCUM = ""
                        End If
                    End If
                Next
            End If
            '--------------POSTNATAL NewBorn
            If txtPDx.Text = "Z392" Then
                ' The postnatal form opens only if m_labor already has a row for pPID. Otherwise
                ' an information message is shown and nothing opens.
                Dim iCheckPostNatal As DataSet = Lc_Business.SELECT_TABLE("ROWID", "m_labor", " WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "'")
                If iCheckPostNatal.Tables(0).Rows.Count > 0 Then
                    sDATE_SERV = txtDATE_SERV.Text
                    Dim POSTNATAL As New frmPostNatal
                    POSTNATAL.ShowDialog()
                Else
                    MessageBox.Show("ยังไม่มีการบันทึกข้อมูลคลอด กรุณาไปบันทึกข้อมูลคลอดก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                For i As Integer = 0 To ListView2.Items.Count - 1
                    sDIAGCODE = ListView2.Items(i).SubItems(0).Text
                    If sDIAGCODE = "Z392" Then
                        Dim iCheckPostNatal As DataSet = Lc_Business.SELECT_TABLE("ROWID", "m_labor", " WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "'")
                        If iCheckPostNatal.Tables(0).Rows.Count > 0 Then
                            sDATE_SERV = txtDATE_SERV.Text
                            Dim POSTNATAL As New frmPostNatal
                            POSTNATAL.ShowDialog()
                        Else
                            MessageBox.Show("ยังไม่มีการบันทึกข้อมูลคลอด กรุณาไปบันทึกข้อมูลคลอดก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
                Next
            End If
            If txtPDx.Text = "Z762" Then
                ' The newborn-care form likewise needs an existing m_newborn row for the patient.
                Dim iCheckNewBorn As DataSet = Lc_Business.SELECT_TABLE("ROWID", "m_newborn", " WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "'")
                If iCheckNewBorn.Tables(0).Rows.Count > 0 Then
                    sDATE_SERV = txtDATE_SERV.Text
                    Dim NewBorn As New frmNewbornCare
                    NewBorn.ShowDialog()
                Else
                    MessageBox.Show("ยังไม่มีการบันทึกข้อมูลเด็กหลังคลอด กรุณาไปบันทึกข้อมูลเด็กหลังคลอดก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                For i As Integer = 0 To ListView2.Items.Count - 1
                    sDIAGCODE = ListView2.Items(i).SubItems(0).Text
                    If sDIAGCODE = "Z762" Then
                        Dim iCheckNewBorn As DataSet = Lc_Business.SELECT_TABLE("ROWID", "m_newborn", " WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "'")
                        If iCheckNewBorn.Tables(0).Rows.Count > 0 Then
                            sDATE_SERV = txtDATE_SERV.Text
                            Dim NewBorn As New frmNewbornCare
                            NewBorn.ShowDialog()
                        Else
                            MessageBox.Show("ยังไม่มีการบันทึกข้อมูลเด็กหลังคลอด กรุณาไปบันทึกข้อมูลเด็กหลังคลอดก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
                Next
            End If
            '--------------REHAB
            If txtPDx.Text = "Z500" Or txtPDx.Text = "Z501" Or txtPDx.Text = "Z502" Or txtPDx.Text = "Z503" Or txtPDx.Text = "Z504" Or txtPDx.Text = "Z505" Or txtPDx.Text = "Z506" Or txtPDx.Text = "Z507" Or txtPDx.Text = "Z508" Or txtPDx.Text = "Z509" Then
                ' The rehabilitation form opens for codes Z500 to Z509, by the same
                ' principal-first rule.
                pPID = txtPID.Text
                sDATE_SERV = txtDATE_SERV.Text
                ModVariable.sPROVIDER = txtPROVIDER.Text
                Dim REHAB As New frmRehabService
                REHAB.ShowDialog()
            Else
                pPID = txtPID.Text
                sDATE_SERV = txtDATE_SERV.Text
                ModVariable.sPROVIDER = txtPROVIDER.Text
                For i As Integer = 0 To ListView2.Items.Count - 1
                    sDIAGCODE = ListView2.Items(i).SubItems(0).Text
                    If sDIAGCODE = "Z500" Or sDIAGCODE = "Z501" Or sDIAGCODE = "Z502" Or sDIAGCODE = "Z503" Or sDIAGCODE = "Z504" Or sDIAGCODE = "Z505" Or sDIAGCODE = "Z506" Or sDIAGCODE = "Z507" Or sDIAGCODE = "Z508" Or sDIAGCODE = "Z509" Then
                        pPID = txtPID.Text
                        sDATE_SERV = txtDATE_SERV.Text
                        ModVariable.sPROVIDER = txtPROVIDER.Text
                        Dim REHAB As New frmRehabService
                        REHAB.ShowDialog()
                    End If
                Next
            End If
            '--------------DENTAL
            For i As Integer = 0 To ListView3.Items.Count - 1
                ' The dental form is triggered by procedure codes in ListView3, not by diagnoses.
                ' It opens once per matching procedure and gets a label in sName that includes the
                ' birth date.
                sDIAGCODE = ListView3.Items(i).SubItems(0).Text
                If sDIAGCODE = "2330011" Or sDIAGCODE = "2330010" Then
                    pPID = txtPID.Text
                    sDATE_SERV = txtDATE_SERV.Text
                    sName = txtName.Text & " " & txtLName.Text & " วันเดือนปีเกิด  " & txtBIRTH.Text
                    If optServPlace1.Checked = True Then
                        ModVariable.sSERVPLACE = "1"
                    Else
                        ModVariable.sSERVPLACE = "2"
                    End If
                    Dim SERVICE As New frmDental
                    SERVICE.ShowDialog()
                End If
            Next
            '--------------Cervix & Breast
            If txtPDx.Text = "Z014" Or txtPDx.Text = "Z124" Then
                ' The provider is handed over in vPROVIDER_ID_SEND and cleared once the dialog
                ' closes. sPPSpecail is reset only in the secondary-code branch.
                pPID = txtPID.Text
                sDATE_SERV = txtDATE_SERV.Text
                vPROVIDER_ID_SEND = txtPROVIDER.Text
                If optServPlace1.Checked = True Then
                    ModVariable.sSERVPLACE = "1"
                Else
                    ModVariable.sSERVPLACE = "2"
                End If
                Dim SPC As New frmCervixPP
                SPC.ShowDialog()
                vPROVIDER_ID_SEND = ""
            Else
                For i As Integer = 0 To ListView2.Items.Count - 1
                    sDIAGCODE = ListView2.Items(i).SubItems(0).Text
                    If sDIAGCODE = "Z014" Or sDIAGCODE = "Z124" Then
                        pPID = txtPID.Text
                        sDATE_SERV = txtDATE_SERV.Text
                        vPROVIDER_ID_SEND = txtPROVIDER.Text
                        If optServPlace1.Checked = True Then
                            ModVariable.sSERVPLACE = "1"
                        Else
                            ModVariable.sSERVPLACE = "2"
                        End If
                        Dim SPC As New frmCervixPP
                        SPC.ShowDialog()
                        vPROVIDER_ID_SEND = ""
                    End If
                Next
                sPPSpecail = ""
            End If

            ' The breast form opens for Z123, with the same provider hand-over and service-place
            ' setting.
            If txtPDx.Text = "Z123" Then
                pPID = txtPID.Text
                sDATE_SERV = txtDATE_SERV.Text
                vPROVIDER_ID_SEND = txtPROVIDER.Text
                If optServPlace1.Checked = True Then
                    ModVariable.sSERVPLACE = "1"
                Else
                    ModVariable.sSERVPLACE = "2"
                End If
                Dim SPC As New frmBreastPP
                SPC.ShowDialog()
                vPROVIDER_ID_SEND = ""
            Else
                For i As Integer = 0 To ListView2.Items.Count - 1
                    sDIAGCODE = ListView2.Items(i).SubItems(0).Text
                    If sDIAGCODE = "Z123" Then
                        pPID = txtPID.Text
                        sDATE_SERV = txtDATE_SERV.Text
                        vPROVIDER_ID_SEND = txtPROVIDER.Text
                        If optServPlace1.Checked = True Then
                            ModVariable.sSERVPLACE = "1"
                        Else
                            ModVariable.sSERVPLACE = "2"
                        End If
                        Dim SPC As New frmBreastPP
                        SPC.ShowDialog()
                        vPROVIDER_ID_SEND = ""
                    End If
                Next
            End If

            cmdObserv.Enabled = True

            ' Reloads the display after the dialogs, so that rows they wrote are shown.
            ShowData()
            CheckWOMEN()
            CheckBreast()

            ' Flags m_chi_rep_a rows whose INVNO equals the visit number with EDIT '1'.
            Lc_BusinessEntity.Updatem_table("m_chi_rep_a", " EDIT = '1'", " INVNO = '" + ModVariable.sSEQ + "'")
            Cursor.Current = Cursors.Default
        End If
    End Sub


End Class
