' Copies outpatient procedure records from a PostgreSQL database, reached over ODBC with the
' connection details typed into the form, into the local m_procedure_opd table. PROCEDURE_OPD
' first reads the newest D_UPDATE among local rows whose FILE_ID is '0' and uses it to choose the
' window of source visits to import. It then lists the distinct service dates or months in that
' window. For each one it runs a query built from the PROCEDURE_OPD row of l_script_43_p3 and
' upserts each returned row by its CID, SEQ, CLINIC and PROCEDCODE key.
Imports System.Data.Odbc

Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

    Private Sub PROCEDURE_OPD()

        Cursor.Current = Cursors.WaitCursor
        ''''''''''''''''''1. ตรวจสอบรายการใน มิติ ที่มี สถานะไฟล์ =0 #####################


        Dim i As Integer
        ' Running total of source rows processed across every date group; it is never reset inside
        ' the loops.
        Dim tcomm As Integer = 0
        Dim Tmp_UPdateTime_LastRecord As String = ""
        ' Upper bound for the discharge-time comparison in both date queries.
        Dim tmpUpdate As String = tmpUpdateTime

        Dim dtSet As DataSet
        dtSet = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", "m_procedure_opd", _
                                                     " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")

        ''''''''''''''''''2. ตรวจสอบวันที่ล่าสุดใน มิติ ที่มี สถานะไฟล์ =0 #################
        If dtSet.Tables(0).Rows.Count > 0 Then
            ' Turns the stored D_UPDATE, whose first eight characters are year, month and day,
            ' into a dashed date string; a value shorter than eight characters makes Substring
            ' throw.
            Tmp_UPdateTime_LastRecord = dtSet.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 4) & "-" & _
                                        dtSet.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(4, 2) & "-" & _
                                        dtSet.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(6, 2)
        Else
            ' Sentinel meaning no FILE_ID '0' row exists yet, tested again below to choose the
            ' wider month-level query.
            Tmp_UPdateTime_LastRecord = "00000000000000"
        End If
        ''ส่วนเชื่อมต่อโปรแกรม
        Dim cnHIS43 As New OdbcConnection
        Dim ds_43 As New DataSet
        ''''''''''''''''''3. ตรวจสอบจำนวน วัน/เดือน ที่นำเข้า #####################
        Dim ConStr_43 As String = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""
        Dim sql_byday As String = ""

        ' With no prior import, grouping uses the first 7 characters of visit_begin_visit_time,
        ' giving one row per month; otherwise the first 10 are used, giving one row per day, so
        ' later runs work in smaller batches.
        If Tmp_UPdateTime_LastRecord = "00000000000000" Then
            ' Both queries take the first four characters of the discharge time as a number,
            ' subtract 543, and append the rest with '-', ',' and ':' removed, then compare that
            ' string against the two bounds.
            sql_byday = "SELECT SUBSTRING(t_visit.visit_begin_visit_time,1,7) AS DATE_SERV FROM t_visit " & _
                 " WHERE  t_visit.f_visit_status_id ='3' and t_visit.visit_money_discharge_status ='1' and " & _
                 "t_visit.visit_doctor_discharge_status ='1' and length(visit_staff_doctor_discharge_date_time) > 10 and substr(t_visit.visit_staff_doctor_discharge_date_time,1,4) " & _
                 "<> 'null' and (to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','')" & _
                 " >= '" & Tmp_UPdateTime_LastRecord & "' and to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','')" & _
                 " <= '" & tmpUpdate & "') GROUP BY SUBSTRING(t_visit.visit_begin_visit_time,1,7)" '' เขียน Query ไว้ให้ละกัน เอาไว้ตรวจสอบ
        Else
            sql_byday = "SELECT SUBSTRING(t_visit.visit_begin_visit_time,1,10) AS DATE_SERV FROM t_visit " & _
                " WHERE  t_visit.f_visit_status_id ='3' and t_visit.visit_money_discharge_status ='1' and " & _
                "t_visit.visit_doctor_discharge_status ='1' and length(visit_staff_doctor_discharge_date_time) > 10 and substr(t_visit.visit_staff_doctor_discharge_date_time,1,4) " & _
                "<> 'null' and (to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','')" & _
                " >= '" & Tmp_UPdateTime_LastRecord & "' and to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','')" & _
                " <= '" & tmpUpdate & "') GROUP BY SUBSTRING(t_visit.visit_begin_visit_time,1,10)" '' เขียน Query ไว้ให้ละกัน เอาไว้ตรวจสอบ

        End If


        With cnHIS43
            ' Closes any earlier connection state before the connection string is replaced.
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = ConStr_43
            .Open()
        End With
        ' The adapter is built from the connection string, so Fill opens and closes its own
        ' connection.
        Dim odp_43 As New OdbcDataAdapter(sql_byday, ConStr_43)
        odp_43.Fill(ds_43)
        cnHIS43.Close()
        ' If no dates fall in the window, nothing is imported and the progress bar is left
        ' unchanged.
        If ds_43.Tables(0).Rows.Count > 0 Then
            ProgressBar1.Value = 0
            For i = 0 To ds_43.Tables(0).Rows.Count - 1
                Dim tmpCondition As String = ""
                ' The length of the grouped value picks the matching substring width of the
                ' discharge time, so a 7-character month compares against 7 characters and a
                ' 10-character day against 10.
                If IsDBNull(ds_43.Tables(0).Rows(i)("DATE_SERV")) = False Then
                    tmpCondition = ds_43.Tables(0).Rows(i)("DATE_SERV")

                    If tmpCondition.Length = 7 Then

                        tmpCondition = "  SUBSTRING(t_visit.visit_staff_doctor_discharge_date_time,1,7) = '" & tmpCondition & "'"
                    Else

                        tmpCondition = "  SUBSTRING(t_visit.visit_staff_doctor_discharge_date_time,1,10) = '" & tmpCondition & "'"
                    End If


                Else
                    ' A null group value becomes a condition that compares the discharge date
                    ' against an empty string.
                    tmpCondition = " SUBSTRING(t_visit.visit_staff_doctor_discharge_date_time,1,10) = ''"
                End If

                '''''''''''''''# ดึงรายการใน Script ขึ้นมา '''''''''''''
                Dim HCODE43, TABLE_43, WHERE43, FIELD43 As String
                HCODE43 = "" : TABLE_43 = "" : WHERE43 = "" : FIELD43 = ""
                Dim dtCheckScript As DataSet

                ' The script row is read again for every date group; only its first row is used,
                ' and if none exists the three query parts stay empty.
                dtCheckScript = ClsBusiness.Lc_Business.SELECT_TABLE _
                  ("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", _
                   " WHERE FILENAME = 'PROCEDURE_OPD' ")

                If dtCheckScript.Tables(0).Rows.Count > 0 Then
                    FIELD43 = dtCheckScript.Tables(0).Rows(0)("SQL1")
                    TABLE_43 = dtCheckScript.Tables(0).Rows(0)("SQl2")
                    WHERE43 = dtCheckScript.Tables(0).Rows(0)("SQl3")
                End If

                If chkDate.Checked = True Then  ''ประกาศหากมีการระบุช่วงเวลา
                    Tmp_UPdateTime_LastRecord = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
                    tmpUpdate = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
                End If


                Dim ds_43_1 As New DataSet
                Dim ConStr_43_1 As String = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""

                ' Every '#' in the script's field list, table list and where clause is replaced by
                ' the date condition, so the stored script decides where the per-date filter goes.
                Dim sql As String = "SELECT " & FIELD43.Replace("#", tmpCondition) & " FROM " & TABLE_43.Replace("#", tmpCondition) & " WHERE " & WHERE43.Replace("#", tmpCondition) & ""

                With cnHIS43
                    If .State = ConnectionState.Open Then .Close()
                    .ConnectionString = ConStr_43_1
                    .Open()
                End With
                Dim odp_43_1 As New OdbcDataAdapter(sql, ConStr_43_1)
                odp_43_1.Fill(ds_43_1)
                cnHIS43.Close()

                ' The source query must return CID, SEQ, CLINIC, PROCEDCODE, PID, DATE_SERV,
                ' SERVICEPRICE, PROVIDER and D_UPDATE columns, since each is read by name below.
                If ds_43_1.Tables(0).Rows.Count > 0 Then
                    ' Reset for each date group; the value set after the inner loop is what
                    ' actually shows progress.
                    ProgressBar1.Value = 0
                    For r As Integer = 0 To ds_43_1.Tables(0).Rows.Count - 1
                        Dim CID As String
                        Dim SEQ, CLINIC, PROCEDCODE As String
                        Dim D_UPDATE As Object

                        ' Key columns that are null become empty strings, so they still form a key
                        ' for the lookup and the insert.
                        CID = ""
                        If IsDBNull(ds_43_1.Tables(0).Rows(r)("CID")) = False Then
                            CID = ds_43_1.Tables(0).Rows(r)("CID")
                        End If
                        SEQ = ""
                        If IsDBNull(ds_43_1.Tables(0).Rows(r)("SEQ")) = False Then
                            SEQ = ds_43_1.Tables(0).Rows(r)("SEQ")
                        End If
                        CLINIC = ""
                        If IsDBNull(ds_43_1.Tables(0).Rows(r)("CLINIC")) = False Then
                            CLINIC = ds_43_1.Tables(0).Rows(r)("CLINIC")
                        End If
                        PROCEDCODE = ""
                        If IsDBNull(ds_43_1.Tables(0).Rows(r)("PROCEDCODE")) = False Then
                            PROCEDCODE = ds_43_1.Tables(0).Rows(r)("PROCEDCODE")
                        End If
                        ' D_UPDATE is kept as an Object without a null check and is used later in
                        ' the timestamp comparison.
                        D_UPDATE = ds_43_1.Tables(0).Rows(r)("D_UPDATE")

                        Dim dtCheck_m_procedure As DataSet
                        ' The four columns CID, SEQ, CLINIC and PROCEDCODE together act as the key
                        ' that decides between replacing and inserting.
                        dtCheck_m_procedure = ClsBusiness.Lc_Business.SELECT_TABLE("CID,D_UPDATE", " m_procedure_opd ", " WHERE CID = '" & CID & "' AND SEQ  = '" & SEQ & "' AND CLINIC  = '" & CLINIC & "' AND PROCEDCODE  = '" & PROCEDCODE & "' ")
                        'ถ้ามี วันที่การแก้ไขข้อมูลล่าสุด ให้ลบข้อมูลเก่า แทนที่ด้วยข้อมูลล่าสุด หากไม่มีให้บันทึกข้อมูล
                        If dtCheck_m_procedure.Tables(0).Rows.Count > 0 Then
                            ' A stored row is replaced only when its D_UPDATE is earlier than the
                            ' incoming one; an equal or later stored row is left as it is.
                            If dtCheck_m_procedure.Tables(0).Rows(0)("D_UPDATE") < D_UPDATE Then

                                ' Replacement is a delete followed by an insert, so every column
                                ' of the old row is overwritten.
                                ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_procedure_opd ", " WHERE CID = '" & CID & "' AND SEQ  = '" & SEQ & "' AND CLINIC  = '" & CLINIC & "' AND PROCEDCODE  = '" & PROCEDCODE & "' ")
                                ' AMOUNT, PAYPRICE, COST and CHARGEITEM are written empty,
                                ' STATUS_AF '2', MYDATA '3', FILE_ID '0', IMPORT_TYPE '1', and
                                ' OLD_CODE empty; the FILE_ID '0' is what the opening query looks
                                ' for on the next run.
                                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_procedure_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,PROCEDCODE,AMOUNT,SERVICEPRICE,PAYPRICE,COST,PROVIDER,CHARGEITEM,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID,IMPORT_TYPE,OLD_CODE)", "'" & ModVariable.vHcode & "','" & ds_43_1.Tables(0).Rows(r)("PID") & "'," & _
                                         "'" & SEQ & "'," & _
                                         "'" & ds_43_1.Tables(0).Rows(r)("DATE_SERV") & "'," & _
                                         "'" & CLINIC & "'," & _
                                         "'" & PROCEDCODE & "'," & _
                                         "'','" & ds_43_1.Tables(0).Rows(r)("SERVICEPRICE") & "','','','" & ds_43_1.Tables(0).Rows(r)("PROVIDER") & "','','" & ds_43_1.Tables(0).Rows(r)("D_UPDATE") & "','" & ds_43_1.Tables(0).Rows(r)("CID") & "','" & ModVariable.vUSERID & "'," & _
                                         "'2'," & _
                                         "'3','0','1','' " & "")

                            End If
                        Else

                            ' New key combinations are inserted with the same column values as the
                            ' replacement branch.
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_procedure_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,PROCEDCODE,AMOUNT,SERVICEPRICE,PAYPRICE,COST,PROVIDER,CHARGEITEM,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID,IMPORT_TYPE,OLD_CODE)", "'" & ModVariable.vHcode & "','" & ds_43_1.Tables(0).Rows(r)("PID") & "'," & _
                                        "'" & SEQ & "'," & _
                                        "'" & ds_43_1.Tables(0).Rows(r)("DATE_SERV") & "'," & _
                                        "'" & CLINIC & "'," & _
                                        "'" & PROCEDCODE & "'," & _
                                        "'','" & ds_43_1.Tables(0).Rows(r)("SERVICEPRICE") & "','','','" & ds_43_1.Tables(0).Rows(r)("PROVIDER") & "','','" & ds_43_1.Tables(0).Rows(r)("D_UPDATE") & "','" & ds_43_1.Tables(0).Rows(r)("CID") & "','" & ModVariable.vUSERID & "'," & _
                                        "'2'," & _
                                        "'3','0','1','' " & "")
                        End If
                        ' Counts every source row, including those skipped because the stored copy
                        ' was not older.
                        tcomm = tcomm + 1
                        Label8.Text = "นำเข้าได้ " & tcomm & " รายการ" : Label8.Refresh()
                    Next
                End If

                ' Progress shows the share of date groups finished; for example with 3 groups,
                ' after the first one (0+1)*100/3 gives 33.33, which is converted to 33, and after
                ' the last it reaches 100.
                ProgressBar1.Value = ((i + 1) * 100) / ds_43.Tables(0).Rows.Count
                ProgressBar1.Refresh()
            Next
        End If
        ' Restores the cursor only on normal completion; an exception above leaves the wait cursor
        ' showing.
        Cursor.Current = Cursors.Default
    End Sub

End Class
