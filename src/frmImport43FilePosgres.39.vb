' Pulls inpatient charge rows from a PostgreSQL source over ODBC into the local m_charge_ipd
' table, one admit-date group at a time. CHARGE_IPD first lists the distinct admit months or days
' of discharged visits. For each group it runs a stored SELECT script against the source. Each
' result row is then upserted locally by timestamp comparison. Rows are written with FILE_ID '0',
' and the next run starts from the newest D_UPDATE among those rows.
Imports MySql.Data.MySqlClient
Imports Microsoft.Reporting.WinForms
Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns the value into text with string concatenation, then escapes it through MySqlHelper so
    ''' it can sit inside the single-quoted literals of the local MySQL statements built below.
    ''' </summary>
    Private Shared Function EscapeValue(ByVal value As Object) As String
        Return MySqlHelper.EscapeString("" & value)
    End Function

    ''' <summary>
    ''' Synchronises charges incrementally. It runs a group query, a per-group script query, and a
    ''' per-row existence check, delete and insert against the local store, updating the progress
    ''' bar and counter label as it goes.
    ''' </summary>
    Private Sub CHARGE_IPD()
        Cursor.Current = Cursors.WaitCursor
        Dim i As Integer = 0
        Dim SQL As String = "", SQL2 As String = "", D_UPDATE As String = "", DATE_SERV As String = ""
        Dim Conn As Odbc.OdbcConnection
        Dim DA As Odbc.OdbcDataAdapter, DS As New DataSet, BC_CONN As String
        Dim xD As String = "", xD1 As String = "", FILTER As String = "", FLD As String = "", FILE As String = ""

        Dim tmpDate As String = ""
        ' The upper bound for discharge timestamps starts from tmpUpdateTime and is compared as a
        ' string in the group query.
        Dim tmpUpdateTimeLimit As String = tmpUpdateTime


        ' Finds the newest D_UPDATE among rows already imported by this routine (FILE_ID '0');
        ' rows with a NULL FILE_ID become '' and are ignored.
        Dim dLast As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_charge_ipd ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")


        If dLast.Tables(0).Rows.Count > 0 Then
            ' Reformats the first eight characters of D_UPDATE as yyyy-MM-dd; a value shaped
            ' yyyyMMddHHmmss yields its yyyy-MM-dd prefix. D_UPDATE must be at least eight
            ' characters long or Substring throws.
            tmpDate = dLast.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 4) & "-" & dLast.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(4, 2) & "-" & dLast.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(6, 2)
        Else
            ' Sentinel for "nothing imported yet"; the check below uses it to choose monthly
            ' rather than daily grouping.
            tmpDate = "00000000000000"

        End If
        Conn = New Odbc.OdbcConnection
        Dim DTmp As New DataSet
        BC_CONN = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""
        SQL = ""

        ' On a first import, visits are grouped by admit month (first 7 characters); otherwise
        ' they are grouped by admit day (first 10 characters). Only fully discharged visits are
        ' taken (status '3', money and doctor discharge flags '1'). The discharge timestamp has
        ' 543 subtracted from its year and its '-', ',' and ':' stripped before it is compared as
        ' text against the two bounds.
        If tmpDate = "00000000000000" Then
            SQL = "SELECT SUBSTRING(t_visit.visit_begin_admit_date_time,1,7) AS DATE_SERV FROM t_visit WHERE  t_visit.f_visit_status_id ='3' and t_visit.visit_money_discharge_status ='1' and t_visit.visit_doctor_discharge_status ='1' and length(visit_staff_doctor_discharge_date_time) > 10 and substr(t_visit.visit_begin_admit_date_time,1,4) <> '' and (to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') >= '" & tmpDate & "' and to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') <= '" & tmpUpdateTimeLimit & "') GROUP BY SUBSTRING(t_visit.visit_begin_admit_date_time,1,7)"
        Else
            SQL = "SELECT SUBSTRING(t_visit.visit_begin_admit_date_time,1,10) AS DATE_SERV FROM t_visit WHERE  t_visit.f_visit_status_id ='3' and t_visit.visit_money_discharge_status ='1' and t_visit.visit_doctor_discharge_status ='1' and length(visit_staff_doctor_discharge_date_time) > 10 and substr(t_visit.visit_begin_admit_date_time,1,4) <> '' and (to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') >= '" & tmpDate & "' and to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') <= '" & tmpUpdateTimeLimit & "') GROUP BY SUBSTRING(t_visit.visit_begin_admit_date_time,1,10)"
        End If


        With Conn
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = BC_CONN
            .Open()
        End With
        ' The adapter is given the connection string rather than Conn, so Fill manages its own
        ' connection.
        DA = New Odbc.OdbcDataAdapter(SQL, BC_CONN)
        DA.Fill(DTmp)
        Conn.Close()

        If DTmp.Tables(0).Rows.Count > 0 Then
            ProgressBar1.Value = 0

            ' Each group row gives a DATE_SERV value such as yyyy-MM (month run) or yyyy-MM-dd
            ' (day run).
            For i3 As Integer = 0 To DTmp.Tables(0).Rows.Count - 1

                DATE_SERV = DTmp.Tables(0).Rows(i3).Item("DATE_SERV")

                ' The length of the value decides which SUBSTRING predicate is built, so a
                ' 7-character month value matches every admit day in that month.
                If DATE_SERV.Length = 7 Then
                    DATE_SERV = " SUBSTRING(t_visit.visit_begin_admit_date_time,1,7) = '" & DATE_SERV & "'"
                Else
                    DATE_SERV = " SUBSTRING(t_visit.visit_begin_admit_date_time,1,10) = '" & DATE_SERV & "'"
                End If

                FLD = ""
                FILE = ""
                FILTER = ""
                D_UPDATE = ""
                ' The import script is read from l_script_43_p3. SQL1 holds the column list, SQl2
                ' the FROM clause and SQl3 the WHERE clause. A NULL SQl3 becomes ''.
                Dim DFile As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = '" & "CHARGE_IPD" & "' ")
                If DFile.Tables(0).Rows.Count > 0 Then
                    FLD = DFile.Tables(0).Rows(0).Item("SQL1")
                    FILE = DFile.Tables(0).Rows(0).Item("SQl2")
                    FILTER = DFile.Tables(0).Rows(0).Item("SQl3")
                    D_UPDATE = DFile.Tables(0).Rows(0).Item("D_UPDATE")
                End If

                If chkDate.Checked Then
                    tmpDate = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
                    tmpUpdateTimeLimit = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
                End If

                Dim DS2 As New DataSet
                BC_CONN = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""

                ' Every '#' in the three script parts is replaced by the date predicate. The
                ' script must return CID, AN, WARDSTAY, CHARGEITEM, D_UPDATE and the other columns
                ' read below.
                SQL2 = "SELECT " & FLD.Replace("#", DATE_SERV) & " FROM " & FILE.Replace("#", DATE_SERV) & " WHERE " & FILTER.Replace("#", DATE_SERV) & ""

                With Conn
                    If .State = ConnectionState.Open Then .Close()
                    .ConnectionString = BC_CONN
                    .Open()
                End With
                DA = New Odbc.OdbcDataAdapter(SQL2, BC_CONN)
                DA.Fill(DS2)
                Conn.Close()
                If DS2.Tables(0).Rows.Count > 0 Then
                    For i2 As Integer = 0 To DS2.Tables(0).Rows.Count - 1
                        Dim vAN, vCID, vWARDSTAY As Object
                        Dim vChargeITEM As String
                        vCID = DS2.Tables(0).Rows(i2).Item("CID")
                        vAN = DS2.Tables(0).Rows(i2).Item("AN")
                        vWARDSTAY = DS2.Tables(0).Rows(i2).Item("WARDSTAY")

                        vChargeITEM = ""
                        ' A NULL CHARGEITEM is matched as '' in the existence check.
                        If Not IsDBNull(DS2.Tables(0).Rows(i2).Item("CHARGEITEM")) Then vChargeITEM = DS2.Tables(0).Rows(i2).Item("CHARGEITEM") Else vChargeITEM = ""
                        Dim vTmp As Object = DS2.Tables(0).Rows(i2).Item("D_UPDATE")
                        ' A local row is identified by CID, AN, WARDSTAY and CHARGEITEM together.
                        Dim DsChk As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID,D_UPDATE", "m_charge_ipd", " WHERE CID = '" & EscapeValue(vCID) & "' AND AN = '" & EscapeValue(vAN) & "' AND WARDSTAY = '" & EscapeValue(vWARDSTAY) & "'  AND CHARGEITEM = '" & EscapeValue(vChargeITEM) & "' ")

                        If DsChk.Tables(0).Rows.Count > 0 Then

                            ' The late-bound comparison replaces a local row only when the source
                            ' D_UPDATE is greater. Equal or older source rows are left untouched.
                            If DsChk.Tables(0).Rows(0).Item("D_UPDATE") < vTmp Then
                                ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_charge_ipd", " WHERE CID = '" & EscapeValue(vCID) & "' AND AN = '" & EscapeValue(vAN) & "' AND WARDSTAY = '" & EscapeValue(vWARDSTAY) & "' AND CHARGEITEM = '" & EscapeValue(vChargeITEM) & "' ")
                                ' Replacement is a delete followed by an insert. This path writes
                                ' CHARGELIST as the fixed '000000' instead of the source value.
                                ' STATUS_AF '2', MYDATA '3' and FILE_ID '0' match the new-row
                                ' insert.
                                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_charge_ipd (HOSPCODE,PID,AN,DATETIME_ADMIT,WARDSTAY,CHARGEITEM,CHARGELIST,QUANTITY,INSTYPE,COST,PRICE,PAYPRICE,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & EscapeValue(vHcode) & "','" & EscapeValue(DS2.Tables(0).Rows(i2).Item("PID")) & "'," & "'" & EscapeValue(DS2.Tables(0).Rows(i2).Item("AN")) & "'," & "'" & EscapeValue(DS2.Tables(0).Rows(i2).Item("DATETIME_ADMIT")) & "'," & "'" & EscapeValue(DS2.Tables(0).Rows(i2).Item("WARDSTAY")) & "'," & "'" & EscapeValue(DS2.Tables(0).Rows(i2).Item("CHARGEITEM")) & "'," & "'000000'," & "'" & EscapeValue(DS2.Tables(0).Rows(i2).Item("QUANTITY")) & "'," & "'" & EscapeValue(DS2.Tables(0).Rows(i2).Item("INSTYPE")) & "'," & "'" & EscapeValue(DS2.Tables(0).Rows(i2).Item("COST")) & "'," & "'" & EscapeValue(DS2.Tables(0).Rows(i2).Item("PRICE")) & "'," & "'" & EscapeValue(DS2.Tables(0).Rows(i2).Item("PAYPRICE")) & "'," & "'" & EscapeValue(DS2.Tables(0).Rows(i2).Item("D_UPDATE")) & "'," & "'" & EscapeValue(DS2.Tables(0).Rows(i2).Item("CID")) & "'," & "'" & EscapeValue(vUSERID) & "'," & "'2'," & "'3','0' " & "")
                            End If

                        Else

                            ' New rows keep the source CHARGELIST. FILE_ID '0' makes them count
                            ' toward the starting timestamp of the next run.
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_charge_ipd (HOSPCODE,PID,AN,DATETIME_ADMIT,WARDSTAY,CHARGEITEM,CHARGELIST,QUANTITY,INSTYPE,COST,PRICE,PAYPRICE,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & EscapeValue(vHcode) & "','" & EscapeValue(DS2.Tables(0).Rows(i2).Item("PID")) & "'," & "'" & EscapeValue(DS2.Tables(0).Rows(i2).Item("AN")) & "'," & "'" & EscapeValue(DS2.Tables(0).Rows(i2).Item("DATETIME_ADMIT")) & "'," & "'" & EscapeValue(DS2.Tables(0).Rows(i2).Item("WARDSTAY")) & "'," & "'" & EscapeValue(DS2.Tables(0).Rows(i2).Item("CHARGEITEM")) & "'," & "'" & EscapeValue(DS2.Tables(0).Rows(i2).Item("CHARGELIST")) & "'," & "'" & EscapeValue(DS2.Tables(0).Rows(i2).Item("QUANTITY")) & "'," & "'" & EscapeValue(DS2.Tables(0).Rows(i2).Item("INSTYPE")) & "'," & "'" & EscapeValue(DS2.Tables(0).Rows(i2).Item("COST")) & "'," & "'" & EscapeValue(DS2.Tables(0).Rows(i2).Item("PRICE")) & "'," & "'" & EscapeValue(DS2.Tables(0).Rows(i2).Item("PAYPRICE")) & "'," & "'" & EscapeValue(DS2.Tables(0).Rows(i2).Item("D_UPDATE")) & "'," & "'" & EscapeValue(DS2.Tables(0).Rows(i2).Item("CID")) & "'," & "'" & EscapeValue(vUSERID) & "'," & "'2'," & "'3','0' " & "")

                        End If
                        ' The counter rises for every source row, including rows skipped because
                        ' they were not newer.
                        i += 1
                        Label8.Text = "นำเข้าได้ " & i & " รายการ"
                        Label8.Refresh()
                    Next

                End If
                ' Shows the share of groups finished. With 3 groups it goes 33.3, 66.7 and then
                ' 100, and the Integer property takes the rounded values 33, 67 and 100.
                ProgressBar1.Value = ((i3 + 1) * 100) / DTmp.Tables(0).Rows.Count
                ProgressBar1.Refresh()
            Next


        End If

        Cursor.Current = Cursors.Default
    End Sub
End Class
