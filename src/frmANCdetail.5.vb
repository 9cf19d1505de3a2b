' Records antenatal-care examination details for the person in pPID and the current pregnancy
' (sGRAVIDA), either by inserting a new visit or by rewriting the row currently selected. The add
' and save handlers run the same ordered checks on the inputs and stop at the first empty field,
' focusing it. They then escape the free-text values, lower the visit date's year by 543 and stamp
' D_UPDATE from the database clock. Add refuses a duplicate n_anc row, writes an m_anc row only
' when none exists for that date and gravida, then writes the n_anc row, while Save rewrites the
' n_anc row keyed by tmpROWID_ANC. Both handlers end by resetting the buttons and calling
' ClearData then ShowData.
Partial Public Class frmANCdetail
    Inherits System.Windows.Forms.Form

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim dServ, ssANCNO, ssGA, ssPREGTYPE, ssNumson, ssGRAVIDA As String 'กำหนดตัวแปร
        Dim ssBreast As String
        Dim ssNipple As String
        Dim ssHF1 As String
        Dim ssHF2 As String
        Dim ssPosition As String
        Dim ssPresent As String
        Dim ssANCRESULT As String
        Dim ssPROVIDER As String
        Dim ssFHS1 As String
        Dim ssFHS2 As String
        Dim ssEdema As String


        ' The date box is masked, so an untouched entry reads as underscores and slashes;
        ' stripping both leaves "" exactly when no digit was typed.
        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนดวันรับบริการก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        ElseIf txtGA.Text = "" OrElse txtGA.Text < 1 Then
            MessageBox.Show("กำหนดอายุครรภ์ก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtGA.Select()
            Exit Sub
        ElseIf txtBreast.Text.Replace("_", "") = "" Then
            MessageBox.Show("กำหนดการตรวจเต้านมก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtBreast.Select()
            Exit Sub
        ElseIf txtNipple.Text.Replace("_", "") = "" Then
            MessageBox.Show("กำหนดการตรวจหัวนมก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtNipple.Select()
            Exit Sub
        ElseIf txtHF1.Text.Replace("_", "") = "" Then
            MessageBox.Show("กำหนดระดับมดลูกก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtHF1.Select()
            Exit Sub
        ElseIf txtPosition.Text.Replace("_", "") = "" Then
            MessageBox.Show("กำหนดท่าเด็กก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPosition.Select()
            Exit Sub
        ElseIf txtPresent.Text.Replace("_", "") = "" Then
            MessageBox.Show("กำหนดส่วนนำก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPresent.Select()
            Exit Sub
        ElseIf txtFHS1.Text.Replace("_", "") = "" Then
            MessageBox.Show("กำหนดการตรวจเสียงหัวใจเด็กก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtFHS1.Select()
            Exit Sub
        ElseIf txtEdema.Text.Replace("_", "") = "" Then
            MessageBox.Show("กำหนดการตรวจบวมก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtEdema.Select()
            Exit Sub
        ElseIf txtANCRESULT.Text.Replace("_", "") = "" Then
            MessageBox.Show("กำหนดผลการตรวจครรภ์ก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtANCRESULT.Select()
            Exit Sub
        ElseIf txtPROVIDER.Text.Replace("_", "") = "" Then
            MessageBox.Show("กำหนดผู้ให้บริการก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPROVIDER.Select()
            Exit Sub
        Else

            ' Pregnancy type comes from the option buttons: "1" when optPregtype1 is checked,
            ' otherwise "2"; NUMSON is always taken from the Numson control, even while it is
            ' disabled.
            ssGRAVIDA = sGRAVIDA
            ssPREGTYPE = ""
            If optPregtype1.Checked Then ssPREGTYPE = "1" Else ssPREGTYPE = "2"
            ssNumson = Numson.Value.ToString()
            ' Every free-text value goes through EscapeSqlText before it is placed between single
            ' quotes in the SQL built below.
            ssBreast = EscapeSqlText(txtBreast.Text)
            ssNipple = EscapeSqlText(txtNipple.Text)
            ssHF1 = EscapeSqlText(txtHF1.Text)
            ssHF2 = EscapeSqlText(txtHF2.Text)
            ssPosition = EscapeSqlText(txtPosition.Text)
            ssPresent = EscapeSqlText(txtPresent.Text)
            ssPROVIDER = EscapeSqlText(txtPROVIDER.Text)
            ssFHS1 = EscapeSqlText(txtFHS1.Text)
            ssFHS2 = EscapeSqlText(txtFHS2.Text)
            ssEdema = EscapeSqlText(txtEdema.Text)

            ' The entered date is first written as yyyyMMdd and then has its year lowered by 543;
            ' for example "25660315" splits into "2566" and "0315", and 2566 - 543 = 2023, giving
            ' "20230315".
            dServ = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
            dServ = CDbl(dServ.ToString().Substring(0, 4)) - 543 & dServ.ToString().Substring(4, 4)
            ' ANCNO is worked out from the gestational-age text by CheckANCNO, so it changes
            ' whenever GA is edited.
            ssANCNO = EscapeSqlText(CheckANCNO(txtGA.Text))
            ssGA = EscapeSqlText(txtGA.Text)
            ssANCRESULT = EscapeSqlText(txtANCRESULT.Text)

            ' D_UPDATE follows the database clock rather than the local PC. The first four
            ' characters, read as a year, are lowered by 543 and joined to the next ten
            ' characters, so the clock text must be at least 14 characters long or Substring
            ' throws.
            Dim ippdate2 As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

            Try

                ' Only the n_anc row whose ROWID matches tmpROWID_ANC is rewritten; STATUS_AF is
                ' set back to '2' and the related m_anc row is left as it is.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_anc", "DATE_SERV = '" & dServ & "',ANCNO = '" & ssANCNO & "', GA = '" + ssGA + "',PREGTYPE = '" + ssPREGTYPE + "',NUMSON = '" + ssNumson + "',BREAST = '" + ssBreast + "',NIPPLE = '" + ssNipple + "',ANCRESULT = '" & ssANCRESULT & "', HF1 = '" + ssHF1 + "',HF2 = '" + ssHF2 + "',POSITION = '" + ssPosition + "',PRESENT = '" + ssPresent + "',FHS1 = '" + ssFHS1 + "',FHS2 = '" + ssFHS2 + "',EDEMA = '" + ssEdema + "',PROVIDER = '" & ssPROVIDER & "' ,D_UPDATE = '" & ippdate2 & "',STATUS_AF = '2'", "ROWID = '" & tmpROWID_ANC & "'")

                ' If the update throws, this success message is skipped, but the form is still
                ' reset below.
                MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception

            End Try
            ' The form goes back to add mode: Save is disabled until another row is picked, and
            ' the provider box is refilled with the logged-in provider, vPROVIDER_ID.
            txtDATE_SERV.Text = ""
            txtGA.Text = ""
            txtANCRESULT.Text = ""
            txtPROVIDER.Text = vPROVIDER_ID
            cmdSave.Enabled = False
            cmdAdd.Enabled = True
            cmdDel.Enabled = False
            ' ClearData runs before ShowData, so the list is reloaded after the inputs are cleared
            ' and then shows the saved change.
            ClearData()
            ShowData()
        End If                 'ถ้าทุกอย่างครบแล้ว

    End Sub

    ''' <summary>
    ''' Creates a new visit using the same validation and value preparation as cmdSave_Click, plus
    ''' two lookups that decide which tables get a new row.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim dServ, ssANCNO, ssGA, ssPREGTYPE, ssNumson, ssGRAVIDA As String 'กำหนดตัวแปร
        Dim ssBreast As String
        Dim ssNipple As String
        Dim ssHF1 As String
        Dim ssHF2 As String
        Dim ssPosition As String
        Dim ssPresent As String
        Dim ssANCRESULT As String
        Dim ssPROVIDER As String
        Dim ssFHS1 As String
        Dim ssFHS2 As String
        Dim ssEdema As String


        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนดวันรับบริการก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        ElseIf txtGA.Text = "" OrElse txtGA.Text < 1 Then
            MessageBox.Show("กำหนดอายุครรภ์ก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtGA.Select()
            Exit Sub
        ElseIf txtBreast.Text.Replace("_", "") = "" Then
            MessageBox.Show("กำหนดการตรวจเต้านมก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtBreast.Select()
            Exit Sub
        ElseIf txtNipple.Text.Replace("_", "") = "" Then
            MessageBox.Show("กำหนดการตรวจหัวนมก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtNipple.Select()
            Exit Sub
        ElseIf txtHF1.Text.Replace("_", "") = "" Then
            MessageBox.Show("กำหนดระดับมดลูกก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtHF1.Select()
            Exit Sub
        ElseIf txtPosition.Text.Replace("_", "") = "" Then
            MessageBox.Show("กำหนดท่าเด็กก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPosition.Select()
            Exit Sub
        ElseIf txtPresent.Text.Replace("_", "") = "" Then
            MessageBox.Show("กำหนดส่วนนำก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPresent.Select()
            Exit Sub
        ElseIf txtFHS1.Text.Replace("_", "") = "" Then
            MessageBox.Show("กำหนดการตรวจเสียงหัวใจเด็กก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtFHS1.Select()
            Exit Sub
        ElseIf txtEdema.Text.Replace("_", "") = "" Then
            MessageBox.Show("กำหนดการตรวจบวมก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtEdema.Select()
            Exit Sub
        ElseIf txtANCRESULT.Text.Replace("_", "") = "" Then
            MessageBox.Show("กำหนดผลการตรวจครรภ์ก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtANCRESULT.Select()
            Exit Sub
        ElseIf txtPROVIDER.Text.Replace("_", "") = "" Then
            MessageBox.Show("กำหนดผู้ให้บริการก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPROVIDER.Select()
            Exit Sub
        Else

            ' Same year conversion as in Save: "25660315" becomes "20230315", and that form is
            ' what the duplicate lookups compare against.
            dServ = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
            dServ = CDbl(dServ.ToString().Substring(0, 4)) - 543 & dServ.ToString().Substring(4, 4)

            ' The duplicate check on n_anc matches person, date, gravida and NUMSON, and ignores
            ' rows with STATUS_AF '8'. The same date can therefore hold one n_anc row per NUMSON
            ' value.
            Dim CheckDataS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "n_anc", " WHERE PID = '" & pPID & "' AND DATE_SERV = '" + dServ + "' " & " AND GRAVIDA = '" + sGRAVIDA + "' " & " AND NUMSON = '" + Numson.Value.ToString() + "' " & " AND STATUS_AF <> '8'  ")

            ' Stopping here writes nothing to either table, because the m_anc insert below is
            ' reached only after this check passes.
            If CheckDataS.Tables(0).Rows.Count > 0 Then 'เช็คว่ามีข้อมูลในช่วงตันนี้หรือยัง
                MessageBox.Show("มีการบันทึกแล้วไม่สามารถบันทึกซ้ำได้!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' The timestamp is taken after the duplicate check, so a rejected add never reads the
            ' database clock.
            Dim ippdate2 As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

            ssGRAVIDA = sGRAVIDA
            ssPREGTYPE = ""
            If optPregtype1.Checked Then ssPREGTYPE = "1" Else ssPREGTYPE = "2"
            ssNumson = Numson.Value.ToString()
            ssBreast = EscapeSqlText(txtBreast.Text)
            ssNipple = EscapeSqlText(txtNipple.Text)
            ssHF1 = EscapeSqlText(txtHF1.Text)
            ssHF2 = EscapeSqlText(txtHF2.Text)
            ssPosition = EscapeSqlText(txtPosition.Text)
            ssPresent = EscapeSqlText(txtPresent.Text)
            ssPROVIDER = EscapeSqlText(txtPROVIDER.Text)
            ssFHS1 = EscapeSqlText(txtFHS1.Text)
            ssFHS2 = EscapeSqlText(txtFHS2.Text)
            ssEdema = EscapeSqlText(txtEdema.Text)

            ssANCNO = EscapeSqlText(CheckANCNO(txtGA.Text))
            ssGA = EscapeSqlText(txtGA.Text)
            ssANCRESULT = EscapeSqlText(txtANCRESULT.Text)



            ' The m_anc lookup leaves out NUMSON, so a second NUMSON on the same date and gravida
            ' reuses the existing m_anc row instead of inserting another.
            Dim CheckDataM As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_anc", " WHERE PID = '" & pPID & "' AND DATE_SERV = '" + dServ + "' " & " AND GRAVIDA = '" + sGRAVIDA + "' " + " AND STATUS_AF <> '8'  ")
            If CheckDataM.Tables(0).Rows.Count = 0 Then
                'บันทึกข้อมูลลงในฐานข้อมูล
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_anc (HOSPCODE,PID,SEQ,DATE_SERV,GRAVIDA,ANCNO,GA,ANCRESULT,ANCPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & "','" + sSEQ + "','" + dServ + "','" + ssGRAVIDA + "','" + ssANCNO + "','" + ssGA + "','" + ssANCRESULT + "','" + vHcode + "','" + ssPROVIDER + "','" & ippdate2 & "','" + vUSERID + "','2'")
            End If
            'บันทึกข้อมูลลงในฐานข้อมูล
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_anc (HOSPCODE,PID,SEQ,DATE_SERV,GRAVIDA,ANCNO,GA,PREGTYPE,NUMSON,BREAST,NIPPLE,HF1,HF2,POSITION,PRESENT,FHS1,FHS2,EDEMA,ANCRESULT,ANCPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & "','" + sSEQ + "','" + dServ + "','" + ssGRAVIDA + "','" + ssANCNO + "','" + ssGA + "','" + ssPREGTYPE + "','" + ssNumson + "','" + ssBreast + "','" + ssNipple + "','" + ssHF1 + "','" + ssHF2 + "','" + ssPosition + "','" + ssPresent + "','" + ssFHS1 + "','" + ssFHS2 + "','" + ssEdema + "','" & ssANCRESULT & "','" + vHcode + "','" + ssPROVIDER + "','" & ippdate2 & "','" + vUSERID + "','2'")
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

            cmdSave.Enabled = False                                 'ปุ่ม บันทึก
            cmdDel.Enabled = False                                  'ปุ่ม ลบ
            cmdAdd.Enabled = True
            ClearData()
            ShowData()

        End If

    End Sub

    ''' <summary>
    ''' Numson is locked when type "1" is chosen, so NUMSON can be changed only under type "2".
    ''' </summary>
    Private Sub optPregtype1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPregtype1.Click
        If optPregtype1.Checked Then Numson.Enabled = False
    End Sub

    Private Sub optPregtype2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPregtype2.Click

        If optPregtype2.Checked Then Numson.Enabled = True
    End Sub

    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        ' Only the selected value (the provider code) is copied into the text box, which is the
        ' value that validation checks and that both handlers save.
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
    End Sub

    ''' <summary>
    ''' Readies a string for use inside a single-quoted SQL literal. Nothing becomes "", each
    ''' backslash is doubled and each single quote is doubled; for example O'Ne\il becomes
    ''' O''Ne\\il.
    ''' </summary>
    Private Shared Function EscapeSqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

End Class
