' Copies lab follow-up rows from a PostgreSQL visit database, reached over ODBC, into the local
' m_labfu table. LABFU1 first finds the newest D_UPDATE already imported (rows with FILE_ID '0').
' It uses that date as the lower bound of a discharge-time window and lists the matching visits,
' or visit months when nothing has been imported yet. For each listed key it runs two stored query
' scripts, LABFU1 and LABFU2, read from l_script_43_p3. Each returned row is inserted, or replaces
' an older local copy with the same SEQ and LABTEST, while a label and the progress bar report the
' running count.
Imports FenvaTro.ClsBusinessEntity
Imports FenvaTro.ClsBusiness
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Math
Imports WebCam_Capture
Imports System.Data.Odbc

Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole import on the UI thread, so the Refresh calls on Label8 and ProgressBar1 are
    ''' what keep the counters visible during the loops. It relies on the form fields tmpUpdateTime,
    ''' vHcode and vUSERID and on the connection text boxes.
    ''' </summary>
    Private Sub LABFU1()
        ' The wait cursor is restored at the very end of the method.
        Cursor.Current = Cursors.WaitCursor
        Dim k As Integer
        Dim vTSQL, vTConnstr As String
        Dim cNum As Integer = 0
        Dim vTTimex As String = ""


        ' The upper bound of the discharge window, passed as the second positional parameter of
        ' the visit query.
        Dim vTDate As String = tmpUpdateTime
        ' Rows written by this import carry FILE_ID '0', so this picks the latest D_UPDATE from
        ' earlier runs as the incremental starting point.
        Dim audApply As DataSet = Lc_Business.SELECT_TABLE("D_UPDATE", " m_labfu ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If audApply.Tables(0).Rows.Count > 0 Then
            ' Turns the leading yyyyMMdd of D_UPDATE into a dashed date, e.g. "20230315..."
            ' becomes "2023-03-15"; a value shorter than eight characters would make Substring
            ' throw.
            vTTimex = audApply.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 4) & "-" & audApply.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(4, 2) & "-" & audApply.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(6, 2)
        Else
            ' Sentinel meaning nothing has been imported yet; later checks compare against this
            ' exact string to choose the full, month-grouped mode.
            vTTimex = "00000000000000"
        End If
        Dim vTAdo As OdbcDataAdapter
        Dim vTcn As New OdbcConnection
        Dim vTds As New DataSet
        vTConnstr = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""
        vTSQL = ""
        If vTTimex = "00000000000000" Then
            ' Full mode returns one row per distinct first seven characters of
            ' visit_begin_visit_time, so later queries are keyed by that prefix rather than by
            ' single visits. The filter keeps only visits whose status and both discharge flags
            ' are set, with a real discharge timestamp. The discharge time is rebuilt as a digit
            ' string: for "2566-03-15,10:20:30" the year becomes 2566-543=2023 and the rest loses
            ' '-', ',' and ':', giving "20230315102030". That string is compared as text with the
            ' two ? bounds.
            vTSQL = "SELECT SUBSTRING(t_visit.visit_begin_visit_time,1,7) AS DATE_SERV FROM t_visit WHERE " & _
               " t_visit.f_visit_status_id ='3' and" & _
                " t_visit.visit_money_discharge_status ='1' and" & _
                " t_visit.visit_doctor_discharge_status ='1' and" & _
                " length(visit_staff_doctor_discharge_date_time) > 10 and" & _
                " substr(t_visit.visit_staff_doctor_discharge_date_time,1,4) <> 'null' and" & _
                " (to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') >= ? and" & _
                " to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') <= ?)" & _
                " GROUP BY SUBSTRING(t_visit.visit_begin_visit_time,1,7)"
        Else
            ' Incremental mode applies the same filter and window but returns each qualifying
            ' t_visit_id under the column name DATE_SERV, so the loop below reads one field in
            ' both modes.
            vTSQL = "SELECT t_visit.t_visit_id AS DATE_SERV FROM t_visit WHERE " & _
                " t_visit.f_visit_status_id ='3' and" & _
                " t_visit.visit_money_discharge_status ='1' and" & _
                " t_visit.visit_doctor_discharge_status ='1' and" & _
                " length(visit_staff_doctor_discharge_date_time) > 10 and" & _
                " substr(t_visit.visit_staff_doctor_discharge_date_time,1,4) <> 'null' and" & _
                " (to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') >= ? and" & _
                " to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') <= ?)" & _
                " GROUP BY t_visit.t_visit_id "

        End If
        With vTcn
            ' ConnectionString can only be changed on a closed connection, hence the close before
            ' it is reassigned.
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = vTConnstr
            .Open()
        End With
        ' The adapter is built from the connection string, so it opens and closes its own
        ' connection during Fill, separate from vTcn.
        vTAdo = New OdbcDataAdapter(vTSQL, vTConnstr)
        ' ODBC ? markers are positional; the names are ignored and only the order counts: first
        ' the lower bound, then the upper.
        vTAdo.SelectCommand.Parameters.AddWithValue("@p1", vTTimex)
        vTAdo.SelectCommand.Parameters.AddWithValue("@p2", vTDate)
        vTAdo.Fill(vTds)
        vTcn.Close()

        ' With no qualifying visits nothing is imported and the progress bar is left unchanged.
        If vTds.Tables(0).Rows.Count > 0 Then
            ProgressBar1.Value = 0
            For k = 0 To vTds.Tables(0).Rows.Count - 1
                ' Holds either a month prefix or a visit id, depending on which query produced the
                ' list.
                Dim vtb_visit_no As String = vTds.Tables(0).Rows(k)("DATE_SERV")
                Dim vtField As String = ""
                Dim vtTable As String = ""
                Dim vtWhere As String = ""
                Dim vtD_update As String = ""
                ' The script row supplies the select list (SQL1), the FROM clause (SQl2) and a
                ' base condition (SQl3). Its result must expose SEQ, LABTEST, D_UPDATE, PID,
                ' DATE_SERV, LABRESULT, LAB_CODE and CID, and its tables must include t_visit,
                ' because conditions on t_visit are appended below. If no script row exists, the
                ' pieces stay empty strings.
                Dim audColumn As DataSet = Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'LABFU1' ")
                If audColumn.Tables(0).Rows.Count > 0 Then
                    vtField = audColumn.Tables(0).Rows(0)("SQL1")
                    vtTable = audColumn.Tables(0).Rows(0)("SQl2")
                    vtWhere = audColumn.Tables(0).Rows(0)("SQl3")
                    vtD_update = audColumn.Tables(0).Rows(0)("D_UPDATE")
                End If

                ' A checked date range overrides both bounds with the picker dates, e.g. a picker
                ' yyyyMMdd of "25660315" becomes "2023-03-15". Once vTTimex is overwritten it no
                ' longer equals the sentinel, which changes the branch taken just below.
                If chkDate.Checked Then

                    vTTimex = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
                    vTDate = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)


                End If
                Dim vtds1 As New DataSet
                Dim vTConnstr1 As String = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""
                Dim vTSQL1 As String = ""

                ' Keys the script query to the current outer row: by month prefix while vTTimex
                ' still holds the sentinel, otherwise by t_visit_id.
                If vTTimex = "00000000000000" Then
                    vTSQL1 = "SELECT " & vtField & " FROM " & vtTable & " WHERE " & vtWhere & " AND SUBSTRING(t_visit.visit_begin_visit_time,1,7) = ?  "
                Else
                    vTSQL1 = "SELECT " & vtField & " FROM " & vtTable & " WHERE " & vtWhere & " AND t_visit.t_visit_id = ?  "
                End If

                With vTcn
                    If .State = ConnectionState.Open Then .Close()
                    .ConnectionString = vTConnstr1
                    .Open()
                End With
                Dim vTAdo1 As New OdbcDataAdapter(vTSQL1, vTConnstr1)
                vTAdo1.SelectCommand.Parameters.AddWithValue("@p1", vtb_visit_no)
                vTAdo1.Fill(vtds1)
                vTcn.Close()
                If vtds1.Tables(0).Rows.Count > 0 Then
                    ProgressBar1.Value = 0
                    For c = 0 To vtds1.Tables(0).Rows.Count - 1
                        ' SEQ plus LABTEST identify a lab row in m_labfu; D_UPDATE decides whether
                        ' an existing copy is stale.
                        Dim vSEQ = vtds1.Tables(0).Rows(c)("SEQ")
                        Dim vLHCODE = vtds1.Tables(0).Rows(c)("LABTEST")
                        Dim vDUpdate = vtds1.Tables(0).Rows(c)("D_UPDATE")
                        ' These values are spliced into the SQL text inside single quotes, so the
                        ' lookup and the delete only match when the values contain no quote.
                        Dim Nauditestitems As DataSet = Lc_Business.SELECT_TABLE("SEQ,D_UPDATE", "m_labfu", " WHERE SEQ = '" & vSEQ & "' AND LABTEST = '" & vLHCODE & "' ")
                        If Nauditestitems.Tables(0).Rows.Count > 0 Then
                            ' A stored row is replaced only when its D_UPDATE is older than the
                            ' source; equal or newer copies are left alone.
                            If (Nauditestitems.Tables(0).Rows(0)("D_UPDATE") < vDUpdate) Then

                                ' Replacement is done as delete-then-insert under the same
                                ' SEQ/LABTEST condition, leaving one current row per key.
                                Lc_BusinessEntity.Delete_table("m_labfu", " WHERE SEQ = '" & vSEQ & "' AND LABTEST = '" & vLHCODE & "' ")
                                ' HOSPCODE comes from vHcode and USER_REC from vUSERID; the last
                                ' three columns are fixed literals. FILE_ID '0' is what lets the
                                ' next run's starting-date query find these rows.
                                Lc_BusinessEntity.Insertm_table(" m_labfu (HOSPCODE,PID,SEQ,DATE_SERV,LABTEST,LABRESULT,LAB_CODE,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & vHcode & "','" & vtds1.Tables(0).Rows(c)("PID") & "'," & _
                                                    "'" & vtds1.Tables(0).Rows(c)("SEQ") & "'," & _
                                                    "'" & vtds1.Tables(0).Rows(c)("DATE_SERV") & "'," & _
                                                    "'" & vtds1.Tables(0).Rows(c)("LABTEST") & "'," & _
                                                    "'" & vtds1.Tables(0).Rows(c)("LABRESULT") & "'," & _
                                                    "'" & vtds1.Tables(0).Rows(c)("LAB_CODE") & "'," & _
                                                    "'" & vtds1.Tables(0).Rows(c)("D_UPDATE") & "'," & _
                                                    "'" & vtds1.Tables(0).Rows(c)("CID") & "'," & _
                                                    "'" & vUSERID & "'," & _
                                                    "'2'," & _
                                                    "'3','0' " & _
                                                    "")
                            End If
                        Else
                            ' A key not yet present locally is inserted with the same column
                            ' layout as the replacement path.
                            Lc_BusinessEntity.Insertm_table(" m_labfu (HOSPCODE,PID,SEQ,DATE_SERV,LABTEST,LABRESULT,LAB_CODE,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & vHcode & "','" & vtds1.Tables(0).Rows(c)("PID") & "'," & _
                                                    "'" & vtds1.Tables(0).Rows(c)("SEQ") & "'," & _
                                                    "'" & vtds1.Tables(0).Rows(c)("DATE_SERV") & "'," & _
                                                    "'" & vtds1.Tables(0).Rows(c)("LABTEST") & "'," & _
                                                    "'" & vtds1.Tables(0).Rows(c)("LABRESULT") & "'," & _
                                                    "'" & vtds1.Tables(0).Rows(c)("LAB_CODE") & "'," & _
                                                    "'" & vtds1.Tables(0).Rows(c)("D_UPDATE") & "'," & _
                                                    "'" & vtds1.Tables(0).Rows(c)("CID") & "'," & _
                                                    "'" & vUSERID & "'," & _
                                                    "'2'," & _
                                                    "'3','0' " & _
                                                    "")
                        End If
                        ' The count rises for every source row examined, including ones skipped
                        ' because the local copy was already current.
                        cNum = cNum + 1
                        Label8.Text = "นำเข้าได้ " & cNum & " รายการ"
                        Label8.Refresh()
                        ' Shows progress within this visit's rows, e.g. the 3rd of 8 rows gives
                        ' 300/8 = 37.5, which VB rounds to 38 when assigning to the integer Value.
                        ProgressBar1.Value = ((c + 1) * 100) / vtds1.Tables(0).Rows.Count
                        ProgressBar1.Refresh()
                    Next
                End If
                ' Second pass for the same outer key, using the LABFU2 script with the same
                ' insert-or-replace rules.
                audColumn = Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'LABFU2' ")
                If audColumn.Tables(0).Rows.Count > 0 Then
                    vtField = audColumn.Tables(0).Rows(0)("SQL1")
                    vtTable = audColumn.Tables(0).Rows(0)("SQl2")
                    vtWhere = audColumn.Tables(0).Rows(0)("SQl3")
                    vtD_update = audColumn.Tables(0).Rows(0)("D_UPDATE")
                End If
                If chkDate.Checked Then

                    vTTimex = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
                    vTDate = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)


                End If

                If vTTimex = "00000000000000" Then
                    vTSQL1 = "SELECT " & vtField & " FROM " & vtTable & " WHERE " & vtWhere & " AND SUBSTRING(t_visit.visit_begin_visit_time,1,7) = ?  "
                Else
                    vTSQL1 = "SELECT " & vtField & " FROM " & vtTable & " WHERE " & vtWhere & " AND  SUBSTRING(t_visit.visit_begin_visit_time,1,10) = ?  "
                End If


                ' The connection is cycled the same way as before the first script query, although
                ' Fill again uses its own connection.
                With vTcn
                    If .State = ConnectionState.Open Then .Close()
                    .ConnectionString = vTConnstr1
                    .Open()
                End With
                vTAdo1 = New OdbcDataAdapter(vTSQL1, vTConnstr1)
                ' The second query binds the same outer key, vtb_visit_no, to its single ? marker.
                vTAdo1.SelectCommand.Parameters.AddWithValue("@p1", vtb_visit_no)
                ' Fill adds rows to vtds1, which still holds the LABFU1 results, so the loop below
                ' walks that same table.
                vTAdo1.Fill(vtds1)
                vTcn.Close()
                If vtds1.Tables(0).Rows.Count > 0 Then
                    For c = 0 To vtds1.Tables(0).Rows.Count - 1
                        Dim vSEQ = vtds1.Tables(0).Rows(c)("SEQ")
                        Dim vLHCODE = vtds1.Tables(0).Rows(c)("LABTEST")
                        Dim vDUpdate = vtds1.Tables(0).Rows(c)("D_UPDATE")
                        Dim Nauditestitems As DataSet = Lc_Business.SELECT_TABLE("SEQ,D_UPDATE", "m_labfu", " WHERE SEQ = '" & vSEQ & "' AND LABTEST = '" & vLHCODE & "' ")
                        If Nauditestitems.Tables(0).Rows.Count > 0 Then
                            If (Nauditestitems.Tables(0).Rows(0)("D_UPDATE") < vDUpdate) Then

                                Lc_BusinessEntity.Delete_table("m_labfu", " WHERE SEQ = '" & vSEQ & "' AND LABTEST = '" & vLHCODE & "' ")
                                Lc_BusinessEntity.Insertm_table(" m_labfu (HOSPCODE,PID,SEQ,DATE_SERV,LABTEST,LABRESULT,LAB_CODE,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & vHcode & "','" & vtds1.Tables(0).Rows(c)("PID") & "'," & _
                                                    "'" & vtds1.Tables(0).Rows(c)("SEQ") & "'," & _
                                                    "'" & vtds1.Tables(0).Rows(c)("DATE_SERV") & "'," & _
                                                    "'" & vtds1.Tables(0).Rows(c)("LABTEST") & "'," & _
                                                    "'" & vtds1.Tables(0).Rows(c)("LABRESULT") & "'," & _
                                                    "'" & vtds1.Tables(0).Rows(c)("LAB_CODE") & "'," & _
                                                    "'" & vtds1.Tables(0).Rows(c)("D_UPDATE") & "'," & _
                                                    "'" & vtds1.Tables(0).Rows(c)("CID") & "'," & _
                                                    "'" & vUSERID & "'," & _
                                                    "'2'," & _
                                                    "'3','0' " & _
                                                    "")
                            End If
                        Else
                            Lc_BusinessEntity.Insertm_table(" m_labfu (HOSPCODE,PID,SEQ,DATE_SERV,LABTEST,LABRESULT,LAB_CODE,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & vHcode & "','" & vtds1.Tables(0).Rows(c)("PID") & "'," & _
                                                    "'" & vtds1.Tables(0).Rows(c)("SEQ") & "'," & _
                                                    "'" & vtds1.Tables(0).Rows(c)("DATE_SERV") & "'," & _
                                                    "'" & vtds1.Tables(0).Rows(c)("LABTEST") & "'," & _
                                                    "'" & vtds1.Tables(0).Rows(c)("LABRESULT") & "'," & _
                                                    "'" & vtds1.Tables(0).Rows(c)("LAB_CODE") & "'," & _
                                                    "'" & vtds1.Tables(0).Rows(c)("D_UPDATE") & "'," & _
                                                    "'" & vtds1.Tables(0).Rows(c)("CID") & "'," & _
                                                    "'" & vUSERID & "'," & _
                                                    "'2'," & _
                                                    "'3','0' " & _
                                                    "")
                        End If
                        ' Unlike the first pass, the progress bar is not updated per row here,
                        ' only after both passes.
                        cNum = cNum + 1
                        Label8.Text = "นำเข้าได้ " & cNum & " รายการ"
                        Label8.Refresh()
                    Next
                End If
                ' The outer bar tracks visits or months done, e.g. after 2 of 5 keys it shows
                ' (2*100)/5 = 40.
                ProgressBar1.Value = ((k + 1) * 100) / vTds.Tables(0).Rows.Count
                ProgressBar1.Refresh()


            Next
        End If

        ' Restores the normal cursor once all keys are processed.
        Cursor.Current = Cursors.Default
    End Sub
End Class
