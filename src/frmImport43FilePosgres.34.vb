' Imports appointment records from a PostgreSQL database, reached through an ODBC data source
' named PG, into the local m_appointment table. APPOINTMENT first picks a date window and then
' lists source segments inside it. Each segment is either a month of visits or a single visit. For
' each segment it runs a query assembled from the stored l_script_43_p3 row for APPOINTMENT, then
' inserts new appointments or replaces older ones. It reports a running count in Label8 and
' progress in ProgressBar1.
Imports System.Data.Odbc
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Text.RegularExpressions

Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

#Region "Variable"

#End Region

#Region "Appointment"
    ''' <summary>
    ''' Runs the whole import on the UI thread. The labels and progress bar are redrawn by explicit
    ''' Refresh calls, because no message loop runs while the loop is busy.
    ''' </summary>
    Private Sub APPOINTMENT()
        Cursor.Current = Cursors.WaitCursor
        Dim objPG1 As OdbcConnection
        Dim dspg1 As DataSet
        Dim strSQL, connSTR As String
        Dim adpt1 As OdbcDataAdapter
        Dim queryStr As String
        Dim dsQuery As DataSet
        Dim i As Integer
        Dim dsTmp2 As DataSet
        Dim j As Integer
        Dim Intloop1 As Integer = 0
        Dim tmpTime_Serv As String = ""
        ' The upper bound of the window defaults to tmpUpdateTime and is replaced only when
        ' chkDate is ticked.
        Dim LNewDate1 As String = tmpUpdateTime

        ' Rows written by this routine carry FILE_ID '0', so this query resumes from the newest
        ' D_UPDATE that a previous run stored.
        dsQuery = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", "m_appointment", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If dsQuery.Tables(0).Rows.Count > 0 Then
            ' Takes the first eight characters of D_UPDATE as yyyyMMdd and rebuilds them as a
            ' dashed date, for example "20240115103000" becomes "2024-01-15".
            tmpTime_Serv = dsQuery.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 4) & "-" & dsQuery.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(4, 2) & "-" & dsQuery.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(6, 2)
        Else
            tmpTime_Serv = "00000000000000"
        End If

        If chkDate.Checked = True Then
            ' The picker values override the stored lower bound. Each year has 543 subtracted, so
            ' a picked date of 2567-03-05 yields "2024-03-05".
            tmpTime_Serv = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
            LNewDate1 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
        End If
        '---------------------------------------------------------------------------------
        objPG1 = New System.Data.Odbc.OdbcConnection
        dspg1 = New DataSet
        connSTR = "Dsn=PG;database=" & txtDatabaseName.Text & _
        ";server=" & txtHost.Text & _
        ";port=" & txtPort.Text & _
        ";uid=" & txtUserID.Text & _
        ";pwd=" & txtPassword.Text & ""
        strSQL = ""

        ' On a first import the visits are grouped by the first seven characters of
        ' visit_begin_visit_time. For example, "2024-03" gives one segment per month. Otherwise
        ' each qualifying visit id is its own segment.
        If tmpTime_Serv = "00000000000000" Then
            ' Only visits with status 3 and with both the money and doctor discharge flags set
            ' count. The discharge timestamp is rebuilt as text with 543 subtracted from its year
            ' and '-', ',' and ':' removed. It is then compared as a string against the two
            ' bounds.
            strSQL = "SELECT SUBSTRING(t_visit.visit_begin_visit_time,1,7) AS DATE_SERV " & _
                     "FROM t_visit " & _
                     "WHERE  t_visit.f_visit_status_id ='3' and t_visit.visit_money_discharge_status ='1' and t_visit.visit_doctor_discharge_status ='1' and length(visit_staff_doctor_discharge_date_time) > 10 and substr(t_visit.visit_staff_doctor_discharge_date_time,1,4) <> 'null' and (to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') >= '" & tmpTime_Serv & "' and to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') <= '" & LNewDate1 & "') GROUP BY SUBSTRING(t_visit.visit_begin_visit_time,1,7)"
        Else
            strSQL = "SELECT t_visit.t_visit_id AS DATE_SERV " & _
                     "FROM t_visit " & _
                     "WHERE  t_visit.f_visit_status_id ='3' and t_visit.visit_money_discharge_status ='1' and t_visit.visit_doctor_discharge_status ='1' and length(visit_staff_doctor_discharge_date_time) > 10 and substr(t_visit.visit_staff_doctor_discharge_date_time,1,4) <> 'null' and (to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') >= '" & tmpTime_Serv & "' and to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') <= '" & LNewDate1 & "') GROUP BY t_visit.t_visit_id "
        End If

        With objPG1
            If .State = ConnectionState.Open Then
                Call .Close()
            End If
            .ConnectionString = connSTR
            Call .Open()
        End With

        ' Fill opens and closes its own connection from connSTR, so it does not depend on objPG1
        ' staying open.
        adpt1 = New OdbcDataAdapter(strSQL, connSTR)
        adpt1.Fill(dspg1)
        Call objPG1.Close()

        ' With no segments the routine only restores the cursor, and the progress bar keeps its
        ' earlier value.
        If dspg1.Tables(0).Rows.Count > 0 Then
            ProgressBar1.Value = 0
            For i = 0 To dspg1.Tables(0).Rows.Count - 1
                Dim tmpseg_id1 As String
                Dim tmpAUTOCODE1 As String
                Dim tmpOPType1 As String
                Dim tmpD_UPDATE1 As String
                Dim tmpSEQ As String
                Dim tmpCLINIC As Object
                Dim tmpAPDATE As Object
                Dim tmpAPTYPE As Object
                tmpseg_id1 = dspg1.Tables(0).Rows(i).Item("DATE_SERV")
                tmpAUTOCODE1 = ""
                tmpOPType1 = ""
                tmpD_UPDATE1 = ""
                Dim tmpDateTime1 As String = ""
                ' The key length chooses the filter. A seven-character key is treated as a month
                ' prefix, and anything else is treated as a visit id.
                If tmpseg_id1.Length = 7 Then
                    tmpseg_id1 = " SUBSTRING(t_visit.visit_begin_visit_time,1,7) = '" & tmpseg_id1 & "'"
                Else
                    tmpseg_id1 = " t_visit.t_visit_id = '" & tmpseg_id1 & "'"
                End If

                '-----------------l_script_43_p3-----------------------
                dsTmp2 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'APPOINTMENT' ")
                If dsTmp2.Tables(0).Rows.Count > 0 Then
                    tmpAUTOCODE1 = dsTmp2.Tables(0).Rows(0).Item("SQL1")
                    tmpOPType1 = dsTmp2.Tables(0).Rows(0).Item("SQl2")
                    tmpD_UPDATE1 = dsTmp2.Tables(0).Rows(0).Item("SQl3")
                    tmpDateTime1 = dsTmp2.Tables(0).Rows(0).Item("D_UPDATE")
                End If
                '------------------------------------------------------

                Dim ds As DataSet
                Dim adp As OdbcDataAdapter
                ' Run the query
                ds = New DataSet
                connSTR = "Dsn=PG;database=" & txtDatabaseName.Text & _
                ";server=" & txtHost.Text & _
                ";port=" & txtPort.Text & _
                ";uid=" & txtUserID.Text & _
                ";pwd=" & txtPassword.Text & ""
                ' Every '#' in the WHERE template is replaced by the segment filter built above,
                ' so the template must contain that marker to limit the rows.
                strSQL = "SELECT " & tmpAUTOCODE1 & " FROM " & tmpOPType1 & " WHERE " & tmpD_UPDATE1.Replace("#", tmpseg_id1) & "  "

                With objPG1
                    If .State = ConnectionState.Open Then
                        Call .Close()
                    End If
                    .ConnectionString = connSTR
                    Call .Open()
                End With

                adp = New OdbcDataAdapter(strSQL, connSTR)
                adp.Fill(ds)
                Call objPG1.Close()
                If ds.Tables(0).Rows.Count > 0 Then
                    For j = 0 To ds.Tables(0).Rows.Count - 1
                        Dim AN1 As Object
                        ' The script's select list must return the columns SEQ, CLINIC, APDATE,
                        ' APTYPE, D_UPDATE, PID, AN, DATE_SERV, APDIAG, PROVIDER and CID. A
                        ' missing one throws at the first row.
                        AN1 = ds.Tables(0).Rows(j).Item("SEQ")
                        tmpCLINIC = ds.Tables(0).Rows(j).Item("CLINIC")
                        tmpAPDATE = ds.Tables(0).Rows(j).Item("APDATE")
                        tmpAPTYPE = ds.Tables(0).Rows(j).Item("APTYPE")
                        Dim tmpD_UPDATE As Object
                        tmpD_UPDATE = ds.Tables(0).Rows(j).Item("D_UPDATE")

                        'ส่วนการเปรียบเทียบ ข้อมูล
                        Dim dt9 As DataSet = Nothing
                        ' An appointment is identified by SEQ, CLINIC, APDATE and APTYPE together.
                        ' Only the first matching local row is checked.
                        dt9 = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ,D_UPDATE", " m_appointment ", " WHERE SEQ = '" & AN1 & "' AND CLINIC = '" & tmpCLINIC & "' AND APDATE = '" & tmpAPDATE & "' AND APTYPE = '" & tmpAPTYPE & "' ")
                        If dt9.Tables(0).Rows.Count > 0 Then
                            ' Late-bound comparison of the two D_UPDATE values. The local row is
                            ' replaced only when it is strictly older. When it is equal or newer,
                            ' the source row is skipped.
                            If dt9.Tables(0).Rows(0).Item("D_UPDATE") < tmpD_UPDATE Then
                                ' Deleting before inserting keeps one row per key instead of
                                ' adding a duplicate next to the stale one.
                                ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_appointment", " WHERE SEQ = '" & AN1 & "' AND CLINIC = '" & tmpCLINIC & "' AND APDATE = '" & tmpAPDATE & "' AND APTYPE = '" & tmpAPTYPE & "' ")

                                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_appointment (HOSPCODE,PID,AN,SEQ,DATE_SERV,CLINIC,APDATE,APTYPE,APDIAG,PROVIDER,D_UPDATE,TIME_SERV,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & vHcode & "','" & ds.Tables(0).Rows(j).Item("PID") & "'," & "'" & ds.Tables(0).Rows(j).Item("AN") & "'," & "'" & ds.Tables(0).Rows(j).Item("SEQ") & "'," & "'" & ds.Tables(0).Rows(j).Item("DATE_SERV") & "'," & "'" & ds.Tables(0).Rows(j).Item("CLINIC") & "'," & "'" & ds.Tables(0).Rows(j).Item("APDATE") & "'," & "'" & ds.Tables(0).Rows(j).Item("APTYPE") & "'," & "'" & ds.Tables(0).Rows(j).Item("APDIAG") & "'," & "'" & ds.Tables(0).Rows(j).Item("PROVIDER") & "'," & "'" & ds.Tables(0).Rows(j).Item("D_UPDATE") & "'," & "''," & "'" & ds.Tables(0).Rows(j).Item("CID") & "'," & "'" & vUSERID & "','2'," & "'3','0' " & "")
                            End If
                        Else
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_appointment (HOSPCODE,PID,AN,SEQ,DATE_SERV,CLINIC,APDATE,APTYPE,APDIAG,PROVIDER,D_UPDATE,TIME_SERV,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & vHcode & "','" & ds.Tables(0).Rows(j).Item("PID") & "'," & "'" & ds.Tables(0).Rows(j).Item("AN") & "'," & "'" & ds.Tables(0).Rows(j).Item("SEQ") & "'," & "'" & ds.Tables(0).Rows(j).Item("DATE_SERV") & "'," & "'" & ds.Tables(0).Rows(j).Item("CLINIC") & "'," & "'" & ds.Tables(0).Rows(j).Item("APDATE") & "'," & "'" & ds.Tables(0).Rows(j).Item("APTYPE") & "'," & "'" & ds.Tables(0).Rows(j).Item("APDIAG") & "'," & "'" & ds.Tables(0).Rows(j).Item("PROVIDER") & "'," & "'" & ds.Tables(0).Rows(j).Item("D_UPDATE") & "'," & "''," & "'" & ds.Tables(0).Rows(j).Item("CID") & "'," & "'" & vUSERID & "','2'," & "'3','0' " & "")
                        End If

                        ' The counter rises for every source row, including those skipped as not
                        ' newer, so it counts rows examined rather than rows written.
                        Intloop1 += 1
                        Label8.Text = "นำเข้าได้ " & Intloop1 & " รายการ"
                        Call Label8.Refresh()
                    Next
                End If

                ' Progress advances once per segment. With four segments it reads 25, 50, 75 and
                ' then 100.
                ProgressBar1.Value = CInt(((i + 1) * 100) / dspg1.Tables(0).Rows.Count)
                Call ProgressBar1.Refresh()
            Next
        End If

        ' Restores the normal cursor once every segment has been processed.
        Cursor.Current = Cursors.Default
    End Sub
#End Region
End Class
