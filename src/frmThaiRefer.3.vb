' Handles the Thai Refer button. It loads visit details through helper calls and refuses a second
' referral for the same visit. It then checks that the required choices and the diagnosis text are
' filled in, and copies the form's values into shared tmp fields declared outside this handler.
' Those fields fill one referout row, followed by referout_diag, referout_drug, referout_treat and
' referout_vitalsign rows, all keyed by the refer number in Refer_ID. Server time carries a
' Buddhist-era year and is moved back 543 years before it is formatted. Each insert passes a
' column list and a matching values text to Insertm_table.
Imports System.Data.OleDb
Imports System.Data
Imports System.Globalization

Partial Public Class frmThaiRefer
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs the whole referral save in a fixed order: lookups, duplicate check, required-field
    ''' checks, value gathering, then the inserts. Every early Return happens before any insert, so
    ''' a failed check writes nothing.
    ''' </summary>
    Private Sub cmdThaiRefer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdThaiRefer.Click
        ' These calls run before any field is read, and the inserts below use Refer_ID, tmpCid,
        ' tmpHn, dsDx and similar values as they stand after these calls.
        ReferID()
        SearchData()
        SearchAddress()
        SearchCard()
        SearchDiag()
        SearchDrugAllergy()


        ' The label shows Refer_ID even when the duplicate check below stops the save.
        lblRefer_no.Text = Refer_ID
        ' Looks for an existing referout row with the current visit number sSEQ. Any match blocks
        ' the save, so one visit can produce at most one referral through this handler.
        Dim dsR As DataSet = ClsBusiness4.Lc_Business4.SELECT_TABLE("vn", "referout", "WHERE vn = '" & sSEQ & "'")
        If dsR.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("มีการส่งเข้า Thai Refer แล้ว ไม่สามารถส่งซ้ำได้อีก!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

        Else
            ' The checks run in this order, and only the first empty field is reported. Focus
            ' moves to that control so the user can fix it at once.
            If cboDepartment.Text = "" Then
                MessageBox.Show("เลือกห้องตรวจก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                cboDepartment.Focus()
                Return
            End If
            If cboPttype.Text = "" Then
                MessageBox.Show("เลือกสิทธิก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                cboPttype.Focus()
                Return
            End If
            If cboSpclty.Text = "" Then
                MessageBox.Show("เลือกห้องตรวจปลายทางก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                cboSpclty.Focus()
                Return
            End If

            If cboClinic.Text = "" Then
                MessageBox.Show("เลือกแผนกที่นำส่งก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                cboClinic.Focus()
                Return
            End If

            If cboTypept.Text = "" Then
                MessageBox.Show("เลือกประเภทผู้ป่วยก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                cboTypept.Focus()
                Return
            End If
            If cboCause.Text = "" Then
                MessageBox.Show("เลือกเหตุผลการนำส่งก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                cboCause.Focus()
                Return
            End If
            If cboLoads.Text = "" Then
                MessageBox.Show("เลือกวิธีการนำส่งก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                cboLoads.Focus()
                Return
            End If
            ' Unlike the combo checks, the diagnosis text is trimmed, so a box holding only spaces
            ' counts as empty.
            If txtDx_Remark.Text.Trim() = "" Then
                MessageBox.Show("บันทึกคำวินิจฉัยก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtDx_Remark.Select()
                Return
            End If

            ' Takes the server time text and replaces its first four characters, the Buddhist-era
            ' year, with the year minus 543. For example, a year of 2567 becomes 2024 and the next
            ' ten characters are appended unchanged. Substring(4, 10) needs at least 14
            ' characters, so a shorter server value throws here, before the Try block.
            Dim sbdv As String = CStr((CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4)) - 543)) + ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(4, 10)


            ' The first eight characters are read as yyyyMMdd, and the refer date is stored as
            ' that day at midnight in yyyy-MM-dd text.
            Dim dtrefervisit As DateTime = DateTime.ParseExact(sbdv.ToString().Substring(0, 4) + sbdv.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
            tmpReferDate = dtrefervisit.ToString("yyyy-MM-dd") & " 00:00:00"

            ' All fourteen characters are parsed as yyyyMMddHHmmss, and only hours and minutes are
            ' kept for the refer time.
            Dim dtrefertime As DateTime = DateTime.ParseExact(sbdv.ToString().Substring(0, 4) + sbdv.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
            tmpReferTime = dtrefertime.ToString("HH:mm")

            ' SelectedValue is an Object and is turned into text implicitly here, as it is for the
            ' other SelectedValue reads below.
            Dim tmpstation_id As String = cboDepartment.SelectedValue

            tmplocation_name = cboDepartment.Text


            ' The coordination check boxes become Y/N flags, the form the referout columns
            ' receive.
            If coordinate_not.checked = True Then
                tmpcoordinate_not = "Y"
            Else
                tmpcoordinate_not = "N"
            End If
            If coordinate_no.checked = True Then
                tmpcoordinate_no = "Y"
            Else
                tmpcoordinate_no = "N"
            End If
            If coordinate_doctor.checked = True Then 'แพทย์ประสานพบ
                tmpcoordinate_doctor = "Y"
            Else
                tmpcoordinate_doctor = "N"
            End If
            If coordinate_nurse.checked = True Then 'พยาบาลประสาน
                tmpcoordinate_nurse = "Y"
            Else
                tmpcoordinate_nurse = "N"
            End If
            tmppttype_id = cboPttype.SelectedValue
            tmppttype_name = cboPttype.Text
            tmptypept_id = cboTypept.SelectedValue
            tmpSend_spclty_id = cboSpclty.SelectedValue
            ' With no level chosen, both the acute level and the strength are written as 00.
            ' Otherwise the strength is derived from the level code, for example level 04 gives
            ' strength 02 and level 07 gives 03.
            If cboLevel.Text = "" Then
                tmplevel_acute = "00"
                tmpstrength_id = "00"
            Else
                tmplevel_acute = cboLevel.SelectedValue
                ' A level code outside 01 to 09 matches no Case, so tmpstrength_id keeps whatever
                ' value it already held.
                Select Case tmplevel_acute
                    Case "01"
                        tmpstrength_id = "01"
                    Case "02"
                        tmpstrength_id = "01"
                    Case "03"
                        tmpstrength_id = "02"
                    Case "04"
                        tmpstrength_id = "02"
                    Case "05"
                        tmpstrength_id = "03"
                    Case "06"
                        tmpstrength_id = "03"
                    Case "07"
                        tmpstrength_id = "03"
                    Case "08"
                        tmpstrength_id = "04"
                    Case "09"
                        tmpstrength_id = "05"
                End Select
            End If
            tmpcause_referout_id = cboCause.SelectedValue
            tmpclinicgroup = cboClinic.SelectedValue
            tmpclinicsub = cboClinicSub.SelectedValue
            tmpstation_name = cboSpclty.Text
            tmpload_id = cboLoads.SelectedValue
            ' Load method 04 stores the word Null as the load date and an empty load time. The
            ' insert for this case writes load_date without quotes, so the database receives SQL
            ' NULL rather than text.
            If tmpload_id = "04" Then
                tmpload_date = "Null"
                tmpload_time = ""
            Else
                ' The picker's value is moved back 543 years, the same offset applied to the
                ' server time above, and written as a midnight timestamp.
                tmpload_date = DateTimePicker1.Value.AddYears(-543).ToString("yyyy-MM-dd") & " 00:00:00"
                tmpload_time = load_time.Text
            End If
            tmpmemo = txtMemo.Text
            tmpeet_no = eet_no.Text
            tmpeet_mask = eet_mask.Text
            ' The check box becomes the single flag T, and an unchecked box gives an empty string.
            If eet.Checked = True Then
                tmpv = "T"
            Else
                tmpv = ""
            End If
            ' An empty consciousness choice is stored as an empty string instead of reading
            ' SelectedValue.
            If cboConscious.Text = "" Then
                tmpConscious = ""
            Else
                tmpConscious = cboConscious.SelectedValue
            End If

            ' Any exception from the inserts below is caught and shown, and the handler then still
            ' reaches the success message after End Try. Rows inserted before the failing call are
            ' not removed here.
            Try
                ' Both branches insert into the same columns. They differ only in is_upload, 0
                ' here and 1 below, and in whether load_date is quoted.
                If tmpload_id = "04" Then

                    ' Values line up with the column list by position. Literal '1' lands in
                    ' station_id and the department's value in location_id. tmpReferDate fills
                    ' refer_date, expire_date and save_date, and tmpReferTime fills both
                    ' refer_time and save_time. coordinate_id is empty and the three is_dead flags
                    ' are N. In the diagnosis and memo texts, backslashes are doubled for MySQL
                    ' string literals and single quotes are doubled.
                    ClsBusinessEntity4.Lc_BusinessEntity4.Insertm_table(" referout (refer_no,refertype_id,refer_date,refer_time,station_id,location_id,cid,hn,pname,fname,lname,age,addrpart,moopart,tmbpart,amppart,chwpart,pttype_id,pttypeno,hospmain,hospsub,typept_id,strength_id,doctor_id,refer_hospcode,cause_referout_id,expire_date,loads_id,is_coordinate_doctor,is_coordinate_nurse,coordinate_id,is_upload,is_download,is_receive,memodiag,sex,is_coordinate_not,is_coordinate_no,is_dead_refer,is_dead_er,is_dead_ward,memo,t,p,r,bp,Send_spclty_id,load_time,clinicgroup,clinicsub,from_hospcode,save_date,save_time,drugallergy,doctor_name,cc,user_save,vn,conscious,e,v,m,evm_total,pupil_right,pupil_left,spo2,load_date,vst_date,station_name,father,mother,location_name,pttype_name,ett_no,ett_mark,refer_no_his,level_acute)", _
                            "'" _
                            & "" & Refer_ID & "','01','" _
                            & "" & tmpReferDate & "','" _
                            & "" & tmpReferTime & "','1','" _
                            & "" & tmpstation_id & "','" _
                            & "" & tmpCid & "','" _
                            & "" & tmpHn & "','" _
                            & "" & tmpPrename & "','" _
                            & "" & tmpFname & "','" _
                            & "" & tmpLname & "','" _
                            & "" & tmpAge & "','" _
                            & "" & tmpaddrpart & "','" _
                            & "" & tmpmoopart & "','" _
                            & "" & tmptmbpart & "','" _
                            & "" & tmpamppart & "','" _
                            & "" & tmpchwpart & "','" _
                            & "" & tmppttype_id & "','" _
                            & "" & tmppttypeno & "','" _
                            & "" & tmphospmain & "','" _
                            & "" & tmphospsub & "','" _
                            & "" & tmptypept_id & "','" _
                            & "" & tmpstrength_id & "','" _
                            & "" & tmpdoctor_id & "','" _
                            & "" & tmprefer_hospcode & "','" _
                            & "" & tmpcause_referout_id & "','" _
                            & "" & tmpReferDate & "','" _
                            & "" & tmpload_id & "','" _
                            & "" & tmpcoordinate_doctor & "','" _
                            & "" & tmpcoordinate_nurse & "','" _
                            & "" & "" & "',0,0,0,'" _
                            & "" & txtDx_Remark.Text.Replace("\", "\\").Replace("'", "''") & "','" _
                            & "" & tmpsex & "','" _
                            & "" & tmpcoordinate_not & "','" _
                            & "" & tmpcoordinate_no & "','" _
                            & "" & "N" & "','" _
                            & "" & "N" & "','" _
                            & "" & "N" & "','" _
                            & "" & tmpmemo.Replace("\", "\\").Replace("'", "''") & "','" _
                            & "" & txtBTEMP.Text & "','" _
                            & "" & txtPR.Text & "','" _
                            & "" & txtRR.Text & "','" _
                            & "" & txtBP.Text & "','" _
                            & "" & tmpSend_spclty_id & "','" _
                            & "" & tmpload_time & "','" _
                            & "" & tmpclinicgroup & "','" _
                            & "" & tmpclinicsub & "','" _
                            & "" & vHcode & "','" _
                            & "" & tmpReferDate & "','" _
                            & "" & tmpReferTime & "','" _
                            & "" & tmpDrugAllergy & "','" _
                            & "" & tmpdoctor_name & "','" _
                            & "" & tmpcc & "','User','" _
                            & "" & sSEQ & "','" _
                            & "" & tmpConscious & "','" _
                            & "" & txtE.Text & "','" _
                            & "" & txtV.Text & "','" _
                            & "" & txtM.Text & "','" _
                            & "NULL" & "','" _
                            & "" & txtpupil_right.Text & "','" _
                            & "" & txtpupil_left.Text & "','" _
                            & "" & txtSP02.Text & "'," _
                            & "" & tmpload_date & ",'" _
                            & "" & tmpvnvst_date & "','" _
                            & "" & tmpstation_name & "','" _
                            & "" & tmpfather & "','" _
                            & "" & tmpmother & "','" _
                            & "" & tmplocation_name & "','" _
                            & "" & tmppttype_name & "','" _
                            & "" & tmpeet_no & "','" _
                            & "" & tmpeet_mask & "','" _
                            & "" & txtReferno.Text & "','" _
                            & "" & tmplevel_acute & "'")
                Else

                    ' Same values as the branch above, except is_upload is 1 and load_date is a
                    ' quoted timestamp taken from the picker.
                    ClsBusinessEntity4.Lc_BusinessEntity4.Insertm_table(" referout (refer_no,refertype_id,refer_date,refer_time,station_id,location_id,cid,hn,pname,fname,lname,age,addrpart,moopart,tmbpart,amppart,chwpart,pttype_id,pttypeno,hospmain,hospsub,typept_id,strength_id,doctor_id,refer_hospcode,cause_referout_id,expire_date,loads_id,is_coordinate_doctor,is_coordinate_nurse,coordinate_id,is_upload,is_download,is_receive,memodiag,sex,is_coordinate_not,is_coordinate_no,is_dead_refer,is_dead_er,is_dead_ward,memo,t,p,r,bp,Send_spclty_id,load_time,clinicgroup,clinicsub,from_hospcode,save_date,save_time,drugallergy,doctor_name,cc,user_save,vn,conscious,e,v,m,evm_total,pupil_right,pupil_left,spo2,load_date,vst_date,station_name,father,mother,location_name,pttype_name,ett_no,ett_mark,refer_no_his,level_acute)", _
                            "'" _
                            & "" & Refer_ID & "','01','" _
                            & "" & tmpReferDate & "','" _
                            & "" & tmpReferTime & "','1','" _
                            & "" & tmpstation_id & "','" _
                            & "" & tmpCid & "','" _
                            & "" & tmpHn & "','" _
                            & "" & tmpPrename & "','" _
                            & "" & tmpFname & "','" _
                            & "" & tmpLname & "','" _
                            & "" & tmpAge & "','" _
                            & "" & tmpaddrpart & "','" _
                            & "" & tmpmoopart & "','" _
                            & "" & tmptmbpart & "','" _
                            & "" & tmpamppart & "','" _
                            & "" & tmpchwpart & "','" _
                            & "" & tmppttype_id & "','" _
                            & "" & tmppttypeno & "','" _
                            & "" & tmphospmain & "','" _
                            & "" & tmphospsub & "','" _
                            & "" & tmptypept_id & "','" _
                            & "" & tmpstrength_id & "','" _
                            & "" & tmpdoctor_id & "','" _
                            & "" & tmprefer_hospcode & "','" _
                            & "" & tmpcause_referout_id & "','" _
                            & "" & tmpReferDate & "','" _
                            & "" & tmpload_id & "','" _
                            & "" & tmpcoordinate_doctor & "','" _
                            & "" & tmpcoordinate_nurse & "','" _
                            & "" & "" & "',1,0,0,'" _
                            & "" & txtDx_Remark.Text.Replace("\", "\\").Replace("'", "''") & "','" _
                            & "" & tmpsex & "','" _
                            & "" & tmpcoordinate_not & "','" _
                            & "" & tmpcoordinate_no & "','" _
                            & "" & "N" & "','" _
                            & "" & "N" & "','" _
                            & "" & "N" & "','" _
                            & "" & tmpmemo.Replace("\", "\\").Replace("'", "''") & "','" _
                            & "" & txtBTEMP.Text & "','" _
                            & "" & txtPR.Text & "','" _
                            & "" & txtRR.Text & "','" _
                            & "" & txtBP.Text & "','" _
                            & "" & tmpSend_spclty_id & "','" _
                            & "" & tmpload_time & "','" _
                            & "" & tmpclinicgroup & "','" _
                            & "" & tmpclinicsub & "','" _
                            & "" & vHcode & "','" _
                            & "" & tmpReferDate & "','" _
                            & "" & tmpReferTime & "','" _
                            & "" & tmpDrugAllergy & "','" _
                            & "" & tmpdoctor_name & "','" _
                            & "" & tmpcc & "','User','" _
                            & "" & sSEQ & "','" _
                            & "" & tmpConscious & "','" _
                            & "" & txtE.Text & "','" _
                            & "" & txtV.Text & "','" _
                            & "" & txtM.Text & "','" _
                            & "NULL" & "','" _
                            & "" & txtpupil_right.Text & "','" _
                            & "" & txtpupil_left.Text & "','" _
                            & "" & txtSP02.Text & "','" _
                            & "" & tmpload_date & "','" _
                            & "" & tmpvnvst_date & "','" _
                            & "" & tmpstation_name & "','" _
                            & "" & tmpfather & "','" _
                            & "" & tmpmother & "','" _
                            & "" & tmplocation_name & "','" _
                            & "" & tmppttype_name & "','" _
                            & "" & tmpeet_no & "','" _
                            & "" & tmpeet_mask & "','" _
                            & "" & txtReferno.Text & "','" _
                            & "" & tmplevel_acute & "'")

                End If
                ' One referout_diag row is written per row of dsDx. rec_no counts from 1 in the
                ' order the rows appear, and each row is tied back to the referral through
                ' Refer_ID.
                If dsDx.Tables(0).Rows.Count > 0 Then
                    For i As Integer = 0 To dsDx.Tables(0).Rows.Count - 1
                        ' DIAGCODE becomes icd10 and DIAGTYPE becomes diagtype_id. With three
                        ' diagnoses, rec_no runs 1, 2 and 3.
                        ClsBusinessEntity4.Lc_BusinessEntity4.Insertm_table(" referout_diag(rec_no,refer_no,icd10,diagtype_id)", "" & i + 1 & ",'" & Refer_ID & "','" & dsDx.Tables(0).Rows(i)("DIAGCODE") & "','" & dsDx.Tables(0).Rows(i)("DIAGTYPE") & "'")
                    Next
                End If


                ' Builds a comma-separated list of the SEQ values in the first column of every
                ' checked treatment row. The list is placed inside IN(...) without quotes, so each
                ' SEQ is used as typed in the list view.
                For Each lvi As ListViewItem In ListView1.Items '‘วิธีการรักษา’  
                    If lvi.Checked = True Then
                        tmpSEQ = lvi.SubItems(0).Text
                        If gICD2 = "" Then
                            gICD2 = tmpSEQ
                        Else
                            gICD2 = gICD2 & "," & tmpSEQ
                        End If
                    End If
                Next
                ' When no row is checked, gICD2 stays empty and no drug rows are written.
                If gICD2 <> "" Then

                    ' Rows with STATUS_AF 8 are left out. Sorting by DATE_SERV sets the order, and
                    ' therefore the subsuffix numbers, of the drug rows written below.
                    Dim dsp As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,AMOUNT,UNIT,IFNULL(DRUG_DOSE,'') AS DRUG_DOSE ,DATE_SERV", "m_drug_opd", "WHERE SEQ  IN(" & gICD2 & ") AND STATUS_AF <> '8' ORDER BY DATE_SERV")

                    If dsp.Tables(0).Rows.Count > 0 Then
                        For i As Integer = 0 To dsp.Tables(0).Rows.Count - 1
                            ' DATE_SERV must start with an eight-digit yyyyMMdd value. Only those
                            ' eight characters are used, and no 543-year shift is applied to them.
                            Dim statusdate As String = dsp.Tables(0).Rows(i)("DATE_SERV").ToString().Substring(0, 4)
                            Dim dvstr As DateTime = DateTime.ParseExact(statusdate & dsp.Tables(0).Rows(i)("DATE_SERV").Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim tmpTime As String = dvstr.ToString("yyyy-MM-dd") & " 00:00:00"
                            Dim tmpstockname As String = dsp.Tables(0).Rows(i)("DNAME")
                            ' The dose code is turned into its display name, and the amount is
                            ' joined with the unit name, for example an amount of 2 with unit code
                            ' X gives "2 " plus X's name.
                            Dim tmpmakedate As String = ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE(dsp.Tables(0).Rows(i)("DRUG_DOSE"))
                            Dim tmpTouse As String = dsp.Tables(0).Rows(i)("AMOUNT") & " " & ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dsp.Tables(0).Rows(i)("UNIT"))
                            ' By position, the service date goes into makedate, the drug name into
                            ' stockname, the dose name held in tmpmakedate into touse, and the
                            ' amount with its unit into toorder. memo1 and memo2 are empty.
                            ClsBusinessEntity4.Lc_BusinessEntity4.Insertm_table(" referout_drug(refer_no,hn,subsuffix,makedate,stockname,touse,toorder,memo1,memo2)", _
                                "'" & Refer_ID & "','" & pPID & "'," _
                                & "" & i + 1 & ",'" _
                                & "" & tmpTime & "','" _
                                & "" & tmpstockname & "','" _
                                & "" & tmpmakedate & "','" _
                                & "" & tmpTouse & "','" _
                                & "" & "" & "','" _
                                & "" & "" & "'")

                        Next

                    End If
                End If

                ' Both shared fields are cleared so the procedure list is built from an empty
                ' start, not from the drug list.
                tmpSEQ = ""
                gICD2 = ""
                ' Collects the SEQ values of checked procedure rows the same way as the treatment
                ' list above.
                For Each lvi As ListViewItem In ListView3.Items '‘หัตถการ’  
                    If lvi.Checked = True Then
                        tmpSEQ = lvi.SubItems(0).Text
                        If gICD2 = "" Then
                            gICD2 = tmpSEQ
                        Else
                            gICD2 = gICD2 & "," & tmpSEQ
                        End If
                    End If
                Next
                If gICD2 <> "" Then

                    ' Rows with STATUS_AF 8 are excluded here as well, and the DATE_SERV order
                    ' sets the subsuffix numbering of the treat rows.
                    Dim dsp As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROCEDCODE,DATE_SERV", "m_procedure_opd", "WHERE SEQ  IN(" & gICD2 & ") AND STATUS_AF <> '8' ORDER BY DATE_SERV")
                    If dsp.Tables(0).Rows.Count > 0 Then
                        For i As Integer = 0 To dsp.Tables(0).Rows.Count - 1
                            Dim statusdate As String = dsp.Tables(0).Rows(i)("DATE_SERV").ToString().Substring(0, 4)
                            Dim dvstr As DateTime = DateTime.ParseExact(statusdate & dsp.Tables(0).Rows(i)("DATE_SERV").Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim tmpTime As String = dvstr.ToString("yyyy-MM-dd") & " 00:00:00"
                            ' The procedure code is turned into its name through SELECT_NAME_ICD9,
                            ' and that name is stored as stockname.
                            Dim tmpstockname As String = ClsBusiness.Lc_Business.SELECT_NAME_ICD9(dsp.Tables(0).Rows(i)("PROCEDCODE"), "1")
                            ' Each treat row gets the refer number, pPID as hn, a 1-based
                            ' sequence, the service date at midnight, and the procedure name.
                            ClsBusinessEntity4.Lc_BusinessEntity4.Insertm_table(" referout_treat(refer_no,hn,subsuffix,makedate,stockname)", _
                                "'" & Refer_ID & "','" & pPID & "'," _
                                & "" & i + 1 & ",'" _
                                & "" & tmpTime & "','" _
                                & "" & tmpstockname & "'")

                        Next

                    End If

                End If

                ' Vital signs are written only when the first time box holds more than mask
                ' placeholders. Stripping underscores and colons turns an untouched "__:__" into
                ' an empty string.
                If vital_time1.Text.Replace("_", "").Replace(":", "") <> "" Then

                    ' Each of the four time slots is checked the same way, and an empty mask is
                    ' stored as an empty string rather than the raw mask text.
                    Dim tmpvt1 As String = ""
                    Dim tmpvt2 As String = ""
                    Dim tmpvt3 As String = ""
                    Dim tmpvt4 As String = ""

                    If vital_time1.Text.Replace("_", "").Replace(":", "") <> "" Then
                        tmpvt1 = vital_time1.Text
                    Else
                        tmpvt1 = ""
                    End If

                    If vital_time2.Text.Replace("_", "").Replace(":", "") <> "" Then
                        tmpvt2 = vital_time2.Text
                    Else
                        tmpvt2 = ""
                    End If
                    If vital_time3.Text.Replace("_", "").Replace(":", "") <> "" Then
                        tmpvt3 = vital_time3.Text
                    Else
                        tmpvt3 = ""
                    End If
                    If vital_time4.Text.Replace("_", "").Replace(":", "") <> "" Then
                        tmpvt4 = vital_time4.Text
                    Else
                        tmpvt4 = ""
                    End If
                    ' One row holds all four readings in columns suffixed 1 to 4. The E, V, M,
                    ' pupil, temperature, pulse, respiration, blood pressure and SpO2 boxes are
                    ' written as typed, even for a slot whose time is blank.
                    ClsBusinessEntity4.Lc_BusinessEntity4.Insertm_table(" referout_vitalsign(refer_no,vital_time1,e1,v1,m1,pupil_r1,pupil_l1,t1,pr1,rr1,bp1,spo21,vital_time2,e2,v2,m2,pupil_r2,pupil_l2,t2,pr2,rr2,bp2,spo22,vital_time3,e3,v3,m3,pupil_r3,pupil_l3,t3,pr3,rr3,bp3,spo23,vital_time4,e4,v4,m4,pupil_r4,pupil_l4,t4,pr4,rr4,bp4,spo24)", _
             "'" & Refer_ID & "','" _
             & "" & tmpvt1 & "','" _
             & "" & e1.Text & "','" _
             & "" & v1.Text & "','" _
             & "" & m1.Text & "','" _
             & "" & pupil_r1.Text & "','" _
             & "" & pupil_l1.Text & "','" _
             & "" & t1.Text & "','" _
             & "" & pr1.Text & "','" _
             & "" & rr1.Text & "','" _
             & "" & bp1.Text & "','" _
             & "" & spo21.Text & "','" _
             & "" & tmpvt2 & "','" _
             & "" & e2.Text & "','" _
             & "" & v2.Text & "','" _
             & "" & m2.Text & "','" _
             & "" & pupil_r2.Text & "','" _
             & "" & pupil_l2.Text & "','" _
             & "" & t2.Text & "','" _
             & "" & pr2.Text & "','" _
             & "" & rr2.Text & "','" _
             & "" & bp2.Text & "','" _
             & "" & spo22.Text & "','" _
             & "" & tmpvt3 & "','" _
             & "" & e3.Text & "','" _
             & "" & v3.Text & "','" _
             & "" & m3.Text & "','" _
             & "" & pupil_r3.Text & "','" _
             & "" & pupil_l3.Text & "','" _
             & "" & t3.Text & "','" _
             & "" & pr3.Text & "','" _
             & "" & rr3.Text & "','" _
             & "" & bp3.Text & "','" _
             & "" & spo23.Text & "','" _
             & "" & tmpvt4 & "','" _
             & "" & e4.Text & "','" _
             & "" & v4.Text & "','" _
             & "" & m4.Text & "','" _
             & "" & pupil_r4.Text & "','" _
             & "" & pupil_l4.Text & "','" _
             & "" & t4.Text & "','" _
             & "" & pr4.Text & "','" _
             & "" & rr4.Text & "','" _
             & "" & bp4.Text & "','" _
             & "" & spo24.Text & "'")
                End If
            Catch ex As Exception
                ' Shows only the exception text. Execution continues to the lines after End Try.
                MessageBox.Show(ex.Message)
            End Try
            ' Clears the shared ID list so a later click does not append to this save's SEQ
            ' values.
            gICD2 = ""

            ' Shown after the Try block whether or not an exception was caught above.
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

End Class
