' Saves one smoking register record for the current person to the n_smoking table, and pre-fills
' weight, blood pressure and pulse from a matching service visit. cmdSave_Click checks the form
' fields in a fixed order. It then packs the chronic-disease and drug checkboxes into 0/1 strings,
' converts dates by subtracting 543 from the year, escapes the text values, and inserts or updates
' depending on the form-level tmpUpdate flag. Both save paths then set tmpUpdate to True, so a
' later click updates the row keyed by nROWID. SearchService reads the m_service row for the same
' converted date and pPID and copies its readings into the form.
Partial Public Class frmSmokeRegister
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stops at the first failing check, shows an error message and moves focus to that field.
    ''' Nothing is written until every required field and the chronic-disease set pass, plus the
    ''' drug set when the care code is 2 or 4.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim tmpCO As String
        Dim tmpDRG As String
        Dim tmpDATE_SERV As String
        Dim tmpPR As String
        Dim tmpSBP As String
        Dim tmpDBP As String
        Dim tmpREFER As String
        Dim tmpREADY As String
        Dim tmpPROVIDER As String
        Dim tmpWEIGHT As String
        Dim tmpREGNO As String
        Dim tmpCHILD As String
        Dim tmpALCOHOL As String
        Dim tmpCHRONIC As String
        Dim tmpCHRONIC_OTHER As String
        Dim tmpINCOME As String
        Dim tmpSMOKE_TYPE As String
        Dim tmpSMOKE_YEAR As String
        Dim tmpSMOKE_DAY As String
        Dim tmpSMOKE_FIRST As String

        Dim tmpCARE As String

        Dim tmpD_UPDATE As String

        ' A field counts as empty when nothing remains after removing its mask separators ("/" for
        ' the date, "_" for the others) and spaces, so a masked box showing only its prompt fails
        ' the check.
        If txtDATE_SERV.Text.Replace("/", "").Replace(" ", "") = "" Then
            MessageBox.Show("กำหนดวันที่เข้ารับการบำบัดก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        ElseIf txtCHILD.Text.Replace("_", "").Replace(" ", "") = "" Then
            MessageBox.Show("บันทึกจำนวนบุตรก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtCHILD.Select()
            Exit Sub
        ElseIf txtALCOHOL.Text.Replace("_", "").Replace(" ", "") = "" Then
            MessageBox.Show("บันทึกประวิติดื่มสุรา/เครื่องดื่มแอลกอฮอร์ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtALCOHOL.Select()
            Exit Sub
        End If

        tmpCHRONIC = ""
        ' Builds a 10-character string with one digit per chronic-disease checkbox, in order 1 to
        ' 10, "1" when checked; for example, boxes 1 and 3 checked gives "1010000000". The first
        ' line assigns rather than appends, so the string restarts on every save.
        If chkCHRONIC1.Checked = True Then tmpCHRONIC = "1" Else tmpCHRONIC = "0"
        If chkCHRONIC2.Checked = True Then tmpCHRONIC &= "1" Else tmpCHRONIC &= "0"
        If chkCHRONIC3.Checked = True Then tmpCHRONIC &= "1" Else tmpCHRONIC &= "0"
        If chkCHRONIC4.Checked = True Then tmpCHRONIC &= "1" Else tmpCHRONIC &= "0"
        If chkCHRONIC5.Checked = True Then tmpCHRONIC &= "1" Else tmpCHRONIC &= "0"
        If chkCHRONIC6.Checked = True Then tmpCHRONIC &= "1" Else tmpCHRONIC &= "0"
        If chkCHRONIC7.Checked = True Then tmpCHRONIC &= "1" Else tmpCHRONIC &= "0"
        If chkCHRONIC8.Checked = True Then tmpCHRONIC &= "1" Else tmpCHRONIC &= "0"
        If chkCHRONIC9.Checked = True Then tmpCHRONIC &= "1" Else tmpCHRONIC &= "0"
        If chkCHRONIC10.Checked = True Then tmpCHRONIC &= "1" Else tmpCHRONIC &= "0"

        ' All zeros means no box was ticked, which is rejected; focus is not moved because no
        ' single control is at fault.
        If tmpCHRONIC = "0000000000" Then
            MessageBox.Show("บันทึกประวิติโรคประจำตัวก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Checks run top to bottom, so the earliest empty field in this list is the one reported
        ' and focused.
        If txtSMOKE_TYPE.Text.Replace("_", "").Replace(" ", "") = "" Then
            MessageBox.Show("บันทึกประวัติการสูบบุหรี่ (ชนิดบุหรี่) ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSMOKE_TYPE.Select()
            Exit Sub
        ElseIf txtSMOKE_YEAR.Text.Replace("_", "").Replace(" ", "") = "" Then
            MessageBox.Show("บันทึกข้อมูลระยะเวลาการสูบก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSMOKE_YEAR.Select()
            Exit Sub
        ElseIf txtSMOKE_DAY.Text.Replace("_", "").Replace(" ", "") = "" Then
            MessageBox.Show("บันทึกข้อมูลจำนวนบุหรี่ที่สูบก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSMOKE_DAY.Select()
            Exit Sub
        ElseIf txtSMOKE_FIRST.Text.Replace("_", "").Replace(" ", "") = "" Then
            MessageBox.Show("บันทึกข้อมูลสูบมวบแรกหลังตื่นนอนก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSMOKE_FIRST.Select()
            Exit Sub
        ElseIf txtREADY.Text.Replace("_", "").Replace(" ", "") = "" Then
            MessageBox.Show("บันทึกข้อมูลระดับความพร้อมก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtREADY.Select()
            Exit Sub
        ElseIf txtCARE.Text.Replace("_", "").Replace(" ", "") = "" Then
            MessageBox.Show("บันทึกข้อมูลวิธีได้รับการดูแลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

            txtCARE.Select()
            Exit Sub
        ElseIf txtWEIGHT.Text.Replace("_", "").Replace(" ", "") = "" Then
            MessageBox.Show("บันทึกข้อมูลน้ำหนักก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtWEIGHT.Select()
            Exit Sub
        ElseIf txtSBP.Text.Replace("_", "").Replace(" ", "") = "" Then
            MessageBox.Show("บันทึกข้อมูลความดันฯก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSBP.Select()
            Exit Sub
        ElseIf txtDBP.Text.Replace("_", "").Replace(" ", "") = "" Then
            MessageBox.Show("บันทึกข้อมูลความดันฯก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDBP.Select()
            Exit Sub
        ElseIf txtPR.Text.Replace("_", "").Replace(" ", "") = "" Then
            MessageBox.Show("บันทึกข้อมูลชีพจรก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPR.Select()
            Exit Sub
        ElseIf txtCARE.Text.Replace("_", "").Replace(" ", "") = "" Then
            MessageBox.Show("บันทึกข้อมูลวิธีการได้รับการดูแลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtCARE.Select()
            Exit Sub
        End If

        ' Formats the entered date as yyyyMMdd, subtracts 543 from the four-digit year and
        ' re-appends month and day: "25670315" gives 2567 - 543 = 2024 and then "20240315". Text
        ' that CDate cannot parse raises an exception here, before any save.
        tmpDATE_SERV = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        tmpDATE_SERV = ((CDbl(tmpDATE_SERV.ToString.Substring(0, 4))) - 543) & tmpDATE_SERV.ToString.Substring(4, 4)

        '*** frmN_smoke ***'
        tmpREGNO = lblREGISTER_NO.Text
        ' Each value is escaped with MySqlHelper.EscapeString because it is later placed between
        ' single quotes in hand-built SQL. Fields that use underscore prompts have those removed
        ' first; the others are stored as typed.
        tmpCHILD = MySql.Data.MySqlClient.MySqlHelper.EscapeString(txtCHILD.Text)
        tmpALCOHOL = MySql.Data.MySqlClient.MySqlHelper.EscapeString(txtALCOHOL.Text.Replace("_", ""))
        tmpCHRONIC_OTHER = MySql.Data.MySqlClient.MySqlHelper.EscapeString(txtCHRONIC_OTHER.Text)
        tmpINCOME = MySql.Data.MySqlClient.MySqlHelper.EscapeString(txtINCOME.Text.Replace("_", ""))
        tmpSMOKE_TYPE = MySql.Data.MySqlClient.MySqlHelper.EscapeString(txtSMOKE_TYPE.Text.Replace("_", ""))
        tmpSMOKE_YEAR = MySql.Data.MySqlClient.MySqlHelper.EscapeString(txtSMOKE_YEAR.Text)
        tmpSMOKE_DAY = MySql.Data.MySqlClient.MySqlHelper.EscapeString(txtSMOKE_DAY.Text)
        tmpSMOKE_FIRST = MySql.Data.MySqlClient.MySqlHelper.EscapeString(txtSMOKE_FIRST.Text.Replace("_", ""))

        '*** frmN_smokeService ***'
        tmpCO = MySql.Data.MySqlClient.MySqlHelper.EscapeString(txtCO.Text)
        tmpWEIGHT = MySql.Data.MySqlClient.MySqlHelper.EscapeString(txtWEIGHT.Text)
        tmpSBP = MySql.Data.MySqlClient.MySqlHelper.EscapeString(txtSBP.Text)
        tmpDBP = MySql.Data.MySqlClient.MySqlHelper.EscapeString(txtDBP.Text)
        tmpPR = MySql.Data.MySqlClient.MySqlHelper.EscapeString(txtPR.Text)
        tmpREADY = MySql.Data.MySqlClient.MySqlHelper.EscapeString(txtREADY.Text.Replace("_", ""))
        tmpCARE = MySql.Data.MySqlClient.MySqlHelper.EscapeString(txtCARE.Text.Replace("_", ""))

        tmpDRG = ""
        ' Same packing as the chronic string but for eight drug checkboxes, giving "01000000" when
        ' only box 2 is ticked.
        If chkDRUG1.Checked = True Then tmpDRG = "1" Else tmpDRG = "0"
        If chkDRUG2.Checked = True Then tmpDRG &= "1" Else tmpDRG &= "0"
        If chkDRUG3.Checked = True Then tmpDRG &= "1" Else tmpDRG &= "0"
        If chkDRUG4.Checked = True Then tmpDRG &= "1" Else tmpDRG &= "0"
        If chkDRUG5.Checked = True Then tmpDRG &= "1" Else tmpDRG &= "0"
        If chkDRUG6.Checked = True Then tmpDRG &= "1" Else tmpDRG &= "0"
        If chkDRUG7.Checked = True Then tmpDRG &= "1" Else tmpDRG &= "0"
        If chkDRUG8.Checked = True Then tmpDRG &= "1" Else tmpDRG &= "0"

        ' A drug choice is required only when the raw care text is exactly "2" or "4"; any other
        ' care value accepts an all-zero drug string.
        If txtCARE.Text = "2" Or txtCARE.Text = "4" Then
            If tmpDRG = "00000000" Then
                MessageBox.Show("บันทึกปข้อมูลการให้ยาช่วยเลิกบุหรี่ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If

        tmpREFER = MySql.Data.MySqlClient.MySqlHelper.EscapeString(txtREFER.Text)

        tmpPROVIDER = MySql.Data.MySqlClient.MySqlHelper.EscapeString(txtPROVIDER.Text)
        ' Takes the database clock value as text and treats its first four characters as the year.
        ' VB converts that text to a number, subtracts 543 and appends the next ten characters;
        ' because & binds looser than -, the subtraction happens before the join.
        tmpD_UPDATE = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)


        ' When tmpUpdate is False a new row is inserted; when it is True the row identified by
        ' nROWID is overwritten.
        If tmpUpdate = False Then
            'add data
            Try
                With ClsBusinessEntity.Lc_BusinessEntity
                    Dim strInsert As String = "n_smoking (HOSPCODE,REGISTER_NO,PID,DATE_SERV,CHILD,ALCOHOL,CHRONIC," & _
                                                                         "CHRONIC_TEXT,INCOME,SMOKE_TYPE,SMOKE_YEAR,SMOKE_DAY,SMOKE_FIRST,CO,WEIGHT,SBP,DBP," & _
                                                                         "PR,READY,CARE,DRUG,REFER,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)"
                    ' Values follow the column list order exactly. STATUS_AF is always '1' for a
                    ' new row, and the hospital code, person id and user id come from values held
                    ' outside this method.
                    Dim varValue As String = "'" & vHcode & "','" & tmpREGISTER_NO & "','" & pPID & "','" & tmpDATE_SERV & "','" & tmpCHILD & "','" _
                                                            & tmpALCOHOL & "','" & tmpCHRONIC & "','" & tmpCHRONIC_OTHER & "','" & tmpINCOME & "','" & tmpSMOKE_TYPE & "','" _
                                                            & tmpSMOKE_YEAR & "','" & tmpSMOKE_DAY & "','" & tmpSMOKE_FIRST & "','" & tmpCO & "','" & tmpWEIGHT & "','" _
                                                            & tmpSBP & "','" & tmpDBP & "','" & tmpPR & "','" & tmpREADY & "','" & tmpCARE & "','" & tmpDRG & "','" _
                                                            & tmpREFER & "','" & tmpPROVIDER & "','" & tmpD_UPDATE & "','" & vUSERID & "','1'"
                    ' Insertm_table receives the table-and-columns text and the comma-joined
                    ' quoted values as separate arguments.
                    Call .Insertm_table(strInsert, varValue)

                End With
            Catch ex As Exception

            End Try
            ' Switching to update mode here makes the next Save click rewrite the record instead
            ' of inserting another one.
            Me.tmpUpdate = True
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

        Else


            Dim tmpStatus_AF As String

            tmpStatus_AF = ""
            ' A ticked delete checkbox maps to STATUS_AF "0"; unticked keeps "1", the same value
            ' new rows get.
            If chkDelete.Checked = True Then tmpStatus_AF = "0" Else tmpStatus_AF = "1"


            Try
                With ClsBusinessEntity.Lc_BusinessEntity

                    ' Sets every editable column, including DATE_SERV, D_UPDATE, USER_REC and
                    ' STATUS_AF, so the whole form state replaces the stored row.
                    Dim varValue As String = "DATE_SERV = '" & tmpDATE_SERV & "',CHILD = '" & tmpCHILD & "', ALCOHOL = '" & tmpALCOHOL & "',CHRONIC = '" & tmpCHRONIC _
                                                            & "',CHRONIC_TEXT = '" & tmpCHRONIC_OTHER & "',INCOME = '" & tmpINCOME & "', SMOKE_TYPE = '" & tmpSMOKE_TYPE & "',SMOKE_YEAR = '" & tmpSMOKE_YEAR & "',SMOKE_DAY = '" _
                                                            & tmpSMOKE_DAY & "',SMOKE_FIRST  = '" & tmpSMOKE_FIRST & "',CO = '" & tmpCO & "',WEIGHT = '" & tmpWEIGHT _
                                                            & "',SBP = '" & tmpSBP & "',DBP = '" & tmpDBP & "',PR = '" _
                                                            & tmpPR & "',READY = '" & tmpREADY & "',CARE = '" & tmpCARE & "',DRUG = '" & tmpDRG & "',REFER = '" & tmpREFER _
                                                            & "',PROVIDER = '" & tmpPROVIDER & "',D_UPDATE = '" & tmpD_UPDATE & "', USER_REC = '" & vUSERID & "', STATUS_AF = '" _
                                                            & tmpStatus_AF & "' "
                    ' Only the row whose ROWID equals nROWID is changed.
                    Call .Updatem_table("n_smoking", varValue, "ROWID = '" & nROWID & "'")

                End With
            Catch ex As Exception

            End Try

            Me.tmpUpdate = True
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
    End Sub

    ''' <summary>
    ''' Reads txtDATE_SERV, so that box must hold a parseable date before this is called.
    ''' </summary>
    Private Sub SearchService()
        Dim tmpDate4 As String
        tmpDate4 = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        ' Uses the same year conversion as cmdSave_Click, so both methods produce the same
        ' yyyyMMdd text for a given entry.
        tmpDate4 = ((CDbl(tmpDate4.ToString.Substring(0, 4))) - 543) & tmpDate4.ToString.Substring(4, 4)

        Dim dt As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("WEIGHT,SBP,DBP,PR,SBP2,DBP2", " m_service ", " WHERE DATE_SERV = '" & tmpDate4 & "' AND PID = '" & pPID & "'")
        ' When no visit matches, the boxes keep their current values; when several match, only the
        ' first returned row is used.
        If dt.Tables(0).Rows.Count > 0 Then
            txtWEIGHT.Text = dt.Tables(0).Rows(0).Item("WEIGHT")
            ' SBP2 and DBP2 take priority over SBP and DBP whenever they are non-empty, and each
            ' pair is checked on its own.
            If dt.Tables(0).Rows(0).Item("SBP2") <> "" Then txtSBP.Text = dt.Tables(0).Rows(0).Item("SBP2") Else txtSBP.Text = dt.Tables(0).Rows(0).Item("SBP")
            If dt.Tables(0).Rows(0).Item("DBP2") <> "" Then txtDBP.Text = dt.Tables(0).Rows(0).Item("DBP2") Else txtDBP.Text = dt.Tables(0).Rows(0).Item("DBP")

            txtPR.Text = dt.Tables(0).Rows(0).Item("PR")
        End If

    End Sub
End Class
