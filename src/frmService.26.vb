' Validates and then saves, cancels or soft-deletes one outpatient service visit for the patient
' shown on the form. The save button handler runs a fixed chain of checks: the person exists, the
' clinic and provider are set, the principal diagnosis passes four lookups in l_icd10, vital signs
' are present for screening codes, the refer-in details are set, the exam remark is filled, and
' the program is not expired. Any failed check shows a message and leaves the method at once. The
' handler then takes one of three paths, chosen by chkDelete and chkDelService. It reads and
' clears shared visit state (sSEQ, sPID and others) that other parts of the form also use.
Imports System.Drawing.Image
Imports System.Drawing.Bitmap
Imports System.Drawing.Imaging
Imports WebCam_Capture
Imports System.Security.Cryptography
Imports Microsoft.Reporting.WinForms
Imports ThaiIDCard

Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks run in a fixed order, and the first failure ends the click, so the user fixes one
    ''' problem per press. Database writes happen only after every check above the expiry test has
    ''' passed.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        ' The visit cannot be saved unless ModEnCrypt.CheckPERSON returns True for the PID in
        ' txtPID.
        If ModEnCrypt.CheckPERSON(txtPID.Text) = False Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจาก ไม่มีบุคคลดังกล่าว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Builds the timestamp written to D_UPDATE. The first four characters of the server date
        ' are the year, and subtracting 543 gives the Common Era year. VB converts the substring
        ' to a number, does the subtraction, and concatenates the next ten characters unchanged.
        ' The input needs at least 14 characters, or Substring throws.
        Dim vDateSave As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

        ' Underscores are removed first, so a masked box that holds only prompt characters counts
        ' as empty.
        If txtCLINIC.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดแผนกบริการก่อน !!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If ModEnCrypt.CheckClinic(txtCLINIC.Text.Replace("_", "")) = False Then
            MessageBox.Show("รหัสแผนกการให้บริการไม่ถูกต้อง กรุณาตรวจสอบ !!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtCLINIC.Select()
            txtCLINIC.SelectAll()
            Exit Sub
        End If

        If txtPROVIDER.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดผู้ให้บริการก่อน !!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Diagnosis checks run only when a principal diagnosis code is typed. An empty txtPDx
        ' skips all four lookups.
        If txtPDx.Text <> "" Then
            Dim vWCH10 As String = ""
            Dim vWTM10 As String = ""
            Dim vWTM10D As String = ""
            Dim vAGE As String = ""
            Dim vSEX As String = ""
            ' Backslashes and single quotes are escaped so the code can sit inside a quoted MySQL
            ' literal in the WHERE clauses below.
            Dim vPDxSql As String = txtPDx.Text.Replace("\", "\\").Replace("'", "''")

            ' Maps the patient's sex code to the letter compared with the SEX column in the sex
            ' query further down. Any other value leaves vSEX empty.
            If tmpSex = "1" Then
                vSEX = "F"
            ElseIf tmpSex = "2" Then
                vSEX = "M"
            End If

            ' These three flags build the OR list of allowed code sets. The OR prefix is added
            ' only when an earlier term exists. For example, vICD10="0", vICD10TM="1" and
            ' vICD10TMD="1" give " 10TM = 'Y'  OR 10TMD = 'Y' ".
            If vICD10 = "1" Then
                vWCH10 = " WHO = 'Y' "
            End If

            If vICD10TM = "1" And vICD10 = "1" Then
                vWTM10 = " OR 10TM = 'Y' "
            ElseIf vICD10TM = "1" And vICD10 = "0" Then
                vWTM10 = " 10TM = 'Y' "
            End If

            If vICD10TMD = "1" And (vICD10 = "1" Or vICD10TM = "1") Then
                vWTM10D = " OR 10TMD = 'Y' "
            ElseIf vICD10TMD = "1" And vICD10 = "0" And vICD10TM = "0" Then
                vWTM10D = " 10TMD = 'Y' "
            End If

            ' For infants (zero years and zero months), an extra condition on AGEDMIN in days is
            ' appended inside the age clause below. An empty AGEDMIN counts as 0.
            If tmpAge = "0" And tmpAgeM = "0" Then
                vAGE = " AND CASE WHEN IFNULL(AGEDMIN,'') = '' THEN 0 ELSE AGEDMIN END <= " + tmpAgeD + ""
            End If

            ' First lookup: the code must exist, be valid, belong to an enabled code set and have
            ' STATUS '1'.
            Dim dtICD As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_icd10", " WHERE VALID = 'T' AND (" + vWCH10 + vWTM10 + vWTM10D + ") AND CODE = '" + vPDxSql + "' AND STATUS = '1'   ")
            If dtICD.Tables(0).Rows.Count = 0 Then
                MessageBox.Show("รหัสการวินิจฉัยโรคไม่ถูกต้อง (ไม่มีในรายการ)!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                TabControl1.SelectedIndex = 1
                txtPDx.Select()
                txtPDx.SelectAll()
                Exit Sub
            End If

            ' Second lookup: codes starting with V, W, X or Y are refused as the principal
            ' diagnosis. This query does not apply the VALID or code-set filters.
            Dim dtDx As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_icd10", " WHERE CODE = '" + vPDxSql + "'  AND (CODE NOT LIKE 'V%' AND CODE NOT LIKE 'W%' AND CODE NOT LIKE 'X%' AND CODE NOT LIKE 'Y%') AND STATUS = '1'   ")
            If dtDx.Tables(0).Rows.Count = 0 Then
                MessageBox.Show("รหัสการวินิจฉัยโรคไม่ถูกต้อง (รหัสสาเหตุการบาดเจ็บภายนอก ไม่สามารถใช้เป็นรหัสการวินิจฉัยหลักได้)!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                TabControl1.SelectedIndex = 1
                txtPDx.Select()
                txtPDx.SelectAll()
                Exit Sub
            End If

            ' Third lookup: passes only if the row's SEX column differs from vSEX. When vSEX is
            ' empty, the comparison is against ''.
            Dim dtSEX As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_icd10", " WHERE VALID = 'T' AND (" + vWCH10 + vWTM10 + vWTM10D + ") AND CODE = '" + vPDxSql + "' AND STATUS = '1'  AND SEX <> '" + vSEX + "' ")
            If dtSEX.Tables(0).Rows.Count = 0 Then
                MessageBox.Show("รหัสการวินิจฉัยโรคไม่ถูกต้อง (รหัสไม่สอดคล้องกับเพศ)!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                TabControl1.SelectedIndex = 1
                txtPDx.Select()
                txtPDx.SelectAll()
                Exit Sub
            End If

            ' Fourth lookup: the age in years must fall between AGEMIN and AGEMAX, which default
            ' to 0 and 124 when empty. For example, tmpAge "0", tmpAgeM "0" and tmpAgeD "15"
            ' append "AND … AGEDMIN END <= 15" inside the same parentheses.
            Dim dtAge As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_icd10", " WHERE VALID = 'T' AND (" + vWCH10 + vWTM10 + vWTM10D + ") AND CODE = '" + vPDxSql + "' AND STATUS = '1'  AND (CASE WHEN IFNULL(AGEMIN,'') = '' THEN 0 ELSE AGEMIN END  <= " + tmpAge + "  AND CASE WHEN IFNULL(AGEMAX,'') = '' THEN 124 ELSE AGEMAX END >= " + tmpAge + vAGE + ") ")
            If dtAge.Tables(0).Rows.Count = 0 Then
                MessageBox.Show("รหัสการวินิจฉัยโรคไม่ถูกต้อง (รหัสไม่สอดคล้องกับอายุ)!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                TabControl1.SelectedIndex = 1
                txtPDx.Select()
                txtPDx.SelectAll()
                Exit Sub
            End If
        End If

        ' Screening codes Z131 and Z136 need both blood pressure readings, waist, weight and
        ' height above zero. CInt needs each box to hold convertible text.
        If txtPDx.Text = "Z131" Or txtPDx.Text = "Z136" Then
            If CInt(txtSBP.Text) <= 0 Or CInt(txtDBP.Text) <= 0 Then
                MessageBox.Show("กรุณาบันทึกควาดันครั้งที่ 1 ก่อน !!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            If CInt(txtSBP2.Text) <= 0 Or CInt(txtDBP2.Text) <= 0 Then
                MessageBox.Show("กรุณาบันทึกควาดันครั้งที่ 2 ก่อน !!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            If CInt(txtWAIST_CM.Text) <= 0 Then
                MessageBox.Show("กรุณาบันทึกเส้นรอบเอว ก่อน !!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            If CInt(txtWEIGHT.Text) <= 0 Then
                MessageBox.Show("กรุณาบันทึกน้ำหนัก ก่อน !!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            If CInt(txtHEIGHT.Text) <= 0 Then
                MessageBox.Show("กรุณาบันทึกส่วนสูง ก่อน !!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Else
            ' When the typed code is not a screening code, the same vitals checks apply if any row
            ' in ListView2 has Z131 or Z136 in its first column. sDIAGCODE is shared state, and
            ' the loop leaves the last scanned code in it.
            For indx As Integer = 0 To ListView2.Items.Count - 1 Step 1
                sDIAGCODE = ListView2.Items(indx).SubItems(0).Text
                If sDIAGCODE = "Z131" Or sDIAGCODE = "Z136" Then
                    If CInt(txtSBP.Text) <= 0 Or CInt(txtDBP.Text) <= 0 Then
                        MessageBox.Show("กรุณาบันทึกควาดันครั้งที่ 1 ก่อน !!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                    If CInt(txtSBP2.Text) <= 0 Or CInt(txtDBP2.Text) <= 0 Then
                        MessageBox.Show("กรุณาบันทึกควาดันครั้งที่ 2 ก่อน !!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                    If CInt(txtWAIST_CM.Text) <= 0 Then
                        MessageBox.Show("กรุณาบันทึกเส้นรอบเอว ก่อน !!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                    If CInt(txtWEIGHT.Text) <= 0 Then
                        MessageBox.Show("กรุณาบันทึกน้ำหนัก ก่อน !!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                    If CInt(txtHEIGHT.Text) <= 0 Then
                        MessageBox.Show("กรุณาบันทึกส่วนสูง ก่อน !!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                End If
            Next
        End If

        ' For intake type "3", both the referring unit and the refer cause must be set. Otherwise
        ' the refer-in dialog opens modally and the click ends, so the user must press save again
        ' afterwards.
        If txtTYPEIN.Text = "3" Then
            If sREFERINHOSP = "" Then
                MessageBox.Show("กรุณากำหนดหน่วยบริการที่รับส่งต่อ ก่อน !!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Dim frmRefer As New frmRerferIn
                frmRefer.ShowDialog()
                Exit Sub
            End If

            If sCAUSEIN = "" Then
                MessageBox.Show("กรุณากำหนดสาเหตุการที่รับส่งต่อ ก่อน !!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Dim frmRefer As New frmRerferIn
                frmRefer.ShowDialog()
                Exit Sub
            End If
        Else
            If txtTYPEIN.Text.Replace("_", "") = "" Then
                MessageBox.Show("กรุณากำหนดประเภทการเข้ารับบริการ ก่อน !!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        ' With vDIAGNOSIS on, a new visit (sSEQ empty) needs text in txtDx_Remark. An existing
        ' visit is checked against n_service_remark instead.
        If vDIAGNOSIS = "1" Then
            If sSEQ = "" Then
                If txtDx_Remark.Text = "" Then
                    MessageBox.Show("กรุณาบันทึกคำวินิจฉัยก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    TabControl1.SelectedIndex = 1
                    txtDx_Remark.Select()
                    Exit Sub
                End If
            Else
                ' Returns the visit's row if any exam or remark field is null or empty. If no
                ' n_service_remark row exists for the SEQ, nothing is returned and the check
                ' passes.
                Dim dtCheck As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ", "n_service_remark", " WHERE (IFNULL(HEENT,'') = '' OR IFNULL(HEENT,'') = ''  OR IFNULL(HEART,'') = '' OR IFNULL(LUNG,'') = '' OR IFNULL(AB,'') = '' OR IFNULL(DX_REMARK,'') = '' OR IFNULL(EXT,'') = '' OR IFNULL(NEURO,'') = '') AND SEQ = '" + sSEQ + "' ")
                If dtCheck.Tables(0).Rows.Count > 0 Then
                    MessageBox.Show("กรุณาบันทึกการตรวจร่างกายและคำวินิจฉัยก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Dim frmPE As New frmPysicalExam
                    ' After the exam dialog closes, a non-empty sDxResult is copied into the
                    ' remark box. The click still ends, so the save needs another press.
                    frmPE.ShowDialog()
                    If sDxResult <> "" Then
                        txtDx_Remark.Text = sDxResult
                    End If

                    Exit Sub
                End If
            End If
        End If

        ' Compares the first eight characters (yyyyMMdd) as text, which orders correctly only when
        ' vProgramExp uses the same eight-digit form. This check sits before the branch, so it
        ' also blocks both delete paths.
        If vDateSave.Substring(0, 8) > vProgramExp Then
            MessageBox.Show("ไม่สามารถบันทึกได้ โปรแกรมหมดอายุการใช้งานแล้ว ติดต่อผู้พัฒนาโปรแกรม ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Neither delete box is checked, so this is a normal save. Only a test licence (strForTest
        ' "1") limits saving by the service date.
        If chkDelete.Checked = False And chkDelService.Checked = False Then
            If ClsLicense.strForTest = "1" Then
                ' The text-to-Date conversion uses the current culture. The year is then shifted
                ' by 543 as above, and the last four characters keep MMdd, so the result is
                ' yyyyMMdd for a text compare with strDateExpireTest.
                Dim vDate As Date = txtDATE_SERV.Text
                Dim vDateAdd As String = vDate.ToString("yyyyMMdd")
                vDateAdd = vDateAdd.ToString.Substring(0, 4) - 543 & vDateAdd.ToString.Substring(4, 4)

                If vDateAdd > ClsLicense.strDateExpireTest Then
                    MessageBox.Show("ไม่สามารถบันทึกได้ โปรแกรมหมดอายุการใช้งานแล้ว ติดต่อผู้พัฒนาโปรแกรม ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                Else
                    SaveData()
                End If
            Else
                SaveData()
            End If

        ElseIf chkDelete.Checked = True Then
            ' Cancelling a visit is refused while ListView4 still has items. They must be removed
            ' first.
            If ListView4.Items.Count > 0 Then
                MessageBox.Show("ไม่สามารถยกเลิกได้ กรุณาไปลบการใช้ยาและเวชภัณฑ์ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            ' The correction log and the status changes below run only if the visit has STATUS_AF
            ' 1, 0 or 2. For any other status, or no row, nothing is written, but the form is
            ' still reset.
            Dim dtCheckEditor As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ,STATUS_AF", " m_service", " WHERE SEQ = '" + sSEQ + "' AND STATUS_AF IN('1','0','2') ")
            If dtCheckEditor.Tables(0).Rows.Count > 0 Then
                ' A cancellation needs the current provider's CID. Either button on this message
                ' ends the click.
                Dim vEditor_CID As String = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER_CID(vPROVIDER_ID)
                If vEditor_CID = "" Then
                    MessageBox.Show("ไม่สามารถบันทึกการแก้ไขได้ เนื่องจากผู้แก้ไขไม่มีเลขประชาชน 13 หลักหรือไม่ใช่ผู้ให้บริการ?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                ' Correction records go to m_data_correct only for status 1 or 0. Status 2 skips
                ' logging and goes straight to marking rows '8'.
                If dtCheckEditor.Tables(0).Rows(0).Item("STATUS_AF") = "1" Or dtCheckEditor.Tables(0).Rows(0).Item("STATUS_AF") = "0" Then
                    Dim vDate As Date = txtDATE_SERV.Text
                    Dim vDateAdd As String = vDate.ToString("yyyyMMdd")
                    vDateAdd = vDateAdd.ToString.Substring(0, 4) - 543 & vDateAdd.ToString.Substring(4, 4)

                    ' The record looks like JSON with # where quotes would be, e.g.
                    ' {#HOSPCODE#:#h#,#PID#:#p#,#SEQ#:#s#,…}. Each value is pasted in unescaped,
                    ' and the whole string is escaped afterwards for the SQL literal.
                    Dim tmpString As String = "{#HOSPCODE#:#" + vHcode + "#,#PID#:#" + txtPID.Text + "#,#SEQ#:#" + sSEQ + "#,#DATE_SERV#:#" + vDateAdd + "#,#EDITOR_CID#:#" + vEditor_CID + "#}"
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" + vHcode + "','SERVICE','" + tmpString.Replace("\", "\\").Replace("'", "''") + "','" + vDateSave + "','1'")

                    ' One record is written per drug row of the visit, each tagged DRUG_OPD and
                    ' carrying the DIDSTD code plus the shared visit keys.
                    Dim dtDrug As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD", " m_drug_opd", " WHERE SEQ = '" + sSEQ + "'")
                    If dtDrug.Tables(0).Rows.Count > 0 Then
                        Dim vDrug As String
                        For row As Integer = 0 To dtDrug.Tables(0).Rows.Count - 1 Step 1
                            vDrug = dtDrug.Tables(0).Rows(row).Item("DIDSTD")
                            tmpString = "{#HOSPCODE#:#" + vHcode + "#,#PID#:#" + txtPID.Text + "#,#SEQ#:#" + sSEQ + "#,#DATE_SERV#:#" + vDateAdd + "#,#DIDSTD#:#" + vDrug + "#,#EDITOR_CID#:#" + vEditor_CID + "#}"
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" + vHcode + "','DRUG_OPD','" + tmpString.Replace("\", "\\").Replace("'", "''") + "','" + vDateSave + "','1'")
                        Next
                    End If

                    ' One DIAGNOSIS_OPD record is written per diagnosis code of the visit.
                    Dim dtDx As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DIAGCODE", " m_diagnosis_opd", " WHERE SEQ = '" + sSEQ + "'")
                    If dtDx.Tables(0).Rows.Count > 0 Then
                        Dim vDx As String
                        For row As Integer = 0 To dtDx.Tables(0).Rows.Count - 1 Step 1
                            vDx = dtDx.Tables(0).Rows(row).Item("DIAGCODE")
                            tmpString = "{#HOSPCODE#:#" + vHcode + "#,#PID#:#" + txtPID.Text + "#,#SEQ#:#" + sSEQ + "#,#DATE_SERV#:#" + vDateAdd + "#,#DIAGCODE#:#" + vDx + "#,#EDITOR_CID#:#" + vEditor_CID + "#}"
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" + vHcode + "','DIAGNOSIS_OPD','" + tmpString.Replace("\", "\\").Replace("'", "''") + "','" + vDateSave + "','1'")
                        Next
                    End If

                    ' One PROCEDURE_OPD record is written per procedure code.
                    Dim dtProc As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROCEDCODE", " m_procedure_opd", " WHERE SEQ = '" + sSEQ + "'")
                    If dtProc.Tables(0).Rows.Count > 0 Then
                        Dim vProc As String
                        For row As Integer = 0 To dtProc.Tables(0).Rows.Count - 1 Step 1
                            vProc = dtProc.Tables(0).Rows(row).Item("PROCEDCODE")
                            tmpString = "{#HOSPCODE#:#" + vHcode + "#,#PID#:#" + txtPID.Text + "#,#SEQ#:#" + sSEQ + "#,#DATE_SERV#:#" + vDateAdd + "#,#PROCEDCODE#:#" + vProc + "#,#EDITOR_CID#:#" + vEditor_CID + "#}"
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" + vHcode + "','PROCEDURE_OPD','" + tmpString.Replace("\", "\\").Replace("'", "''") + "','" + vDateSave + "','1'")
                        Next
                    End If

                    ' Charge records carry both CHARGEITEM and CHARGELIST, since one item code can
                    ' appear under several lists.
                    Dim dtCharge As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CHARGEITEM,CHARGELIST", " m_charge_opd", " WHERE SEQ = '" + sSEQ + "'")
                    If dtCharge.Tables(0).Rows.Count > 0 Then
                        Dim vItem, vList As String
                        For row As Integer = 0 To dtCharge.Tables(0).Rows.Count - 1 Step 1
                            vItem = dtCharge.Tables(0).Rows(row).Item("CHARGEITEM")
                            vList = dtCharge.Tables(0).Rows(row).Item("CHARGELIST")
                            tmpString = "{#HOSPCODE#:#" + vHcode + "#,#PID#:#" + txtPID.Text + "#,#SEQ#:#" + sSEQ + "#,#DATE_SERV#:#" + vDateAdd + "#,#CHARGEITEM#:#" + vItem + "#,#CHARGELIST#:#" + vList + "#,#EDITOR_CID#:#" + vEditor_CID + "#}"
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" + vHcode + "','CHARGE_OPD','" + tmpString.Replace("\", "\\").Replace("'", "''") + "','" + vDateSave + "','1'")
                        Next
                    End If

                    ' One LABFU record is written per lab test of the visit.
                    Dim dtLab As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("LABTEST", " m_labfu", " WHERE SEQ = '" + sSEQ + "'")
                    If dtLab.Tables(0).Rows.Count > 0 Then
                        Dim vLab As String
                        For row As Integer = 0 To dtLab.Tables(0).Rows.Count - 1 Step 1
                            vLab = dtLab.Tables(0).Rows(row).Item("LABTEST")
                            tmpString = "{#HOSPCODE#:#" + vHcode + "#,#PID#:#" + txtPID.Text + "#,#SEQ#:#" + sSEQ + "#,#DATE_SERV#:#" + vDateAdd + "#,#LABTEST#:#" + vLab + "#,#EDITOR_CID#:#" + vEditor_CID + "#}"
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" + vHcode + "','LABFU','" + tmpString.Replace("\", "\\").Replace("'", "''") + "','" + vDateSave + "','1'")
                        Next
                    End If
                End If

                ' Soft delete: the visit and its five child tables get STATUS_AF '8' with the save
                ' timestamp and user, and rows are not removed. The extra IFNULL test makes an
                ' empty sSEQ match no rows.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service", " STATUS_AF = '8', D_UPDATE = '" + vDateSave + "',USER_REC = '" + vUSERID + "' ", "SEQ = '" + sSEQ + "' AND IFNULL(SEQ,'') <> '' ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_diagnosis_opd", " STATUS_AF = '8', D_UPDATE = '" + vDateSave + "',USER_REC = '" + vUSERID + "' ", "SEQ = '" + sSEQ + "' AND IFNULL(SEQ,'') <> '' ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", " STATUS_AF = '8', D_UPDATE = '" + vDateSave + "',USER_REC = '" + vUSERID + "' ", "SEQ = '" + sSEQ + "' AND IFNULL(SEQ,'') <> '' ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_procedure_opd", " STATUS_AF = '8', D_UPDATE = '" + vDateSave + "',USER_REC = '" + vUSERID + "' ", "SEQ = '" + sSEQ + "' AND IFNULL(SEQ,'') <> '' ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_charge_opd", " STATUS_AF = '8', D_UPDATE = '" + vDateSave + "',USER_REC = '" + vUSERID + "' ", "SEQ = '" + sSEQ + "' AND IFNULL(SEQ,'') <> '' ")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", " STATUS_AF = '8', D_UPDATE = '" + vDateSave + "',USER_REC = '" + vUSERID + "' ", "SEQ = '" + sSEQ + "' AND IFNULL(SEQ,'') <> '' ")
            End If

            ' Resets the form and the shared visit variables so that the next search starts with
            ' no visit selected. The print and appointment buttons stay disabled until a visit is
            ' loaded again.
            Me.BackColor = System.Drawing.SystemColors.Control
            ClearData()
            chkACCIDENT.Checked = False
            chkREFERIN.Checked = False
            editAccident.Visible = False
            editRefer.Visible = False
            chkACCIDENT.BackColor = System.Drawing.SystemColors.Control
            chkREFERIN.BackColor = System.Drawing.SystemColors.Control
            sPID = ""
            sSEQ = ""
            sDATE_SERV = ""
            sCLINIC = ""
            sPROVIDER = ""
            sD_UPDATE = ""
            cmdSave.Enabled = True

            ListView2.Items.Clear()
            ListView3.Items.Clear()
            ListView4.Items.Clear()
            ListView9.Items.Clear()
            ListView10.Items.Clear()
            ListView13.Items.Clear()
            cmdPrintDrug.Enabled = False
            cmdPrintMoney.Enabled = False
            cmdAppoint.Enabled = False

            TabControl1.SelectedIndex = 0
            ' Focus returns to the search box chosen by vPSEARCH (1 PID, 2 HN, 3 CID, 4 name). Any
            ' other value leaves focus on the first tab as is.
            If vPSEARCH = "1" Then
                txtPID.Select()
            ElseIf vPSEARCH = "2" Then
                txtHN.Select()
            ElseIf vPSEARCH = "3" Then
                txtCID.Select()
            ElseIf vPSEARCH = "4" Then
                txtName.Select()
            End If

            ' Reloads the service list so the cancelled visit's new status is shown.
            ServiceSearch()

        ElseIf chkDelService.Checked = True Then
            ' This path marks only the m_service row with '8'. It has no ListView4 check, no
            ' editor CID check and no correction log, and child tables keep their status.
            If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service", " STATUS_AF = '8', D_UPDATE = '" + vDateSave + "',USER_REC = '" + vUSERID + "' ", "SEQ = '" + sSEQ + "' AND IFNULL(SEQ,'') <> '' ")

            ' Same reset as the cancel path, repeated here, so a change to one reset block must be
            ' copied to the other.
            Me.BackColor = System.Drawing.SystemColors.Control
            ClearData()
            chkACCIDENT.Checked = False
            chkREFERIN.Checked = False
            editAccident.Visible = False
            editRefer.Visible = False
            chkACCIDENT.BackColor = System.Drawing.SystemColors.Control
            chkREFERIN.BackColor = System.Drawing.SystemColors.Control
            sPID = ""
            sSEQ = ""
            sDATE_SERV = ""
            sCLINIC = ""
            sPROVIDER = ""
            sD_UPDATE = ""
            cmdSave.Enabled = True

            ListView2.Items.Clear()
            ListView3.Items.Clear()
            ListView4.Items.Clear()
            ListView9.Items.Clear()
            ListView10.Items.Clear()
            ListView13.Items.Clear()
            cmdPrintDrug.Enabled = False
            cmdPrintMoney.Enabled = False
            cmdAppoint.Enabled = False

            TabControl1.SelectedIndex = 0
            If vPSEARCH = "1" Then
                txtPID.Select()
            ElseIf vPSEARCH = "2" Then
                txtHN.Select()
            ElseIf vPSEARCH = "3" Then
                txtCID.Select()
            ElseIf vPSEARCH = "4" Then
                txtName.Select()
            End If

            ServiceSearch()

        End If

        ' Reached after a save or either delete path, so the Thai Refer button appears whenever
        ' the discharge type box reads "3".
        If txtTYPEOUT.Text = "3" Then
            cmdThaiRefer.Visible = True
        End If

        ' These follow-up checks run after every completed path, including after a delete has
        ' already cleared the form.
        CheckEPI()

        CheckPAP()

        CheckFOOT_EYE()

        CheckPrenatal()

        ' The dental check runs only when the dental setting vDental is on.
        If vDental = "1" Then
            CheckDental()
        End If

        ' Both delete boxes are cleared so the next click is a normal save. Early exits above skip
        ' this, leaving the boxes as they were.
        chkDelete.Checked = False
        chkDelService.Checked = False
    End Sub

End Class
