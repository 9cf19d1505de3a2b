' Copies outpatient drug rows from a PostgreSQL source reached through ODBC into the local
' m_drug_opd table, with a running count and a progress bar on the form. DRUG_OPD first reads the
' newest D_UPDATE already imported with FILE_ID '0' and uses it to choose how to batch the source:
' by visit month when nothing has been imported yet, or by single visit id otherwise. For each
' batch it builds a query from templates stored in l_script_43_p3. It then inserts new rows, or
' replaces stored rows whose D_UPDATE is older than the source's. The rows it writes carry FILE_ID
' '0', so the next run starts from the newest of them.
Imports System.Data.Odbc
Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Needs the connection textboxes filled and a DRUG_OPD row in l_script_43_p3 whose SQL1 yields
    ''' the columns read below (SEQ, DNAME, DIDSTD, CLINIC, D_UPDATE, PID, DATE_SERV and the rest).
    ''' A missing column makes Item throw.
    ''' </summary>
    Private Sub DRUG_OPD()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim m_Connect As New Odbc.OdbcConnection
        Dim m_ds_query As New DataSet
        Dim m_dt_query As DataTable
        Dim tmp_Sql_Connection, tmp_Sql As String
        Dim i As Integer
        Dim tmpCount As Integer = 0

        Dim oda_query As OdbcDataAdapter
        Dim ds_query As DataSet
        Dim dt_query As DataTable, j As Integer
        Dim tmp_Sql_Connection_Main, tmpSQl1, tmpSQl2, tmpSQl3, tmp_Sql_main As String


        Dim tmpUpdateTime_dis As String = ""
        Dim tmpUpdateTime_end As String = tmpUpdateTime
        ' The newest D_UPDATE among rows this import wrote with FILE_ID '0' is the lower bound for
        ' discharge times in the first query.
        Dim RST_UPDATE As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_drug_opd ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If RST_UPDATE.Tables(0).Rows.Count > 0 Then
            ' Takes the first eight characters as yyyyMMdd and adds dashes; for example
            ' "20230514103000" becomes "2023-05-14".
            tmpUpdateTime_dis = RST_UPDATE.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 4) & "-" & RST_UPDATE.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(4, 2) & "-" & RST_UPDATE.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(6, 2)
        Else
            ' This all-zero value marks an empty target table and selects the month-grouped query
            ' below.
            tmpUpdateTime_dis = "00000000000000"
        End If

        ' The DSN is fixed as PG; host, port, database and login come from the form's textboxes.
        tmp_Sql_Connection = "Dsn=PG;database=" & Me.txtDatabaseName.Text & ";server=" & Me.txtHost.Text & ";port=" & Me.txtPort.Text & ";uid=" & Me.txtUserID.Text & ";pwd=" & Me.txtPassword.Text & ""

        tmp_Sql = ""
        If tmpUpdateTime_dis = "00000000000000" Then
            ' On a first import the visits are grouped by the first seven characters of
            ' visit_begin_visit_time, so each batch covers one month. Only visits with status '3'
            ' and both money and doctor discharge flags '1' count. The bound check turns the
            ' discharge time into a digit string: "2566-05-14,10:30:00" has 543 taken off its year
            ' and its '-', ',' and ':' removed, which gives "20230514103000". That string is
            ' compared as text with both bounds.
            tmp_Sql = "SELECT SUBSTRING(t_visit.visit_begin_visit_time,1,7) AS DATE_SERV " & _
                "FROM t_visit " & _
                "WHERE " & _
                " t_visit.f_visit_status_id ='3' " & _
                "and t_visit.visit_money_discharge_status ='1' " & _
                "and t_visit.visit_doctor_discharge_status ='1' " & _
                "and length(visit_staff_doctor_discharge_date_time) > 10 " & _
                "and substr(t_visit.visit_staff_doctor_discharge_date_time,1,4) <> 'null' " & _
                "and (to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') >= '" & tmpUpdateTime_dis & "' and to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') <= '" & tmpUpdateTime_end & "') " & _
                "GROUP BY SUBSTRING(t_visit.visit_begin_visit_time,1,7)"

        Else
            ' Uses the same filters, but each batch is one visit id, so a later import queries
            ' only the visits discharged inside the range.
            tmp_Sql = "SELECT t_visit.t_visit_id AS DATE_SERV " & _
                "FROM t_visit " & _
                "WHERE " & _
                " t_visit.f_visit_status_id ='3' " & _
                "and t_visit.visit_money_discharge_status ='1' " & _
                "and t_visit.visit_doctor_discharge_status ='1' " & _
                "and length(visit_staff_doctor_discharge_date_time) > 10 " & _
                "and substr(t_visit.visit_staff_doctor_discharge_date_time,1,4) <> 'null' " & _
                "and (to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') >= '" & tmpUpdateTime_dis & "' and to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') <= '" & tmpUpdateTime_end & "') " & _
                "GROUP BY t_visit.t_visit_id "
        End If

        With m_Connect
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = tmp_Sql_Connection
            .Open()
        End With
        ' The adapter opens its own connection from the same string and fills table 0 with one row
        ' per batch key.
        Dim oda As New OdbcDataAdapter(tmp_Sql, tmp_Sql_Connection)
        oda.Fill(m_ds_query)
        m_Connect.Close()
        If m_ds_query.Tables(0).Rows.Count > 0 Then
            Me.ProgressBar1.Value = 0
            For J = 0 To m_ds_query.Tables(0).Rows.Count - 1

                ' A seven-character key is a month taken from the grouped query, and anything else
                ' is a visit id. This works only while visit ids never have exactly seven
                ' characters.
                tmp_Sql_main = CStr(m_ds_query.Tables(0).Rows(J).Item("DATE_SERV"))
                If tmp_Sql_main.Length = 7 Then
                    ' The month is matched against the discharge timestamp's first seven
                    ' characters.
                    tmp_Sql_main = "  SUBSTRING(t_visit.visit_staff_doctor_discharge_date_time,1,7) = '" & tmp_Sql_main & "'"
                Else
                    tmp_Sql_main = "  t_visit.t_visit_id = '" & tmp_Sql_main & "'"
                End If

                tmpSQl1 = ""
                tmpSQl2 = ""
                tmpSQl3 = ""

                ' Reloaded on every batch, so edits to the template row affect later batches. If
                ' no row is found, the three parts stay empty strings.
                Dim RSO_MST As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'DRUG_OPD' ")
                If RSO_MST.Tables(0).Rows.Count > 0 Then
                    tmpSQl1 = CStr(RSO_MST.Tables(0).Rows(0).Item("SQL1"))
                    tmpSQl2 = CStr(RSO_MST.Tables(0).Rows(0).Item("SQl2"))
                    tmpSQl3 = CStr(RSO_MST.Tables(0).Rows(0).Item("SQl3"))
                End If

                If chkDate.Checked = True Then
                    tmpUpdateTime_dis = CStr(CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
                    tmpUpdateTime_end = CStr(CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
                End If

                ds_query = New DataSet
                tmp_Sql_Connection_Main = "Dsn=PG;database=" & Me.txtDatabaseName.Text & ";server=" & Me.txtHost.Text & ";port=" & Me.txtPort.Text & ";uid=" & Me.txtUserID.Text & ";pwd=" & Me.txtPassword.Text & ""
                ' Each "#" in the three stored parts is replaced with the batch filter. For
                ' example, a WHERE part "# AND x" becomes "t_visit.t_visit_id = '123' AND x".
                tmp_Sql_main = "SELECT " & tmpSQl1.Replace("#", tmp_Sql_main) & " FROM " & tmpSQl2.Replace("#", tmp_Sql_main) & " WHERE " & tmpSQl3.Replace("#", tmp_Sql_main) & ""

                With m_Connect
                    If .State = ConnectionState.Open Then .Close()
                    .ConnectionString = tmp_Sql_Connection_Main
                    .Open()
                End With

                oda_query = New OdbcDataAdapter(tmp_Sql_main, tmp_Sql_Connection_Main)
                oda_query.Fill(ds_query)
                m_Connect.Close()

                If ds_query.Tables(0).Rows.Count > 0 Then
                    Dim tmpSEQ, tmpCHARGE, tmpD_Update As Object
                    Dim DNAME, DIDSTD As String
                    Dim RSs_8 As DataSet
                    For i = 0 To ds_query.Tables(0).Rows.Count - 1

                        tmpSEQ = ds_query.Tables(0).Rows(i).Item("SEQ")
                        DNAME = ""
                        ' A null DNAME is stored as an empty string, so it can still be used in
                        ' the match key and the insert.
                        If IsDBNull(ds_query.Tables(0).Rows(i).Item("DNAME")) = False Then
                            DNAME = CStr(ds_query.Tables(0).Rows(i).Item("DNAME"))
                        Else
                            DNAME = ""
                        End If


                        DIDSTD = ""
                        If IsDBNull(ds_query.Tables(0).Rows(i).Item("DIDSTD")) = False Then
                            DIDSTD = CStr(ds_query.Tables(0).Rows(i).Item("DIDSTD"))
                        Else
                            DIDSTD = ""
                        End If

                        tmpCHARGE = ds_query.Tables(0).Rows(i).Item("CLINIC")
                        tmpD_Update = ds_query.Tables(0).Rows(i).Item("D_UPDATE")
                        ' An existing row is matched on the combination of SEQ, DNAME and CLINIC.
                        RSs_8 = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ,D_UPDATE", "m_drug_opd", " WHERE SEQ = '" & SqlText(tmpSEQ) & "' AND DNAME = '" & SqlText(DNAME) & "' AND CLINIC = '" & SqlText(tmpCHARGE) & "' ")
                        If RSs_8.Tables(0).Rows.Count > 0 Then
                            ' The stored row is replaced only when its D_UPDATE is older than the
                            ' source's. An equal or newer stored row is left as it is.
                            If (RSs_8.Tables(0).Rows(0).Item("D_UPDATE") < tmpD_Update) Then
                                ' Deleting before inserting makes the replacement a full
                                ' overwrite, not a column-by-column update.
                                ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_drug_opd", " WHERE SEQ = '" & SqlText(tmpSEQ) & "' AND DNAME = '" & SqlText(DNAME) & "' AND CLINIC = '" & SqlText(tmpCHARGE) & "' ")
                                ' PAYPRICE, TMTCODE, NED_REASON, DRUGID, FLAG_DID and CHARGEITEM
                                ' are written empty. USER_REC is the current user, STATUS_AF is
                                ' '2', MYDATA is '3' and FILE_ID is '0'. That FILE_ID is what the
                                ' starting query above looks for on the next run.
                                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,CID,DRUG_DOSE,PAYPRICE,TMTCODE,NED_REASON,DRUGID,USER_REC,STATUS_AF,MYDATA,FILE_ID,FLAG_DID,CHARGEITEM)", "'" & "" & ModVariable.vHcode & "','" & SqlText(ds_query.Tables(0).Rows(i).Item("PID")) & "'," & "'" & SqlText(ds_query.Tables(0).Rows(i).Item("SEQ")) & "'," & "'" & SqlText(ds_query.Tables(0).Rows(i).Item("DATE_SERV")) & "'," & "'" & SqlText(ds_query.Tables(0).Rows(i).Item("CLINIC")) & "'," & "'" & SqlText(DIDSTD) & "'," & "'" & SqlText(ds_query.Tables(0).Rows(i).Item("DNAME")) & "'," & "'" & SqlText(ds_query.Tables(0).Rows(i).Item("AMOUNT")) & "'," & "'" & SqlText(ds_query.Tables(0).Rows(i).Item("UNIT")) & "'," & "'" & SqlText(ds_query.Tables(0).Rows(i).Item("UNIT_PACKING")) & "'," & "'" & SqlText(ds_query.Tables(0).Rows(i).Item("DRUGPRICE")) & "'," & "'" & SqlText(ds_query.Tables(0).Rows(i).Item("DRUGCOST")) & "'," & "'" & SqlText(ds_query.Tables(0).Rows(i).Item("PROVIDER")) & "'," & "'" & SqlText(ds_query.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & "'" & SqlText(ds_query.Tables(0).Rows(i).Item("CID")) & "'," & "'" & SqlText(ds_query.Tables(0).Rows(i).Item("DRUG_DOSE")) & "'," & "''," & _
                                "''," & _
                                "''," & _
                                "''," & _
                                "'" & ModVariable.vUSERID & "'," & _
                                "'2'," & _
                                "'3','0', " & _
                                "'', " & _
                                "''" & "")
                            End If

                        Else
                            ' A source row with no match is inserted with the same fixed values as
                            ' in the replacement path.
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_drug_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,CID,DRUG_DOSE,PAYPRICE,TMTCODE,NED_REASON,DRUGID,USER_REC,STATUS_AF,MYDATA,FILE_ID,FLAG_DID,CHARGEITEM)", "'" & "" & ModVariable.vHcode & "','" & SqlText(ds_query.Tables(0).Rows(i).Item("PID")) & "'," & "'" & SqlText(ds_query.Tables(0).Rows(i).Item("SEQ")) & "'," & "'" & SqlText(ds_query.Tables(0).Rows(i).Item("DATE_SERV")) & "'," & "'" & SqlText(ds_query.Tables(0).Rows(i).Item("CLINIC")) & "'," & "'" & SqlText(DIDSTD) & "'," & "'" & SqlText(ds_query.Tables(0).Rows(i).Item("DNAME")) & "'," & "'" & SqlText(ds_query.Tables(0).Rows(i).Item("AMOUNT")) & "'," & "'" & SqlText(ds_query.Tables(0).Rows(i).Item("UNIT")) & "'," & "'" & SqlText(ds_query.Tables(0).Rows(i).Item("UNIT_PACKING")) & "'," & "'" & SqlText(ds_query.Tables(0).Rows(i).Item("DRUGPRICE")) & "'," & "'" & SqlText(ds_query.Tables(0).Rows(i).Item("DRUGCOST")) & "'," & "'" & SqlText(ds_query.Tables(0).Rows(i).Item("PROVIDER")) & "'," & "'" & SqlText(ds_query.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & "'" & SqlText(ds_query.Tables(0).Rows(i).Item("CID")) & "'," & "'" & SqlText(ds_query.Tables(0).Rows(i).Item("DRUG_DOSE")) & "'," & "''," & _
                                "''," & _
                                "''," & _
                                "''," & _
                                "'" & ModVariable.vUSERID & "'," & _
                                "'2'," & _
                                "'3','0', " & _
                                "'', " & _
                                "''" & "")
                        End If
                        ' The count includes rows skipped because the stored copy was not older,
                        ' so it shows rows processed rather than rows written.
                        tmpCount = tmpCount + 1
                        Me.Label8.Text = "นำเข้าได้ " & CStr(tmpCount) & " รายการ"
                        Me.Label8.Refresh()
                    Next
                End If

                ' The percentage comes from the batch index. For example, after batch 3 of 4 it is
                ' 3 * 100 / 4 = 75, and 1 of 3 gives 33.33, which is rounded to 33.
                Me.ProgressBar1.Value = (((J + 1) * 100) / m_ds_query.Tables(0).Rows.Count)
                Me.ProgressBar1.Refresh()
            Next
        End If
        ' The cursor goes back to the default only if every query and insert above finishes
        ' without throwing.
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

End Class
