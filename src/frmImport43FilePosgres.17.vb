Imports System.Data.Odbc
Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

    Private Sub SERVICE()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim con_sql As OdbcConnection
        Dim dta_sql As OdbcDataAdapter
        Dim dts_sql As DataSet

        Dim c_sql As String


        Dim ProgressBar_i As Integer = 0
        Dim dts_update As DataSet
        Dim D_update As String = ""
        Dim D_update_sp As String = tmpUpdateTime
        dts_update = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_service ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If dts_update.Tables(0).Rows.Count > 0 Then
            D_update = dts_update.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 4) & "-" & dts_update.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(4, 2) & "-" & dts_update.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(6, 2)
        Else
            D_update = "00000000000000"
        End If
        If chkDate.Checked = True Then
            D_update = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
            D_update_sp = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
        End If

        con_sql = New OdbcConnection
        dts_sql = New DataSet
        Dim sqlconn_sql As String = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""
        c_sql = ""
        If D_update = "00000000000000" Then
            c_sql = "SELECT SUBSTRING(t_visit.visit_begin_visit_time,1,7) AS DATE_SERV " & _
                           "FROM t_visit " & _
                           "WHERE  t_visit.f_visit_status_id ='3' and t_visit.visit_money_discharge_status ='1' and t_visit.visit_doctor_discharge_status ='1' and length(visit_staff_doctor_discharge_date_time) > 10 and substr(t_visit.visit_staff_doctor_discharge_date_time,1,4) <> 'null' and (to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') >= '" & D_update & "' and to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') <= '" & D_update_sp & "')" & _
                           " GROUP BY SUBSTRING(t_visit.visit_begin_visit_time,1,7) "
        Else
            c_sql = "SELECT t_visit.t_visit_id AS DATE_SERV " & _
                           "FROM t_visit " & _
                           "WHERE  t_visit.f_visit_status_id ='3' and t_visit.visit_money_discharge_status ='1' and t_visit.visit_doctor_discharge_status ='1' and length(visit_staff_doctor_discharge_date_time) > 10 and substr(t_visit.visit_staff_doctor_discharge_date_time,1,4) <> 'null' and (to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') >= '" & D_update & "' and to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') <= '" & D_update_sp & "')" & _
                           " GROUP BY t_visit.t_visit_id "
        End If

        With con_sql
            If .State = ConnectionState.Open Then
                .Close()
            End If
            .ConnectionString = sqlconn_sql
            .Open()
        End With
        dts_sql.Clear()
        dta_sql = New OdbcDataAdapter(c_sql, sqlconn_sql)
        dta_sql.Fill(dts_sql)
        con_sql.Close()

        If dts_sql.Tables(0).Rows.Count > 0 Then

            ProgressBar1.Value = 0
            For p As Integer = 0 To dts_sql.Tables(0).Rows.Count - 1
                Dim DATE_SERV As String = dts_sql.Tables(0).Rows(p).Item("DATE_SERV")
                If DATE_SERV.Length = 7 Then
                    DATE_SERV = " substr(t_visit.visit_staff_doctor_discharge_date_time,1,7) = '" & DATE_SERV & "'"
                Else
                    DATE_SERV = " t_visit.t_visit_id = '" & DATE_SERV & "'"
                End If

                Dim dts_db2 As New DataSet
                Dim dta_pg As OdbcDataAdapter
                Dim sqlconn_pg As String
                sqlconn_pg = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""
                Dim c_pg As String = ""
                Dim SQL1 As String = ""
                Dim SQL2 As String = ""
                Dim SQl3 As String = ""
                Dim D_update_script As String = ""
                Dim dts_l_script_43_p3 As DataSet
                dts_l_script_43_p3 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'SERVICE' ")
                If dts_l_script_43_p3.Tables(0).Rows.Count > 0 Then
                    SQL1 = dts_l_script_43_p3.Tables(0).Rows(0).Item("SQL1")
                    SQL2 = dts_l_script_43_p3.Tables(0).Rows(0).Item("SQl2")
                    SQl3 = dts_l_script_43_p3.Tables(0).Rows(0).Item("SQl3")
                    D_update_script = dts_l_script_43_p3.Tables(0).Rows(0).Item("D_UPDATE")
                End If
                c_pg = "SELECT " & SQL1 & " FROM " & SQL2.Replace("#", DATE_SERV) & " WHERE  " & SQl3.Replace("#", DATE_SERV) & " "

                With con_sql
                    If .State = ConnectionState.Open Then
                        .Close()
                    End If
                    .ConnectionString = sqlconn_pg
                    .Open()
                End With
                dts_db2.Clear()
                dta_pg = New OdbcDataAdapter(c_pg, sqlconn_pg)
                dta_pg.Fill(dts_db2)
                con_sql.Close()

                If dts_db2.Tables(0).Rows.Count > 0 Then
                    For i = 0 To dts_db2.Tables(0).Rows.Count - 1

                        Dim SEQ As Object = dts_db2.Tables(0).Rows(i).Item("SEQ")
                        Dim D_update2 As Object = dts_db2.Tables(0).Rows(i).Item("D_UPDATE")

                        Dim get_data As DataSet
                        get_data = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ,D_UPDATE", "m_service", " WHERE SEQ = '" & SEQ & "'")

                        If get_data.Tables(0).Rows.Count > 0 Then
                            If get_data.Tables(0).Rows(0).Item("D_UPDATE") < D_update2 Then
                                'Delete
                                ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_service", " WHERE SEQ = '" & SEQ & "' ")

                                'Insert
                                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_service (HOSPCODE,PID,HN,SEQ,DATE_SERV,TIME_SERV,LOCATION,INTIME,INSTYPE,INSID,MAIN,TYPEIN,REFERINHOSP,CAUSEIN,CHIEFCOMP,SERVPLACE,BTEMP,SBP,DBP,PR,RR,TYPEOUT,REFEROUTHOSP,CAUSEOUT,COST,PRICE,PAYPRICE,ACTUALPAY,D_UPDATE,WEIGHT,HEIGHT,WAIST_CM,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", _
                                                     "'" & vHcode & "','" & dts_db2.Tables(0).Rows(i).Item("PID") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("HN") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("SEQ") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("DATE_SERV") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("TIME_SERV") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("LOCATION") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("INTIME") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("INSTYPE") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("INSID") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("MAIN") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("TYPEIN") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("REFERINHOSP") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("CAUSEIN") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("CHIEFCOMP").ToString.Replace("'", "\'").Replace("/", " ").Replace("|", " ") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("SERVPLACE") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("BTEMP") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("SBP") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("DBP") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("PR") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("RR") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("TYPEOUT") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("REFEROUTHOSP") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("CAUSEOUT") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("COST") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("PRICE") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("PAYPRICE") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("ACTUALPAY") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("D_UPDATE") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("WEIGHT") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("HEIGHT") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("WAIST") & "'," & _
                                                     "'" & dts_db2.Tables(0).Rows(i).Item("CID") & "'," & _
                                                     "'" & vUSERID & "'," & _
                                                                            "'2'," & _
                                                                            "'3','0'" & _
                                                                            "")

                            End If
                        Else
                            'Insert
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_service (HOSPCODE,PID,HN,SEQ,DATE_SERV,TIME_SERV,LOCATION,INTIME,INSTYPE,INSID,MAIN,TYPEIN,REFERINHOSP,CAUSEIN,CHIEFCOMP,SERVPLACE,BTEMP,SBP,DBP,PR,RR,TYPEOUT,REFEROUTHOSP,CAUSEOUT,COST,PRICE,PAYPRICE,ACTUALPAY,D_UPDATE,WEIGHT,HEIGHT,WAIST_CM,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", _
                                                "'" & vHcode & "','" & dts_db2.Tables(0).Rows(i).Item("PID") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("HN") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("SEQ") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("DATE_SERV") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("TIME_SERV") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("LOCATION") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("INTIME") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("INSTYPE") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("INSID") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("MAIN") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("TYPEIN") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("REFERINHOSP") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("CAUSEIN") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("CHIEFCOMP").ToString.Replace("'", "\'").Replace("/", " ").Replace("|", " ") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("SERVPLACE") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("BTEMP") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("SBP") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("DBP") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("PR") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("RR") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("TYPEOUT") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("REFEROUTHOSP") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("CAUSEOUT") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("COST") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("PRICE") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("PAYPRICE") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("ACTUALPAY") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("D_UPDATE") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("WEIGHT") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("HEIGHT") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("WAIST") & "'," & _
                                                "'" & dts_db2.Tables(0).Rows(i).Item("CID") & "'," & _
                                                "'" & vUSERID & "'," & _
                                                                        "'2'," & _
                                                                        "'3','0'" & _
                                                                        "")
                        End If
                        ProgressBar_i = ProgressBar_i + 1
                        Label8.Text = "นำเข้าได้ " & ProgressBar_i & " รายการ"
                        Label8.Refresh()
                    Next
                End If
                ProgressBar1.Value = ((p + 1) * 100) / dts_sql.Tables(0).Rows.Count
                ProgressBar1.Refresh()
            Next
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

End Class
