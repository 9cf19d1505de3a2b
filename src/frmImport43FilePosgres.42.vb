' Pulls inpatient drug rows from a PostgreSQL hospital database through an ODBC DSN and merges
' them into the local m_drug_ipd table. DRUG_IPD first sets a time window. The lower bound is the
' newest stored D_UPDATE among rows with FILE_ID '0', unless the two date pickers override it. It
' then lists discharged visits in that window, grouped by month on a first run and by visit
' otherwise. For each group it fills a SQL template from l_script_43_p3, runs it, and inserts each
' row or replaces it when newer, using SqlLiteral to escape values spliced into the local SQL
' text. A final pass sets FLAG_AN on rows whose AN matches m_admission.
Imports System.Drawing.Imaging

Imports System.Data
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Data.Common
Imports MySql.Data.MySqlClient
Imports System.Math
Imports System
Imports System.Text.RegularExpressions


Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns a fetched column value into text for a quoted SQL literal: Nothing and DBNull both
    ''' become an empty string, so a null source value is stored as '' rather than NULL; anything
    ''' else is escaped with MySqlHelper.EscapeString, and the caller supplies the surrounding
    ''' quotes.
    ''' </summary>
    Private Function SqlLiteral(ByVal v As Object) As String
        If v Is Nothing OrElse IsDBNull(v) Then Return ""
        Return MySqlHelper.EscapeString(CStr(v))
    End Function

    ''' <summary>
    ''' Runs one whole import on the UI thread, so the labels and progress bar are refreshed by hand
    ''' inside the loops to show progress while it works.
    ''' </summary>
    Private Sub DRUG_IPD()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim TableName As String = ""
        Dim FILE_Name As String = "DRUG_IPD"
        Dim Fields_Name As String = ""

        Dim objMySQLConnect As OdbcConnection
        Dim dataMySQLAdapter As OdbcDataAdapter
        Dim dataMySQLSet As DataSet

        Dim pConnectionString As String = ""
        Dim nrow As Integer = 0

        Dim SqlCommand As String = ""
        Dim D_Update As String = ""
        ' The upper bound of the window defaults to the form's tmpUpdateTime and is replaced only
        ' when the date range checkbox is ticked.
        Dim tUpdateTime As String = tmpUpdateTime

        ' Only rows written with FILE_ID '0' count toward the watermark, which is the value both
        ' insert branches below write, so each run resumes after the newest D_UPDATE that earlier
        ' runs imported.
        Dim dsSetD As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_drug_ipd ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If dsSetD.Tables(0).Rows.Count > 0 Then
            ' Reads the first eight characters as yyyyMMdd and rebuilds them as yyyy-MM-dd, so the
            ' stored D_UPDATE must be at least eight characters long or Substring throws.
            D_Update = dsSetD.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 4) & "-" & dsSetD.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(4, 2) & "-" & dsSetD.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(6, 2)
        Else
            ' This sentinel marks an empty table and later selects the month-grouped first query;
            ' as text it sorts no later than any timestamp beginning with a digit, so the lower
            ' bound then lets through every discharge up to tUpdateTime.
            D_Update = "00000000000000"
        End If

        If chkDate.Checked = True Then
            ' Subtracts 543 from the picker's year, so a picker year of 2567 becomes 2024, and
            ' puts dashes back in the yyyyMMdd form. A range set here is never the sentinel, so
            ' the per-visit query is always used.
            D_Update = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
            tUpdateTime = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
        End If

        objMySQLConnect = New OdbcConnection
        dataMySQLSet = New DataSet

        ' The DSN named PG supplies the driver, while the database, host, port and credentials
        ' typed on the form are added to the string.
        pConnectionString = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""

        If D_Update = "00000000000000" Then
            ' On a first run the source visits are grouped by the first seven characters of the
            ' doctor discharge timestamp, giving one key per month and far fewer template queries.
            ' Both branches keep only rows that satisfy the same status checks and have a
            ' discharge timestamp longer than ten characters. In both, the timestamp is rebuilt as
            ' text with 543 taken off its year and its dashes, commas and colons removed, then
            ' compared as text with D_Update and tUpdateTime.
            SqlCommand = "SELECT SUBSTRING(visit_staff_doctor_discharge_date_time,1,7) AS DATE_SERV FROM t_visit WHERE  t_visit.f_visit_status_id ='3' and t_visit.visit_money_discharge_status ='1' and t_visit.visit_doctor_discharge_status ='1' and length(visit_staff_doctor_discharge_date_time) > 10 and substr(t_visit.visit_begin_admit_date_time,1,4) <> '' " & _
                " and (to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') >= '" & D_Update & "' and to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') <= '" & tUpdateTime & "') GROUP BY SUBSTRING(visit_staff_doctor_discharge_date_time,1,7)"
        Else
            ' On later runs each qualifying visit becomes its own key, so the template below runs
            ' once per visit id.
            SqlCommand = "SELECT t_visit.t_visit_id  AS DATE_SERV FROM t_visit WHERE  t_visit.f_visit_status_id ='3' and t_visit.visit_money_discharge_status ='1' and t_visit.visit_doctor_discharge_status ='1' and length(visit_staff_doctor_discharge_date_time) > 10 and substr(t_visit.visit_begin_admit_date_time,1,4) <> '' " & _
                " and (to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') >= '" & D_Update & "' and to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') <= '" & tUpdateTime & "') GROUP BY t_visit.t_visit_id  "
        End If

        With objMySQLConnect
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = pConnectionString
            .Open()
        End With

        ' This adapter is built from the connection string rather than from objMySQLConnect, so
        ' Fill opens and closes a connection of its own.
        dataMySQLAdapter = New OdbcDataAdapter(SqlCommand, pConnectionString)
        dataMySQLAdapter.Fill(dataMySQLSet)

        objMySQLConnect.Close()

        If dataMySQLSet.Tables(0).Rows.Count > 0 Then

            ProgressBar1.Value = 0
            For i = 0 To dataMySQLSet.Tables(0).Rows.Count - 1

                Dim tStrSearch1 As String = dataMySQLSet.Tables(0).Rows(i).Item("DATE_SERV")
                ' Month keys and visit ids are told apart only by length: a key of exactly seven
                ' characters becomes a month filter, and anything else is matched as a t_visit_id.
                If tStrSearch1.Length = 7 Then
                    tStrSearch1 = "  SUBSTRING(t_visit.visit_staff_doctor_discharge_date_time,1,7) = '" & tStrSearch1.Replace("'", "''") & "'"
                Else
                    tStrSearch1 = "  t_visit.t_visit_id  = '" & tStrSearch1.Replace("'", "''") & "'"
                End If

                Dim tSQL1 As String = ""
                Dim tSQL2 As String = ""
                Dim tSQL3 As String = ""
                Dim tD_Update As String = ""


                ' Read again for every key. If no DRUG_IPD row exists, all three parts stay empty
                ' and the composed statement has no select list, FROM source or condition.
                Dim tSQLFmTb As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'DRUG_IPD' ")
                If tSQLFmTb.Tables(0).Rows.Count > 0 Then
                    tSQL1 = tSQLFmTb.Tables(0).Rows(0).Item("SQL1")
                    tSQL2 = tSQLFmTb.Tables(0).Rows(0).Item("SQl2")
                    tSQL3 = tSQLFmTb.Tables(0).Rows(0).Item("SQl3")
                End If

                Dim dataMySQLSet2 As New DataSet 'ชุด 2
                pConnectionString = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""
                Dim SqlCommand2 As String = ""
                ' Every # in the select list, the FROM part and the WHERE part is replaced with
                ' the filter for the current key. The template's columns must include AN, DNAME,
                ' DIDSTD, DATESTART, WARDSTAY, D_UPDATE and the other fields read below, or Item
                ' throws.
                SqlCommand2 = "SELECT " & tSQL1.Replace("#", tStrSearch1) & " FROM " & tSQL2.Replace("#", tStrSearch1) & " WHERE " & tSQL3.Replace("#", tStrSearch1) & ""
                With objMySQLConnect
                    If .State = ConnectionState.Open Then .Close()
                    .ConnectionString = pConnectionString
                    .Open()
                End With

                dataMySQLAdapter = New OdbcDataAdapter(SqlCommand2, pConnectionString)

                dataMySQLAdapter.Fill(dataMySQLSet2)

                objMySQLConnect.Close()

                If dataMySQLSet2.Tables(0).Rows.Count > 0 Then
                    For z = 0 To dataMySQLSet2.Tables(0).Rows.Count - 1

                        Dim tAN As Object = dataMySQLSet2.Tables(0).Rows(z).Item("AN")
                        Dim DNAME As String = ""
                        ' DNAME and DIDSTD are turned into empty strings when null, so the lookup
                        ' and insert compare and store '' for them.
                        If IsDBNull(dataMySQLSet2.Tables(0).Rows(z).Item("DNAME")) = False Then
                            DNAME = dataMySQLSet2.Tables(0).Rows(z).Item("DNAME")
                        Else
                            DNAME = ""
                        End If
                        Dim DIDSTD As String = ""
                        If IsDBNull(dataMySQLSet2.Tables(0).Rows(z).Item("DIDSTD")) = False Then
                            DIDSTD = dataMySQLSet2.Tables(0).Rows(z).Item("DIDSTD")
                        Else
                            DIDSTD = ""
                        End If
                        Dim DATESTART As Object = dataMySQLSet2.Tables(0).Rows(z).Item("DATESTART")
                        Dim WARDSTAY As Object = dataMySQLSet2.Tables(0).Rows(z).Item("WARDSTAY")
                        Dim D_Update_Temp As Object = dataMySQLSet2.Tables(0).Rows(z).Item("D_UPDATE")

                        ' A drug row is identified locally by AN, DNAME, DATESTART and WARDSTAY
                        ' together; these four values decide whether the incoming row is new or
                        ' replaces an existing one.
                        Dim dsBp As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("AN,D_UPDATE", "m_drug_ipd", " WHERE AN = '" & SqlLiteral(tAN) & "' AND DNAME = '" & SqlLiteral(DNAME) & "' AND DATESTART = '" & SqlLiteral(DATESTART) & "' AND WARDSTAY = '" & SqlLiteral(WARDSTAY) & "' ")
                        If dsBp.Tables(0).Rows.Count > 0 Then
                            ' The stored row is replaced only when its D_UPDATE is older than the
                            ' incoming one; an equal or newer stored row is left as it is.
                            If dsBp.Tables(0).Rows(0).Item("D_UPDATE") < D_Update_Temp Then
                                '                                        HOSPCODE,PID,AN,DATETIME_ADMIT,WARDSTAY,TYPEDRUG,DIDSTD,DNAME,DATESTART,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PAYPRICE,TMTCODE,NED_REASON,DRUGID,PROVIDER,POSTDATE,SENDDATE,D_UPDATE,CID,DRUG_DOSE,RJECT_ID,USER_REC,STATUS_AF,MYDATA,FILE_ID,FLAG_DID,CHARGEITEM
                                ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_drug_ipd", " WHERE AN = '" & SqlLiteral(tAN) & "' AND DNAME = '" & SqlLiteral(DNAME) & "' AND DATESTART = '" & SqlLiteral(DATESTART) & "' AND WARDSTAY = '" & SqlLiteral(WARDSTAY) & "' ")
                                ' Delete and re-insert stand in for an update. PAYPRICE, TMTCODE,
                                ' NED_REASON and DRUGID are written empty, and USER_REC gets the
                                ' current user. STATUS_AF, MYDATA, FILE_ID, FLAG_DID and
                                ' CHARGEITEM take the fixed values '2', '3', '0', '' and ''. That
                                ' FILE_ID '0' is what makes these rows count for the next run's
                                ' watermark.
                                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_drug_ipd (HOSPCODE,PID,AN,DATETIME_ADMIT,WARDSTAY,TYPEDRUG,DIDSTD,DNAME,DATESTART,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PAYPRICE,TMTCODE,NED_REASON,DRUGID,PROVIDER,D_UPDATE,CID,DRUG_DOSE,USER_REC,STATUS_AF,MYDATA,FILE_ID,FLAG_DID,CHARGEITEM)",
                                                          "'" & ModVariable.vHcode & "','" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("PID")) & "'," & _
                                                          "'" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("AN")) & "'," & _
                                                          "'" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("DATETIME_ADMIT")) & "'," & _
                                                          "'" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("WARDSTAY")) & "'," & _
                                                          "'" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("TYPEDRUG")) & "'," & _
                                                          "'" & SqlLiteral(DIDSTD) & "'," & _
                                                          "'" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("DNAME")) & "'," & _
                                                          "'" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("DATESTART")) & "'," & _
                                                          "'" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("AMOUNT")) & "'," & _
                                                          "'" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("UNIT")) & "'," & _
                                                          "'" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("UNIT_PACKING")) & "'," & _
                                                          "'" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("DRUGPRICE")) & "'," & _
                                                          "'" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("DRUGCOST")) & "'," & _
                                                          "'','','','',"  & _
                                                          "'" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("PROVIDER")) & "'," & _
                                                          "'" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("D_UPDATE")) & "'," & _
                                                          "'" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("CID")) & "'," & _
                                                          "'" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("DRUG_DOSE")) & "'," & _
                                                           "'" & ModVariable.vUSERID & "','2','3','0', '', ''")
                            End If
                        Else
                            ' A key not yet stored is inserted with the same column list and the
                            ' same fixed values as the replacement branch.
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_drug_ipd (HOSPCODE,PID,AN,DATETIME_ADMIT,WARDSTAY,TYPEDRUG,DIDSTD,DNAME,DATESTART,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PAYPRICE,TMTCODE,NED_REASON,DRUGID,PROVIDER,D_UPDATE,CID,DRUG_DOSE,USER_REC,STATUS_AF,MYDATA,FILE_ID,FLAG_DID,CHARGEITEM)",
                                                          "'" & ModVariable.vHcode & "','" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("PID")) & "'," & _
                                                          "'" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("AN")) & "'," & _
                                                          "'" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("DATETIME_ADMIT")) & "'," & _
                                                          "'" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("WARDSTAY")) & "'," & _
                                                          "'" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("TYPEDRUG")) & "'," & _
                                                          "'" & SqlLiteral(DIDSTD) & "'," & _
                                                          "'" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("DNAME")) & "'," & _
                                                          "'" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("DATESTART")) & "'," & _
                                                          "'" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("AMOUNT")) & "'," & _
                                                          "'" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("UNIT")) & "'," & _
                                                          "'" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("UNIT_PACKING")) & "'," & _
                                                          "'" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("DRUGPRICE")) & "'," & _
                                                          "'" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("DRUGCOST")) & "'," & _
                                                          "'','','','',"  & _
                                                          "'" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("PROVIDER")) & "'," & _
                                                          "'" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("D_UPDATE")) & "'," & _
                                                          "'" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("CID")) & "'," & _
                                                          "'" & SqlLiteral(dataMySQLSet2.Tables(0).Rows(z).Item("DRUG_DOSE")) & "'," & _
                                                           "'" & ModVariable.vUSERID & "','2','3','0', '', ''")
                        End If
                        ' Counts every source row handled, including those left unchanged because
                        ' the stored copy was not older.
                        nrow += 1

                        Label8.Text = "นำเข้าได้ " & CInt(nrow) & " รายการ"
                        Label8.Refresh()
                    Next
                End If

                ' Progress follows groups, not rows: with three keys it moves to 33, 67 and then
                ' 100, because CInt rounds 33.33 and 66.67.
                ProgressBar1.Value = CInt(((i + 1) * 100) / dataMySQLSet.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next
        End If

        'UPDATE เพื่อ Map ให้แน่ใจอีกรอบ UPDATE รพ.มัก Error
        Dim dsUpFlagS_S As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", " m_drug_ipd ", " WHERE IFNULL(FLAG_AN,'') = '' ")
        ' Checks every m_drug_ipd row with an empty FLAG_AN, not only those imported in this run,
        ' and sets the flag through a join on AN with m_admission. A row with no matching
        ' admission keeps its empty flag and is checked again on the next run.
        If dsUpFlagS_S.Tables(0).Rows.Count > 0 Then
            ProgressBar1.Value = 0
            For n = 0 To dsUpFlagS_S.Tables(0).Rows.Count - 1
                Dim tRowid4 As String = dsUpFlagS_S.Tables(0).Rows(n).Item("ROWID")
                ' The join limits the update to a row whose AN exists in m_admission, and the
                ' ROWID condition limits it to the one row selected for this pass.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_admission A JOIN m_drug_ipd B ON(A.AN = B.AN) ", " FLAG_AN = '1' ", " B.ROWID = '" & tRowid4 & "' ")
                ProgressBar1.Value = CInt(((n + 1) * 100) / dsUpFlagS_S.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next
        End If

        ' Puts back the normal cursor once both the import and the flagging pass are done.
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

End Class
