' Copies chronic follow-up records from a PostgreSQL database, reached over ODBC through the DSN
' named PG, into the local m_chronicfu table. It first takes the newest D_UPDATE among local rows
' whose FILE_ID is '0' as a lower bound, then lists discharged visits whose discharge time falls
' between that bound and tmpUpdateTime. For each visit, a stored SQL template from l_script_43_p3
' is filled in with that visit's id and run against PostgreSQL. Each returned row is inserted, or
' replaces the local row with the same SEQ when its D_UPDATE is larger. A label and the progress
' bar report progress.
Option Strict Off
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports DPUruNet

Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the database name, host, port, user ID and password from the form's text boxes each
    ''' time it runs, so they must be filled in before it is called.
    ''' </summary>
    Private Sub CHRONICFU()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim Conn As Odbc.OdbcConnection
        Dim da As Odbc.OdbcDataAdapter
        Dim ds As DataSet
        Dim mySQL, connectionString As String
        Dim da2 As Odbc.OdbcDataAdapter
        Dim ds2 As DataSet
        Dim mySQL2, connectionString2 As String
        Dim Ncount As Integer = 0
        Dim dStart_Date As String
        Dim tmpUpdateTime2 As String
        dStart_Date = ""
        ' The upper bound is copied into a local so that the date-picker branch below can
        ' overwrite it without touching the form-level value.
        tmpUpdateTime2 = tmpUpdateTime

        ' Only rows this routine itself inserts carry FILE_ID '0', so the newest of them marks
        ' where the previous import stopped.
        Dim D_UPDATE_MAX As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_chronicfu", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If D_UPDATE_MAX.Tables(0).Rows.Count > 0 Then
            ' Assumes D_UPDATE starts with eight digits, e.g. "20240115103000" becomes
            ' "2024-01-15"; a shorter value makes Substring throw.
            dStart_Date = D_UPDATE_MAX.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 4) + "-" + D_UPDATE_MAX.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(4, 2) + "-" + D_UPDATE_MAX.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(6, 2)
        Else
            ' Fallback lower bound used when no imported row exists yet.
            dStart_Date = "00000000000000"
        End If

        Conn = New Odbc.OdbcConnection
        ds = New DataSet
        connectionString = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""

        mySQL = ""
        ' Keeps visits with status '3', both discharge flags '1', and a discharge time longer than
        ' 10 characters whose first four characters are not 'null'. It builds a sort key from the
        ' first four characters read as a number minus 543, followed by the rest of the text with
        ' dashes, commas and colons removed. That key is compared as text with both bounds, and
        ' GROUP BY returns each visit id once, under the alias DATE_SERV.
        mySQL = "SELECT t_visit.t_visit_id AS DATE_SERV FROM t_visit WHERE  t_visit.f_visit_status_id ='3' " + _
                "and t_visit.visit_money_discharge_status ='1' " + _
                "and t_visit.visit_doctor_discharge_status ='1' " + _
                "and length(visit_staff_doctor_discharge_date_time) > 10 " + _
                "and substr(t_visit.visit_staff_doctor_discharge_date_time,1,4) <> 'null' " + _
                "and (to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') >= '" + dStart_Date + "' and to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') <= '" + tmpUpdateTime2 + "')" + _
                " GROUP BY t_visit.t_visit_id"

        With Conn
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = connectionString
            .Open()
        End With

        ' The adapter is given the connection string, not Conn, so it opens and closes its own
        ' connection; Conn is only opened and then closed around it.
        da = New Odbc.OdbcDataAdapter(mySQL, connectionString)
        da.Fill(ds)
        Conn.Close()

        If ds.Tables(0).Rows.Count > 0 Then
            ProgressBar1.Value = 0
            For i = 0 To ds.Tables(0).Rows.Count - 1

                ' The clause is keyed on the visit id that the first query returned under the
                ' DATE_SERV alias.
                Dim vWHERE As String = " t_visit.t_visit_id = '" & ds.Tables(0).Rows(i)("DATE_SERV") & "'"
                Dim vSQL1 As String = ""
                Dim vSQL2 As String = ""
                Dim vSQL3 As String = ""
                Dim vD_UPDATE As String = ""

                ' The template row is read again on every visit. If no CHRONICFU row exists, all
                ' three parts stay empty and the built statement is just "SELECT  FROM  WHERE ".
                Dim ds_l_script As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'CHRONICFU' ")
                If ds_l_script.Tables(0).Rows.Count > 0 Then
                    vSQL1 = ds_l_script.Tables(0).Rows(0)("SQL1")
                    vSQL2 = ds_l_script.Tables(0).Rows(0)("SQl2")
                    vSQL3 = ds_l_script.Tables(0).Rows(0)("SQl3")
                    vD_UPDATE = ds_l_script.Tables(0).Rows(0)("D_UPDATE")
                End If

                If chkDate.Checked = True Then
                    ' The picker date is reformatted as yyyyMMdd and 543 is subtracted from its
                    ' year, e.g. "25670301" gives "2024-03-01".
                    dStart_Date = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" + DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) + "-" + DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
                    tmpUpdateTime2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" + DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) + "-" + DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
                End If

                ds2 = New DataSet
                connectionString2 = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""
                mySQL2 = ""
                ' Every '#' in each of the three template parts becomes the visit clause, e.g. a
                ' part "#" becomes " t_visit.t_visit_id = '123'".
                mySQL2 = "SELECT " & vSQL1.Replace("#", vWHERE) & " FROM " & vSQL2.Replace("#", vWHERE) & " WHERE " & vSQL3.Replace("#", vWHERE) & ""
                With Conn
                    If .State = ConnectionState.Open Then .Close()
                    .ConnectionString = connectionString2
                    .Open()
                End With
                da2 = New Odbc.OdbcDataAdapter(mySQL2, connectionString2)
                da2.Fill(ds2)
                Conn.Close()

                ' The template's result must expose the columns SEQ, D_UPDATE, PID, DATE_SERV,
                ' WEIGHT, HEIGHT, WAIST_CM, SBP, DBP, FOOT, RETINA, PROVIDER and CID, because they
                ' are read by name below.
                If ds2.Tables(0).Rows.Count > 0 Then
                    For ii = 0 To ds2.Tables(0).Rows.Count - 1
                        Dim vSEQ As Object = ds2.Tables(0).Rows(ii)("SEQ")
                        Dim vD_UPDATE_CHECK As Object = ds2.Tables(0).Rows(ii)("D_UPDATE")


                        ' Duplicates are detected by SEQ alone, without regard to HOSPCODE or PID.
                        Dim vSQLCheckDup As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ,D_UPDATE", " m_chronicfu", " WHERE SEQ = '" & vSEQ & "' ")
                        If vSQLCheckDup.Tables(0).Rows.Count > 0 Then
                            ' With Option Strict Off this comparison is late-bound on the two
                            ' column values. A stored row is replaced only when the incoming
                            ' D_UPDATE is larger; an equal or smaller one is left untouched. Both
                            ' insert paths write STATUS_AF '2', MYDATA '3' and FILE_ID '0', and
                            ' that FILE_ID lets the next run's starting-bound query find these
                            ' rows.
                            If vSQLCheckDup.Tables(0).Rows(0)("D_UPDATE") < vD_UPDATE_CHECK Then
                                'ลบก่อน
                                ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_chronicfu", " WHERE SEQ = '" & vSEQ & "' ")
                                'Insert ข้อมูลใส่
                                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("  m_chronicfu (HOSPCODE,PID,SEQ,DATE_SERV,WEIGHT,HEIGHT,WAIST_CM,SBP,DBP,FOOT,RETINA,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "" + _
                                    "'" & ModVariable.vHcode & "','" & ds2.Tables(0).Rows(ii)("PID") & "'," + _
                                    "'" & ds2.Tables(0).Rows(ii)("SEQ") & "'," + _
                                    "'" & ds2.Tables(0).Rows(ii)("DATE_SERV") & "'," + _
                                    "'" & ds2.Tables(0).Rows(ii)("WEIGHT") & "'," + _
                                    "'" & ds2.Tables(0).Rows(ii)("HEIGHT") & "'," + _
                                    "'" & ds2.Tables(0).Rows(ii)("WAIST_CM") & "'," + _
                                    "'" & ds2.Tables(0).Rows(ii)("SBP") & "'," + _
                                    "'" & ds2.Tables(0).Rows(ii)("DBP") & "'," + _
                                    "'" & ds2.Tables(0).Rows(ii)("FOOT") & "'," + _
                                    "'" & ds2.Tables(0).Rows(ii)("RETINA") & "'," + _
                                    "'" & ds2.Tables(0).Rows(ii)("PROVIDER") & "'," + _
                                    "'" & ds2.Tables(0).Rows(ii)("D_UPDATE") & "'," + _
                                    "'" & ds2.Tables(0).Rows(ii)("CID") & "'," + _
                                    "'" & ModVariable.vUSERID & "'," + _
                                    "'2'," + _
                                    "'3','0' " _
                                    & "")
                            End If
                        Else
                            'Insert ข้อมูลใส่
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("  m_chronicfu (HOSPCODE,PID,SEQ,DATE_SERV,WEIGHT,HEIGHT,WAIST_CM,SBP,DBP,FOOT,RETINA,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "" + _
                                "'" & ModVariable.vHcode & "','" & ds2.Tables(0).Rows(ii)("PID") & "'," + _
                                "'" & ds2.Tables(0).Rows(ii)("SEQ") & "'," + _
                                "'" & ds2.Tables(0).Rows(ii)("DATE_SERV") & "'," + _
                                "'" & ds2.Tables(0).Rows(ii)("WEIGHT") & "'," + _
                                "'" & ds2.Tables(0).Rows(ii)("HEIGHT") & "'," + _
                                "'" & ds2.Tables(0).Rows(ii)("WAIST_CM") & "'," + _
                                "'" & ds2.Tables(0).Rows(ii)("SBP") & "'," + _
                                "'" & ds2.Tables(0).Rows(ii)("DBP") & "'," + _
                                "'" & ds2.Tables(0).Rows(ii)("FOOT") & "'," + _
                                "'" & ds2.Tables(0).Rows(ii)("RETINA") & "'," + _
                                "'" & ds2.Tables(0).Rows(ii)("PROVIDER") & "'," + _
                                "'" & ds2.Tables(0).Rows(ii)("D_UPDATE") & "'," + _
                                "'" & ds2.Tables(0).Rows(ii)("CID") & "'," + _
                                "'" & ModVariable.vUSERID & "'," + _
                                "'2'," + _
                                "'3','0' " _
                                & "")
                        End If

                        ' Counts every fetched row, including those skipped because the stored
                        ' copy was not older, so the label can overstate how many rows were
                        ' written.
                        Ncount = Ncount + 1
                        Label8.Text = "นำเข้าได้ " & Ncount & " รายการ"
                        Label8.Refresh()

                    Next
                End If

                ' Progress is the share of visits processed, e.g. after the second of four visits
                ' (2 * 100 / 4) = 50.
                ProgressBar1.Value = ((i + 1) * 100 / ds.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next
        End If

        ' Restores the normal cursor only on a normal finish; an exception earlier leaves the wait
        ' cursor set.
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
End Class
