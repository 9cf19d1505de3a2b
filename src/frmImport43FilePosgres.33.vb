' Pulls discharged admissions from a PostgreSQL source over ODBC and merges them into the local
' m_admission table through Lc_Business and Lc_BusinessEntity. ADMISSION first reads the newest
' D_UPDATE of previously imported rows (FILE_ID '0') to set a lower discharge bound. It then asks
' the source for the distinct admit-date prefixes in that window. For each prefix it builds the
' row query from a stored script and inserts or replaces rows by AN. Every row it writes carries
' FILE_ID '0', so the next run starts from where this one stopped.
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.Common
Imports System.Data.Odbc
Imports MySql.Data.MySqlClient
Imports FenvaTro.ClsBusinessEntity
Imports FenvaTro.ClsBusiness

Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs a two-level import: an outer pass over admit-date groups and an inner pass over the
    ''' rows of each group, updating Label8 and ProgressBar1 as it goes.
    ''' </summary>
    Private Sub ADMISSION()
        Cursor.Current = Cursors.WaitCursor

        Dim MySQLConnection2 As Odbc.OdbcConnection
        Dim MyDA2 As Odbc.OdbcDataAdapter
        Dim DS2 As DataSet
        Dim Sql2 As String
        Dim ConnetionString As String
        Dim Num As Integer = 0
        Dim DStemp As DataSet
        Dim DStemp1 As DataSet
        Dim DateTimeDiff As String = ""

        ' The upper bound for the discharge filter comes from the form-level tmpUpdateTime and is
        ' compared as a plain string inside both source queries.
        Dim TempDateLast As String = tmpUpdateTime

        ' Only rows this routine imported (FILE_ID '0') count, and the newest of them sets where
        ' this import resumes.
        DStemp = Lc_Business.SELECT_TABLE("D_UPDATE", " m_admission ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If DStemp.Tables(0).Rows.Count > 0 Then
            ' Reformats the first eight characters of the stored D_UPDATE as a dashed date, e.g.
            ' "20230115103000" becomes "2023-01-15".
            DateTimeDiff = DStemp.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 4) & "-" & DStemp.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(4, 2) & "-" & DStemp.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(6, 2)
        Else
            ' This sentinel marks a first import with no earlier rows; as a string it sorts at or
            ' below any digit string, so the lower bound then lets every discharge through.
            DateTimeDiff = "00000000000000"
        End If

        MySQLConnection2 = New Odbc.OdbcConnection
        DS2 = New DataSet
        ' Both source queries use the same DSN "PG" string built from the form's host, port,
        ' database and credential text boxes.
        ConnetionString = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""
        Sql2 = ""

        ' A first import groups admissions by the first 7 characters of the admit date, giving
        ' fewer and larger batches; later imports group by the first 10 characters. The length of
        ' each group value later decides which predicate is rebuilt.
        If DateTimeDiff = "00000000000000" Then
            Sql2 = "SELECT SUBSTRING(t_visit.visit_begin_admit_date_time,1,7) AS DATE_SERV FROM t_visit" _
                 & " WHERE  t_visit.f_visit_status_id ='3' and t_visit.visit_money_discharge_status ='1' and t_visit.visit_doctor_discharge_status ='1'" _
                 & " and length(visit_staff_doctor_discharge_date_time) > 10 and substr(t_visit.visit_begin_admit_date_time,1,4) <> '' and (to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') >= '" & DateTimeDiff & "'" _
                 & " and to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') <= '" & TempDateLast & "')" _
                 & " GROUP BY SUBSTRING(t_visit.visit_begin_admit_date_time,1,7)"
        Else
            Sql2 = "SELECT SUBSTRING(t_visit.visit_begin_admit_date_time,1,10) AS DATE_SERV FROM t_visit" _
                 & " WHERE  t_visit.f_visit_status_id ='3' and t_visit.visit_money_discharge_status ='1' and t_visit.visit_doctor_discharge_status ='1'" _
                 & " and length(visit_staff_doctor_discharge_date_time) > 10 and substr(t_visit.visit_begin_admit_date_time,1,4) <> '' and (to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') >= '" & DateTimeDiff & "'" _
                 & " and to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') <= '" & TempDateLast & "')" _
                 & " GROUP BY SUBSTRING(t_visit.visit_begin_admit_date_time,1,10)"
        End If

        ' The connection is opened and closed around the fill, but the adapter below is given the
        ' connection string rather than this object, so it manages its own connection.
        With MySQLConnection2
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = ConnetionString
            .Open()
        End With

        MyDA2 = New Odbc.OdbcDataAdapter(Sql2, ConnetionString)
        MyDA2.Fill(DS2)
        MySQLConnection2.Close()
        ' If no admit-date group falls in the window, nothing is imported and only the cursor is
        ' reset.
        If DS2.Tables(0).Rows.Count > 0 Then

            ProgressBar1.Value = 0
            Dim i As Integer = 0
            For i = 0 To DS2.Tables(0).Rows.Count - 1

                Dim TempDateServ As String = DS2.Tables(0).Rows(i)("DATE_SERV")
                ' A 7-character value came from the month-level grouping, so the predicate must
                ' compare the same 7-character prefix; any other length is treated as the
                ' 10-character form.
                If TempDateServ.Length = 7 Then
                    TempDateServ = " SUBSTRING(t_visit.visit_begin_admit_date_time,1,7) = '" & TempDateServ & "'"
                Else
                    TempDateServ = " SUBSTRING(t_visit.visit_begin_admit_date_time,1,10) = '" & TempDateServ & "'"
                End If

                Dim DBFSTRUCTUREString As String = ""
                Dim DBFSQLSELECTDB As String = ""
                Dim DBFSQLWHEREDB As String = ""
                Dim DBFREMARK As String = ""
                ' The row query is stored in l_script_43_p3 under FILENAME 'ADMISSION'. SQL1 holds
                ' the select list, SQl2 the FROM part and SQl3 the WHERE part, and the script is
                ' read again for every group.
                DStemp1 = Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'ADMISSION' ")
                If DStemp1.Tables(0).Rows.Count > 0 Then
                    DBFSTRUCTUREString = DStemp1.Tables(0).Rows(0)("SQL1")
                    DBFSQLSELECTDB = DStemp1.Tables(0).Rows(0)("SQl2")
                    DBFSQLWHEREDB = DStemp1.Tables(0).Rows(0)("SQl3")
                    DBFREMARK = DStemp1.Tables(0).Rows(0)("D_UPDATE")
                End If

                If chkDate.Checked = True Then
                    DateTimeDiff = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
                    TempDateLast = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
                End If

                Dim DS3 As DataSet
                Dim MyDA3 As Odbc.OdbcDataAdapter
                Dim Sql3 As String
                Dim ConnetionString3 As String

                DS3 = New DataSet
                ConnetionString3 = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""
                ' Every "#" in the three script parts is replaced by the group predicate, so each
                ' query returns only that group's admissions. The result must supply the AN,
                ' D_UPDATE and other columns read below.
                Sql3 = "SELECT " & DBFSTRUCTUREString.Replace("#", TempDateServ) & " FROM " & DBFSQLSELECTDB.Replace("#", TempDateServ) & " WHERE " & DBFSQLWHEREDB.Replace("#", TempDateServ) & ""

                With MySQLConnection2
                    If .State = ConnectionState.Open Then .Close()
                    .ConnectionString = ConnetionString3
                    .Open()
                End With

                MyDA3 = New Odbc.OdbcDataAdapter(Sql3, ConnetionString3)
                MyDA3.Fill(DS3)
                MySQLConnection2.Close()
                ' Each source row is merged into m_admission by AN, the key used both for the
                ' lookup and for the delete.
                If DS3.Tables(0).Rows.Count > 0 Then

                    ProgressBar1.Value = 0
                    Dim j As Integer = 0
                    For j = 0 To DS3.Tables(0).Rows.Count - 1
                        Dim DSTempCheck As DataSet
                        ' TempAN and TempD_UPDATE are late-bound Objects taken straight from the
                        ' source row.
                        Dim TempAN = DS3.Tables(0).Rows(j)("AN")
                        Dim TempD_UPDATE = DS3.Tables(0).Rows(j)("D_UPDATE")

                        ' Looks up the local copy of this admission so the newer of the two
                        ' versions can be kept.
                        DSTempCheck = Lc_Business.SELECT_TABLE("AN,D_UPDATE", "m_admission", " WHERE AN = '" & TempAN & "' ")
                        If DSTempCheck.Tables(0).Rows.Count > 0 Then
                            ' A local row is replaced only when its D_UPDATE is strictly older
                            ' than the incoming one. When the values are equal or the local row is
                            ' newer, the row is left as it is and nothing is written.
                            If DSTempCheck.Tables(0).Rows(0)("D_UPDATE") < TempD_UPDATE Then
                                ' The old row is deleted before the full insert, so a replacement
                                ' rewrites every column instead of updating only some of them.
                                Lc_BusinessEntity.Delete_table("m_admission", " WHERE AN = '" & TempAN & "' ")
                                ' HOSPCODE comes from vHcode rather than the source,
                                ' GROUPER_VERSION is written empty and USER_REC is vUSERID.
                                ' STATUS_AF, MYDATA and FILE_ID get the fixed values '2', '3' and
                                ' '0', and FILE_ID '0' is what the resume query at the top filters
                                ' on.
                                Lc_BusinessEntity.Insertm_table(" m_admission (HOSPCODE,PID,SEQ,AN,DATETIME_ADMIT,WARDADMIT,INSTYPE,TYPEIN,REFERINHOSP,CAUSEIN,ADMITWEIGHT,ADMITHEIGHT,DATETIME_DISCH,WARDDISCH,DISCHSTATUS,DISCHTYPE,REFEROUTHOSP,CAUSEOUT,COST,PRICE,PAYPRICE,ACTUALPAY,PROVIDER,D_UPDATE,DRG,RW,ADJRW,ERROR,WARNING,ACTLOS,GROUPER_VERSION,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", _
                                                          "'" & vHcode & "','" & DS3.Tables(0).Rows(j)("PID") & "'," _
                                                        & "'" & DS3.Tables(0).Rows(j)("SEQ") & "'," _
                                                        & "'" & DS3.Tables(0).Rows(j)("AN") & "'," _
                                                        & "'" & DS3.Tables(0).Rows(j)("DATETIME_ADMIT") & "'," _
                                                        & "'" & DS3.Tables(0).Rows(j)("WARDADMIT") & "'," _
                                                        & "'" & DS3.Tables(0).Rows(j)("INSTYPE") & "'," _
                                                        & "'" & DS3.Tables(0).Rows(j)("TYPEIN") & "'," _
                                                        & "'" & DS3.Tables(0).Rows(j)("REFERINHOSP") & "'," _
                                                        & "'" & DS3.Tables(0).Rows(j)("CAUSEIN") & "'," _
                                                        & "'" & DS3.Tables(0).Rows(j)("ADMITWEIGHT") & "'," _
                                                        & "'" & DS3.Tables(0).Rows(j)("ADMITHEIGHT") & "'," _
                                                        & "'" & DS3.Tables(0).Rows(j)("DATETIME_DISCH") & "'," _
                                                        & "'" & DS3.Tables(0).Rows(j)("WARDDISCH") & "'," _
                                                        & "'" & DS3.Tables(0).Rows(j)("DISCHSTATUS") & "'," _
                                                        & "'" & DS3.Tables(0).Rows(j)("DISCHTYPE") & "'," _
                                                        & "'" & DS3.Tables(0).Rows(j)("REFEROUTHOSP") & "'," _
                                                        & "'" & DS3.Tables(0).Rows(j)("CAUSEOUT") & "'," _
                                                        & "'" & DS3.Tables(0).Rows(j)("COST") & "'," _
                                                        & "'" & DS3.Tables(0).Rows(j)("PRICE") & "'," _
                                                        & "'" & DS3.Tables(0).Rows(j)("PAYPRICE") & "'," _
                                                        & "'" & DS3.Tables(0).Rows(j)("ACTUALPAY") & "'," _
                                                        & "'" & DS3.Tables(0).Rows(j)("PROVIDER") & "'," _
                                                        & "'" & DS3.Tables(0).Rows(j)("D_UPDATE") & "'," _
                                                        & "'" & DS3.Tables(0).Rows(j)("DRG") & "'," _
                                                        & "'" & DS3.Tables(0).Rows(j)("RW") & "'," _
                                                        & "'" & DS3.Tables(0).Rows(j)("ADJRW") & "'," _
                                                        & "'" & DS3.Tables(0).Rows(j)("ERROR") & "'," _
                                                        & "'" & DS3.Tables(0).Rows(j)("WARNING") & "'," _
                                                        & "'" & DS3.Tables(0).Rows(j)("ACTLOS") & "'," _
                                                        & "''," _
                                                        & "'" & DS3.Tables(0).Rows(j)("CID") & "'," _
                                                        & "'" & vUSERID & "'," _
                                                        & "'2'," _
                                                        & "'3','0' " _
                                                        & "")
                            End If
                        Else
                            ' New admissions get the same column list and fixed values as a
                            ' replacement, so new and refreshed rows look the same to the next
                            ' run.
                            Lc_BusinessEntity.Insertm_table(" m_admission (HOSPCODE,PID,SEQ,AN,DATETIME_ADMIT,WARDADMIT,INSTYPE,TYPEIN,REFERINHOSP,CAUSEIN,ADMITWEIGHT,ADMITHEIGHT,DATETIME_DISCH,WARDDISCH,DISCHSTATUS,DISCHTYPE,REFEROUTHOSP,CAUSEOUT,COST,PRICE,PAYPRICE,ACTUALPAY,PROVIDER,D_UPDATE,DRG,RW,ADJRW,ERROR,WARNING,ACTLOS,GROUPER_VERSION,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", _
                                                      "'" & vHcode & "','" & DS3.Tables(0).Rows(j)("PID") & "'," _
                                                    & "'" & DS3.Tables(0).Rows(j)("SEQ") & "'," _
                                                    & "'" & DS3.Tables(0).Rows(j)("AN") & "'," _
                                                    & "'" & DS3.Tables(0).Rows(j)("DATETIME_ADMIT") & "'," _
                                                    & "'" & DS3.Tables(0).Rows(j)("WARDADMIT") & "'," _
                                                    & "'" & DS3.Tables(0).Rows(j)("INSTYPE") & "'," _
                                                    & "'" & DS3.Tables(0).Rows(j)("TYPEIN") & "'," _
                                                    & "'" & DS3.Tables(0).Rows(j)("REFERINHOSP") & "'," _
                                                    & "'" & DS3.Tables(0).Rows(j)("CAUSEIN") & "'," _
                                                    & "'" & DS3.Tables(0).Rows(j)("ADMITWEIGHT") & "'," _
                                                    & "'" & DS3.Tables(0).Rows(j)("ADMITHEIGHT") & "'," _
                                                    & "'" & DS3.Tables(0).Rows(j)("DATETIME_DISCH") & "'," _
                                                    & "'" & DS3.Tables(0).Rows(j)("WARDDISCH") & "'," _
                                                    & "'" & DS3.Tables(0).Rows(j)("DISCHSTATUS") & "'," _
                                                    & "'" & DS3.Tables(0).Rows(j)("DISCHTYPE") & "'," _
                                                    & "'" & DS3.Tables(0).Rows(j)("REFEROUTHOSP") & "'," _
                                                    & "'" & DS3.Tables(0).Rows(j)("CAUSEOUT") & "'," _
                                                    & "'" & DS3.Tables(0).Rows(j)("COST") & "'," _
                                                    & "'" & DS3.Tables(0).Rows(j)("PRICE") & "'," _
                                                    & "'" & DS3.Tables(0).Rows(j)("PAYPRICE") & "'," _
                                                    & "'" & DS3.Tables(0).Rows(j)("ACTUALPAY") & "'," _
                                                    & "'" & DS3.Tables(0).Rows(j)("PROVIDER") & "'," _
                                                    & "'" & DS3.Tables(0).Rows(j)("D_UPDATE") & "'," _
                                                    & "'" & DS3.Tables(0).Rows(j)("DRG") & "'," _
                                                    & "'" & DS3.Tables(0).Rows(j)("RW") & "'," _
                                                    & "'" & DS3.Tables(0).Rows(j)("ADJRW") & "'," _
                                                    & "'" & DS3.Tables(0).Rows(j)("ERROR") & "'," _
                                                    & "'" & DS3.Tables(0).Rows(j)("WARNING") & "'," _
                                                    & "'" & DS3.Tables(0).Rows(j)("ACTLOS") & "'," _
                                                    & "''," _
                                                    & "'" & DS3.Tables(0).Rows(j)("CID") & "'," _
                                                    & "'" & vUSERID & "'," _
                                                    & "'2'," _
                                                    & "'3','0' " _
                                                    & "")
                        End If
                        ' Num counts every source row handled, including rows skipped because the
                        ' local copy was not older. It runs across all groups, so the label shows
                        ' a running total.
                        Num = Num + 1
                        Label8.Text = "นำเข้าได้ " & Num & " รายการ"
                        Label8.Refresh()
                        ' The percentage uses Double division and is then converted to Integer.
                        ' For example, row 3 of 8 gives 300/8 = 37.5, which becomes 38; the last
                        ' row always gives 100.
                        ProgressBar1.Value = (((j + 1) * 100) / DS3.Tables(0).Rows.Count)
                        ProgressBar1.Refresh()
                    Next
                    Label8.Refresh()
                End If

                ' After each group the bar shows the share of groups done, e.g. 1 of 4 gives 25.
                ' The inner loop resets it to 0 when the next group has rows, so the bar moves
                ' back and forth between the two scales.
                ProgressBar1.Value = (((i + 1) * 100) / DS2.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next
        End If
        ' The default cursor is restored only when the method reaches its end; an exception from a
        ' query or insert leaves the wait cursor showing.
        Cursor.Current = Cursors.Default
    End Sub

End Class
