' Copies inpatient procedure records from a PostgreSQL source, reached through the "PG" ODBC DSN,
' into the local m_procedure_ipd table. PROCEDURE_IPD first reads the newest D_UPDATE of rows
' imported earlier, then asks t_visit for the distinct admit dates or months of visits inside the
' update window. For each of those groups it loads a stored query template from l_script_43_p3,
' fills in a discharge-date filter and runs it against the source. Each returned row is inserted,
' or replaces a local row with the same key only when the source D_UPDATE is newer, while a label
' and progress bar show the running count.
Imports System.Data.Odbc

Imports System.Data.SqlClient
Imports ICSharpCode.SharpZipLib.Zip
Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole import on the UI thread, so the form does not repaint between the explicit
    ''' Refresh calls below.
    ''' </summary>
    Private Sub PROCEDURE_IPD()
        Cursor.Current = Cursors.WaitCursor

        Dim objConnect As New OdbcConnection
        Dim dsLP As New DataSet
        ' Built from the form's text boxes. The same string is rebuilt at the per-group query and
        ' handed straight to each data adapter.
        Dim StrConnectionString As String = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""

        Dim i As Integer = 0

        Dim tmpD_Update As String = ""
        ' Local copy of the form member, so reassigning it inside the loop leaves the form's value
        ' unchanged.
        Dim tmpUpdateTime As String = Me.tmpUpdateTime
        Try
            Dim xx As DataSet = Nothing

            ' Rows this routine inserts carry FILE_ID '0', so this finds the latest D_UPDATE from
            ' a previous run of the same import.
            xx = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", "m_procedure_ipd", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
            If xx.Tables(0).Rows.Count > 0 Then
                ' Takes the first eight characters as yyyyMMdd and adds dashes, e.g.
                ' "20240315103000" becomes "2024-03-15". A value shorter than eight characters
                ' throws and is caught below.
                tmpD_Update = xx.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 4) & "-" & xx.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(4, 2) & "-" & xx.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(6, 2)
            Else
                ' Sentinel meaning nothing has been imported yet. It also sorts below any real
                ' timestamp string in the window comparison.
                tmpD_Update = "00000000000000"
            End If
        Catch ex As Exception
            ' Execution continues after the message. tmpD_Update is then still "", so the per-day
            ' query branch is taken.
            MessageBox.Show("ERROR PROCEDURE_IPD_001 " & ex.ToString, vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try


        Dim Strsql43 As String = ""

        ' On a first import the visits are grouped by year-month (7 characters), which gives one
        ' pass per month; otherwise they are grouped per day (10 characters).
        If tmpD_Update = "00000000000000" Then
            ' The discharge timestamp is normalised before the string comparison: the year has 543
            ' subtracted and dashes, commas and colons are removed. For example
            ' "2567-03-15,10:30:00" gives 2024 followed by "0315103000", i.e. "20240315103000",
            ' which is then compared against both window bounds.
            Strsql43 = "SELECT SUBSTRING(t_visit.visit_begin_admit_date_time,1,7) AS DATE_SERV FROM t_visit WHERE  t_visit.f_visit_status_id ='3' and t_visit.visit_money_discharge_status ='1' and t_visit.visit_doctor_discharge_status ='1' and length(visit_staff_doctor_discharge_date_time) > 10 and substr(t_visit.visit_begin_admit_date_time,1,4) <> '' and (to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') >= '" & tmpD_Update & "' and to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') <= '" & tmpUpdateTime & "') GROUP BY SUBSTRING(t_visit.visit_begin_admit_date_time,1,7)"
        Else
            Strsql43 = "SELECT SUBSTRING(t_visit.visit_begin_admit_date_time,1,10) AS DATE_SERV FROM t_visit WHERE  t_visit.f_visit_status_id ='3' and t_visit.visit_money_discharge_status ='1' and t_visit.visit_doctor_discharge_status ='1' and length(visit_staff_doctor_discharge_date_time) > 10 and substr(t_visit.visit_begin_admit_date_time,1,4) <> '' and (to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') >= '" & tmpD_Update & "' and to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') <= '" & tmpUpdateTime & "') GROUP BY SUBSTRING(t_visit.visit_begin_admit_date_time,1,10)"
        End If

        With objConnect
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = StrConnectionString
            .Open()
        End With

        Dim da As OdbcDataAdapter

        ' The adapter is given the connection string rather than objConnect, so it opens and
        ' closes its own connection for Fill.
        da = New OdbcDataAdapter(Strsql43, StrConnectionString)
        da.Fill(dsLP)
        objConnect.Close()

        If dsLP.Tables(0).Rows.Count > 0 Then
            Dim intA As Integer
            ' One pass per admit-date group returned by the query above.
            For intA = 0 To dsLP.Tables(0).Rows.Count - 1
                Dim DATE_SERV As String = CStr(dsLP.Tables(0).Rows(intA)("DATE_SERV"))
                ' The group's length decides the filter width. "2567-03" produces a month match on
                ' the discharge date time, and "2567-03-15" produces a day match.
                If DATE_SERV.Length = 7 Then
                    DATE_SERV = "  SUBSTRING(t_visit.visit_staff_doctor_discharge_date_time,1,7) = '" & DATE_SERV & "' "
                Else
                    DATE_SERV = "  SUBSTRING(t_visit.visit_staff_doctor_discharge_date_time,1,10) = '" & DATE_SERV & "' "
                End If

                Dim strsq_l As String = ""
                Dim strsq_left As String = ""
                Dim strsq_right As String = ""
                Dim strsq_where As String = ""

                Dim xdl As DataSet = Nothing

                ' The template is re-read for every group. SQL1, SQl2 and SQl3 are the select
                ' list, FROM clause and WHERE clause. If no row exists, all three stay empty
                ' strings.
                xdl = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'PROCEDURE_IPD' ")
                If xdl.Tables(0).Rows.Count > 0 Then
                    strsq_l = CStr(xdl.Tables(0).Rows(0)("SQL1"))
                    strsq_left = CStr(xdl.Tables(0).Rows(0)("SQl2"))
                    strsq_where = CStr(xdl.Tables(0).Rows(0)("SQl3"))
                End If


                If chkDate.Checked = True Then
                    tmpD_Update = CInt(Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
                    tmpUpdateTime = CInt(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
                End If

                Dim dsLP43 As New DataSet
                Dim Strsql_nhso As String = ""
                Dim StrConnectionString_nhso As String = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""

                ' Every "#" in the three template parts is replaced by the date predicate built
                ' above, so the template decides where the filter lands.
                Strsql_nhso = "SELECT " & strsq_l.Replace("#", DATE_SERV) & " FROM " & strsq_left.Replace("#", DATE_SERV) & " WHERE " & strsq_where.Replace("#", DATE_SERV) & ""

                With objConnect
                    If .State = ConnectionState.Open Then .Close()
                    .ConnectionString = StrConnectionString_nhso
                    .Open()
                End With

                Dim da_nhso As OdbcDataAdapter

                da_nhso = New OdbcDataAdapter(Strsql_nhso, StrConnectionString_nhso)
                da_nhso.Fill(dsLP43)
                objConnect.Close()

                ' The progress bar is reset for each group, so it shows progress within the
                ' current group only.
                If dsLP43.Tables(0).Rows.Count > 0 Then
                    ProgressBar1.Value = 0
                    For intsql As Integer = 0 To dsLP43.Tables(0).Rows.Count - 1
                        Dim vCid As Object
                        Dim vAN As Object
                        Dim vWardStay As Object
                        Dim vTimeStart As Object
                        Dim vProcedCode As Object
                        Dim vD_Update As Object

                        ' The template must return CID, AN, WARDSTAY, TIMESTART, PROCEDCODE and
                        ' D_UPDATE. The insert also reads PID, DATETIME_ADMIT, TIMEFINISH,
                        ' SERVICEPRICE and PROVIDER, and a missing column throws here or there.
                        vCid = dsLP43.Tables(0).Rows(intsql)("CID")
                        vAN = dsLP43.Tables(0).Rows(intsql)("AN")
                        vWardStay = dsLP43.Tables(0).Rows(intsql)("WARDSTAY")
                        vTimeStart = dsLP43.Tables(0).Rows(intsql)("TIMESTART")
                        vProcedCode = dsLP43.Tables(0).Rows(intsql)("PROCEDCODE")
                        vD_Update = dsLP43.Tables(0).Rows(intsql)("D_UPDATE")

                        Dim xD As DataSet = Nothing
                        ' These five columns together form the match key. Each value passes
                        ' through SqlText before it is placed in the WHERE text.
                        xD = ClsBusiness.Lc_Business.SELECT_TABLE("CID,D_UPDATE", " m_procedure_ipd ", " WHERE CID = '" & SqlText(vCid) & "' AND AN  = '" & SqlText(vAN) & "' AND WARDSTAY  = '" & SqlText(vWardStay) & "' AND TIMESTART  = '" & SqlText(vTimeStart) & "' AND PROCEDCODE  = '" & SqlText(vProcedCode) & "' ")
                        If xD.Tables(0).Rows.Count > 0 Then
                            ' The comparison is late-bound because both sides are Object. The
                            ' local row is replaced only when its D_UPDATE is strictly older; an
                            ' equal or newer local row is left untouched.
                            If xD.Tables(0).Rows(0)("D_UPDATE") < vD_Update Then
                                ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_procedure_ipd ", " WHERE CID = '" & SqlText(vCid) & "' AND AN  = '" & SqlText(vAN) & "' AND WARDSTAY  = '" & SqlText(vWardStay) & "' AND TIMESTART  = '" & SqlText(vTimeStart) & "' AND PROCEDCODE  = '" & SqlText(vProcedCode) & "' ")
                                ' Delete then insert acts as an update. PAYPRICE, SERVICECOST,
                                ' OLD_CODE, AMOUNT and CHARGEITEM are written empty, and
                                ' STATUS_AF, MYDATA, FILE_ID and IMPORT_TYPE get the constants
                                ' '2', '3', '0' and '1'. FILE_ID '0' is what the starting-point
                                ' query at the top looks for.
                                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_procedure_ipd (HOSPCODE,PID,AN,DATETIME_ADMIT,WARDSTAY,PROCEDCODE,TIMESTART,TIMEFINISH,SERVICEPRICE,PAYPRICE,SERVICECOST,PROVIDER,D_UPDATE,CID,OLD_CODE,AMOUNT,CHARGEITEM,USER_REC,STATUS_AF,MYDATA,FILE_ID,IMPORT_TYPE)", "'" & vHcode & "','" & SqlText(dsLP43.Tables(0).Rows(intsql)("PID")) & "'," _
                                    & "'" & SqlText(dsLP43.Tables(0).Rows(intsql)("AN")) & "'," _
                                    & "'" & SqlText(dsLP43.Tables(0).Rows(intsql)("DATETIME_ADMIT")) & "'," _
                                    & "'" & SqlText(dsLP43.Tables(0).Rows(intsql)("WARDSTAY")) & "'," _
                                    & "'" & SqlText(dsLP43.Tables(0).Rows(intsql)("PROCEDCODE")) & "'," _
                                    & "'" & SqlText(dsLP43.Tables(0).Rows(intsql)("TIMESTART")) & "'," _
                                    & "'" & SqlText(dsLP43.Tables(0).Rows(intsql)("TIMEFINISH")) & "'," _
                                    & "'" & SqlText(dsLP43.Tables(0).Rows(intsql)("SERVICEPRICE")) & "'," _
                                    & "'','','" & SqlText(dsLP43.Tables(0).Rows(intsql)("PROVIDER")) & "'," _
                                    & "'" & SqlText(dsLP43.Tables(0).Rows(intsql)("D_UPDATE")) & "'," _
                                    & "'" & SqlText(dsLP43.Tables(0).Rows(intsql)("CID")) & "'," _
                                    & "'','','','" & vUSERID & "','2','3','0','1' " _
                                    & "")

                            End If
                        Else
                            ' A key not yet present locally is inserted with the same column
                            ' values as the replacement path.
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_procedure_ipd (HOSPCODE,PID,AN,DATETIME_ADMIT,WARDSTAY,PROCEDCODE,TIMESTART,TIMEFINISH,SERVICEPRICE,PAYPRICE,SERVICECOST,PROVIDER,D_UPDATE,CID,OLD_CODE,AMOUNT,CHARGEITEM,USER_REC,STATUS_AF,MYDATA,FILE_ID,IMPORT_TYPE)", "'" & vHcode & "','" & SqlText(dsLP43.Tables(0).Rows(intsql)("PID")) & "'," _
                                & "'" & SqlText(dsLP43.Tables(0).Rows(intsql)("AN")) & "'," _
                                & "'" & SqlText(dsLP43.Tables(0).Rows(intsql)("DATETIME_ADMIT")) & "'," _
                                & "'" & SqlText(dsLP43.Tables(0).Rows(intsql)("WARDSTAY")) & "'," _
                                & "'" & SqlText(dsLP43.Tables(0).Rows(intsql)("PROCEDCODE")) & "'," _
                                & "'" & SqlText(dsLP43.Tables(0).Rows(intsql)("TIMESTART")) & "'," _
                                & "'" & SqlText(dsLP43.Tables(0).Rows(intsql)("TIMEFINISH")) & "'," _
                                & "'" & SqlText(dsLP43.Tables(0).Rows(intsql)("SERVICEPRICE")) & "'," _
                                & "'','','" & SqlText(dsLP43.Tables(0).Rows(intsql)("PROVIDER")) & "'," _
                                & "'" & SqlText(dsLP43.Tables(0).Rows(intsql)("D_UPDATE")) & "'," _
                                & "'" & SqlText(dsLP43.Tables(0).Rows(intsql)("CID")) & "'," _
                                & "'','','','" & vUSERID & "','2','3','0','1' " _
                                & "")
                        End If

                        ' Sets FLAG_AN to '1' on every m_admission row that has a matching AN in
                        ' m_procedure_ipd and an empty flag. It runs after each source row,
                        ' including rows skipped by the date check.
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_admission A JOIN m_procedure_ipd B ON(A.AN = B.AN) ", " FLAG_AN = '1' ", " IFNULL(FLAG_AN,'') = ''")

                        ' Counts every source row processed across all groups, whether or not it
                        ' was written.
                        i = i + 1
                        Label8.Text = "นำเข้าได้ " & i & " รายการ"
                        Label8.Refresh()
                        ' Percentage within the current group, e.g. the third of four rows gives
                        ' 300 / 4 = 75.
                        ProgressBar1.Value = CInt(((intsql + 1) * 100) / dsLP43.Tables(0).Rows.Count)
                        ProgressBar1.Refresh()
                    Next
                End If
            Next
        End If

        Cursor.Current = Cursors.Default
    End Sub


End Class
