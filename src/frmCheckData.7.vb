' Repairs procedure and lab records in MySQL tables and drives an unattended check run. ProcedDup
' strips placeholder codes from duplicated dental procedure rows. LabFUdata copies results of
' mapped lab tests into m_labfu and flags the source rows. Both build SQL from literals escaped by
' SqlText and pass it to the ClsBusiness and ClsBusinessEntity helpers. Timer1 runs a one-shot
' automatic sequence steered by the shared flags vAutoCheckAll, tmpStep2 and tmpStep3, then closes
' the form, while Timer2 only loads the check list once.
Partial Public Class frmCheckData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds OPD procedure rows whose PID, SEQ and PROCEDCODE occur more than once among dental
    ''' codes not at STATUS_AF '8', and removes the ',PX99999' marker from their CODE_ID.
    ''' </summary>
    Private Sub ProcedDup()
        Dim ds_proced As DataSet
        ds_proced = ClsBusiness.Lc_Business.SELECT_TABLE("PID,SEQ,PROCEDCODE,COUNT(*)", "m_procedure_opd A JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE)", " WHERE DENTAL = 'Y' AND STATUS_AF <> '8' GROUP BY PID,SEQ,PROCEDCODE HAVING COUNT(*) > 1")

        If ds_proced.Tables(0).Rows.Count > 0 Then

            Dim pid, seq, code As String
            Dim dscodeid As DataSet

            For iP As Integer = 0 To ds_proced.Tables(0).Rows.Count - 1
                pid = ds_proced.Tables(0).Rows(iP)("PID")
                seq = ds_proced.Tables(0).Rows(iP)("SEQ")
                code = ds_proced.Tables(0).Rows(iP)("PROCEDCODE")
                'SELECT CODE_ID AND GET DATA TO GET NEW CODE ID 
                dscodeid = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,IFNULL(CODE_ID,'') AS CODE_ID", "m_procedure_opd ", " WHERE PID = '" & SqlText(pid) & "' AND SEQ = '" & SqlText(seq) & "' AND PROCEDCODE = '" & SqlText(code) & "' AND STATUS_AF <> '8' ORDER BY STATUS_AF DESC")

                If dscodeid.Tables(0).Rows.Count > 0 Then

                    For iD As Integer = 0 To dscodeid.Tables(0).Rows.Count - 1
                        '0 - 6 
                        If iD <= 6 Then
                            ' When the marker is the whole CODE_ID, stripping it leaves it empty
                            ' and the row is also reset to STATUS_AF '1'; when other codes remain,
                            ' only the marker is removed and the status is kept, so ',X,PX99999'
                            ' becomes ',X'.
                            If dscodeid.Tables(0).Rows(iD)("CODE_ID") = ",PX99999" Then
                                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_procedure_opd ", " CODE_ID = REPLACE(CODE_ID,',PX99999',''),STATUS_AF = '1' ", " ROWID = '" & SqlText(dscodeid.Tables(0).Rows(iD)("ROWID")) & "' ")
                            Else
                                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_procedure_opd ", " CODE_ID = REPLACE(CODE_ID,',PX99999','') ", " ROWID = '" & SqlText(dscodeid.Tables(0).Rows(iD)("ROWID")) & "'  ")
                            End If
                        End If
                    Next
                End If
            Next

        End If

        ' Runs whether or not duplicates were found. The LEFT JOIN keeps every procedure row, so
        ' the WHERE alone picks rows whose CODE_ID is exactly ',PX92103', which become empty with
        ' STATUS_AF '1'.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_procedure_opd A LEFT JOIN l_icd9 B ON(SUBSTR(A.PROCEDCODE,1,LOCATE('+',PROCEDCODE)-1) = B.CODE) ", " CODE_ID = REPLACE(CODE_ID,',PX92103',''),STATUS_AF = '1'  ", "  CODE_ID = ',PX92103'  ")
        ' For IPD, every row still at STATUS_AF '0' loses ',PX92103' from CODE_ID, and its status
        ' is left unchanged.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_procedure_ipd A LEFT JOIN l_icd9 B ON(SUBSTR(A.PROCEDCODE,1,LOCATE('+',PROCEDCODE)-1) = B.CODE) ", " CODE_ID = REPLACE(CODE_ID,',PX92103','')  ", " STATUS_AF = '0'    ")
    End Sub

    
    ''' <summary>
    ''' The timer is disabled at once, so the sequence runs a single time and the form closes at the
    ''' end.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Timer1.Interval = 1000
        Timer1.Enabled = False
        optChk1.Checked = True
        ShowDataCheck()

        If vAutoCheckAll = "1" Then
            ' Setting Checked from code raises no Click event, so the confirmation in
            ' CheckBox1_Click is not shown here.
            CheckBox1.Checked = True
        End If


        ' tmpStep2 ticks every listed item and then raises tmpStep3, so the check below runs in
        ' the same tick; each flag is cleared after use so it fires once.
        If tmpStep2 = "1" Then
            For iCount As Integer = 0 To ListView1.Items.Count - 1
                ListView1.Items(iCount).Checked = True
            Next
            tmpStep2 = ""
            tmpStep3 = "1"
        End If
        If tmpStep3 = "1" Then
            cmdCheck_Click(cmdCheck, New System.EventArgs())
            tmpStep3 = ""
        End If

        Me.Close()

    End Sub

    ''' <summary>
    ''' Loads the list once with the first option selected; the timer is switched off after the
    ''' load, so the interval set here only matters if it is enabled again.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Timer2.Interval = 100
        optChk1.Checked = True
        ShowDataCheck()
        Timer2.Enabled = False
    End Sub

    Private Sub CheckBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.Click
        If CheckBox1.Checked = True Then

            ' The question asks the user to confirm not choosing a full recheck, so Yes clears the
            ' box and No keeps it.
            If MessageBox.Show("โปรดอ่าน การเลือกตรวจสอบใหม่ทั้งหมดจะทำให้ระบบนำข้อมูลมาตรวจสอบใหม่ทั้งหมด รวมถึงข้อมูลที่ error และมีการยกเลิกไปแล้ว ก็อาจจะกลับมา error อีก คุณยืนยันที่จะไม่เลือกการตรวจใหม่ทั้งหมดใช่หรือไม่", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                CheckBox1.Checked = False
            End If

        End If
    End Sub


    ''' <summary>
    ''' For each lab code that l_labprice maps to a LABFU_CODE of a lab flagged SEND43 '1', copies
    ''' m_lab results at STATUS_AF '2' with a non-empty LABRESULT into m_labfu under the mapped
    ''' code.
    ''' </summary>
    Private Sub LabFUdata()
        Cursor.Current = Cursors.WaitCursor

        Dim dsfrm As DataSet
        Dim ds_Lab As DataSet
        Dim ds_labfu As DataSet
        dsfrm = ClsBusiness.Lc_Business.SELECT_TABLE(" a.LAB_CODE,LABFU_CODE ", " l_labprice a JOIN l_lab b ON(a.LABFU_CODE = b.LAB_CODE)  ", " WHERE SEND43 = '1' ")
        If dsfrm.Tables(0).Rows.Count > 0 Then
            Dim codefrm, codeto As String
            'select lab data 
            For iL As Integer = 0 To dsfrm.Tables(0).Rows.Count - 1
                codefrm = dsfrm.Tables(0).Rows(iL)("LAB_CODE")
                codeto = dsfrm.Tables(0).Rows(iL)("LABFU_CODE")
                ds_Lab = ClsBusiness.Lc_Business.SELECT_TABLE(" * ", " m_lab ", " WHERE STATUS_AF = '2' AND LAB_CODE = '" & SqlText(codefrm) & "' AND IFNULL(LABRESULT,'') <> ''")
                If ds_Lab.Tables(0).Rows.Count > 0 Then
                    Dim ROWID_Lab, seqL, pidL, dateServL As String
                    For [iS] As Integer = 0 To ds_Lab.Tables(0).Rows.Count - 1
                        ROWID_Lab = ds_Lab.Tables(0).Rows([iS])("ROWID")
                        seqL = ds_Lab.Tables(0).Rows([iS])("SEQ")
                        pidL = ds_Lab.Tables(0).Rows([iS])("PID")
                        dateServL = ds_Lab.Tables(0).Rows([iS])("DATE_SERV")
                        'chk dupicate 
                        ds_labfu = ClsBusiness.Lc_Business.SELECT_TABLE(" SEQ ", " m_labfu ", " WHERE PID = '" & SqlText(pidL) & "' AND DATE_SERV = '" & SqlText(dateServL) & "' AND SEQ = '" & SqlText(seqL) & "' AND LABTEST = '" & SqlText(codeto) & "' AND STATUS_AF <> '8' ")
                        If ds_labfu.Tables(0).Rows.Count = 0 Then
                            ' HOSPCODE is this unit's vHcode while LABPLACE takes the lab row's
                            ' HOSPCODE; the copy gets CHARGEITEM '07', STATUS_AF '2' and FILE_ID
                            ' '2'.
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_labfu (HOSPCODE,LABPLACE,PID,SEQ,DATE_SERV,LABTEST,LABRESULT,D_UPDATE,USER_REC,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,FILE_ID)", "'" & SqlText(vHcode) & "','" & SqlText(ds_Lab.Tables(0).Rows([iS])("HOSPCODE")) & "','" & SqlText(ds_Lab.Tables(0).Rows([iS])("PID")) & "'," & "'" & SqlText(ds_Lab.Tables(0).Rows([iS])("SEQ")) & "'," & "'" & SqlText(ds_Lab.Tables(0).Rows([iS])("DATE_SERV")) & "'" & ",'" & SqlText(codeto) & "'" & ",'" & SqlText(ds_Lab.Tables(0).Rows([iS])("LABRESULT")) & "'" & ",'" & SqlText(ds_Lab.Tables(0).Rows([iS])("D_UPDATE")) & "'" & ",'" & SqlText(ds_Lab.Tables(0).Rows([iS])("USER_REC")) & "'" & ",'" & SqlText(ds_Lab.Tables(0).Rows([iS])("PRICE")) & "'" & ",'" & SqlText(ds_Lab.Tables(0).Rows([iS])("COST")) & "'" & ",'" & SqlText(ds_Lab.Tables(0).Rows([iS])("PAYPRICE")) & "','07','2','2'")
                            ' Only rows copied here move to STATUS_AF '1'; a skipped duplicate
                            ' keeps status '2' and is found again on the next run.
                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_lab ", " STATUS_AF = '1' ", " ROWID = '" & SqlText(ROWID_Lab) & "'  ")
                        End If

                    Next
                End If
            Next
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Concatenating with "" turns Nothing or DBNull into an empty string before escaping, so the
    ''' result can be placed inside the single-quoted SQL literals built above.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString("" & value)
    End Function

End Class
