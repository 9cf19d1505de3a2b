' Pulls surveillance records for a date range from a PostgreSQL source over ODBC and merges them
' into the local m_surveillance table. The query's columns, table, filter and date expression are
' read from the script table l_script_43_p3 under the name SURVEILLANCE. The lower date bound
' comes from the newest previously imported row, or from the date pickers when chkDate is ticked.
' Each fetched row is matched on CID, SEQ and DIAGCODE: new keys are inserted, and existing keys
' are replaced only when the incoming D_UPDATE is newer. Progress is shown in Label8 and
' ProgressBar1 as rows are handled.
Imports ThaiIDCard
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Reflection.Assembly
Imports MySql.Data.MySqlClient

Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form


#Region "SURVEILLANCE"
    Private Sub SURVEILLANCE()

        Cursor.Current = Cursors.WaitCursor

        Dim conn As OdbcConnection
        Dim da As OdbcDataAdapter
        Dim ds As DataSet
        Dim SQL1, SQL2, SQL3, FILE_ID As String
        Dim tmpCount As Integer = 0

        Dim tmpUpdate As String = ""
        Dim tmpUpdate1 As String = tmpUpdateTime

        ' Finds the newest D_UPDATE among rows whose FILE_ID is '0', which are the rows this
        ' routine writes. The first eight characters are read as yyyyMMdd and reformatted with
        ' dashes, so "20230415…" becomes "2023-04-15".
        Dim dsc As DataSet = ClsBusiness.SELECT_TABLE("D_UPDATE", " m_surveillance ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If dsc.Tables(0).Rows.Count > 0 Then
            tmpUpdate = dsc.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 4) & "-" & dsc.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(4, 2) & "-" & dsc.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(6, 2)
        Else
            ' With no earlier import there is no lower bound. This all-zero text compares below
            ' any dash-formatted date, so the whole range up to the upper bound is fetched.
            tmpUpdate = "00000000000000"
        End If

        SQL1 = ""
        SQL2 = ""
        SQL3 = ""
        FILE_ID = ""

        ' SQL1 is the column list, SQL2 the source table and SQL3 the filter, with a null filter
        ' turned into an empty string. The script row's D_UPDATE field holds the expression that
        ' the date range is applied to, and it is kept in FILE_ID.
        ds = ClsBusiness.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'SURVEILLANCE' ")
        If ds.Tables(0).Rows.Count > 0 Then
            SQL1 = ds.Tables(0).Rows(0).Item("SQL1")
            SQL2 = ds.Tables(0).Rows(0).Item("SQl2")
            SQL3 = ds.Tables(0).Rows(0).Item("SQl3")
            FILE_ID = ds.Tables(0).Rows(0).Item("D_UPDATE")
        End If

        ' A ticked chkDate replaces both bounds. Each picker's year has 543 subtracted, so
        ' 2566-04-15 becomes "2023-04-15". Otherwise the upper bound stays tmpUpdateTime.
        If chkDate.Checked = True Then
            tmpUpdate = CStr(CInt(Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
            tmpUpdate1 = CStr(CInt(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
        End If

        conn = New OdbcConnection
        ds = New DataSet

        ' Uses the ODBC data source named PG and overrides its database, host, port and login with
        ' the values typed on the form.
        Dim csb As New OdbcConnectionStringBuilder()
        csb.Dsn = "PG"
        csb("database") = txtDatabaseName.Text
        csb("server") = txtHost.Text
        csb("port") = txtPort.Text
        csb("uid") = txtUserID.Text
        csb("pwd") = txtPassword.Text
        Dim Constr As String = csb.ConnectionString

        ' The range is half-open: rows on the lower date are included and rows on the upper date
        ' are excluded, with both compared as text against the script's date expression.
        Dim Str As String = "SELECT " & SQL1 & " FROM " & SQL2 & " WHERE " & SQL3 & " AND ((" & FILE_ID & ") >= '" & tmpUpdate & "' AND (" & FILE_ID & ") < '" & tmpUpdate1 & "' ) "

        ' The adapter below is built from the connection string rather than from conn, so Fill
        ' opens and closes its own connection. Opening conn here means a bad host or login throws
        ' before any query runs.
        With conn
            If .State = ConnectionState.Open Then
                .Close()
            End If
            .ConnectionString = Constr
            .Open()
        End With

        da = New OdbcDataAdapter(Str, Constr)
        da.Fill(ds)
        conn.Close()

        ' Every non-null string cell is escaped in place with MySqlHelper.EscapeString. The values
        ' are then spliced into the MySQL statements below, and the key columns used in the WHERE
        ' clauses are escaped too.
        For Each row As DataRow In ds.Tables(0).Rows
            For Each col As DataColumn In ds.Tables(0).Columns
                If col.DataType Is GetType(String) AndAlso Not IsDBNull(row(col)) Then row(col) = MySqlHelper.EscapeString(CStr(row(col)))
            Next
        Next

        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                ' The key values are kept as Object so they can be both concatenated into SQL and
                ' compared, as in the date check below.
                Dim tdCID As Object = ds.Tables(0).Rows(i).Item("CID")
                Dim tdSEQ As Object = ds.Tables(0).Rows(i).Item("SEQ")
                Dim tdDIAGCODE As Object = ds.Tables(0).Rows(i).Item("DIAGCODE")
                Dim tdD_UPDATE As Object = ds.Tables(0).Rows(i).Item("D_UPDATE")

                ' Looks for an existing local row with the same CID, SEQ and DIAGCODE.
                Dim dst As DataSet = ClsBusiness.SELECT_TABLE("CID,D_UPDATE", "m_surveillance ", " WHERE CID = '" & tdCID & "' AND SEQ = '" & tdSEQ & "' AND DIAGCODE = '" & tdDIAGCODE & "' ")
                If dst.Tables(0).Rows.Count > 0 Then
                    ' An existing row is replaced only when its stored D_UPDATE is older than the
                    ' incoming one. Rows with an equal or newer stored date are left untouched.
                    If dst.Tables(0).Rows(0).Item("D_UPDATE") < tdD_UPDATE Then
                        ' The existing row is deleted and a full new row is inserted, so no column
                        ' of the old row survives.
                        ClsBusinessEntity.Delete_table("m_surveillance ", " WHERE CID = '" & tdCID & "' AND SEQ = '" & tdSEQ & "' AND DIAGCODE = '" & tdDIAGCODE & "'  ")
                        ' HOSPCODE is taken from vHcode rather than from the source row. CODE506
                        ' and CODE506LAST are looked up from DIAGCODE and DIAGCODELAST, and
                        ' USER_REC is vUSERID. The last three values are fixed as '2', '3' and
                        ' '0'. Because FILE_ID is '0', the query at the top of this routine finds
                        ' these rows on the next run.
                        ClsBusinessEntity.Insertm_table("m_surveillance (HOSPCODE,PID,SEQ,DATE_SERV,AN,DATETIME_ADMIT,SYNDROME,DIAGCODE,CODE506,DIAGCODELAST,CODE506LAST,ILLDATE,ILLHOUSE,ILLVILLAGE,ILLTAMBON,ILLAMPUR,ILLCHANGWAT,LATITUDE,LONGITUDE,PTSTATUS,DATE_DEATH,COMPLICATION,ORGANISM,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & vHcode & "','" & ds.Tables(0).Rows(i).Item("PID") & "'," & _
                                                        "'" & ds.Tables(0).Rows(i).Item("SEQ") & "'," & _
                                                        "'" & ds.Tables(0).Rows(i).Item("DATE_SERV") & "'," & _
                                                        "'" & ds.Tables(0).Rows(i).Item("AN") & "'," & _
                                                        "'" & ds.Tables(0).Rows(i).Item("DATETIME_ADMIT") & "'," & _
                                                        "'" & ds.Tables(0).Rows(i).Item("SYNDROME") & "'," & _
                                                        "'" & ds.Tables(0).Rows(i).Item("DIAGCODE") & "'," & _
                                                        "'" & ClsBusiness.SELECT_NAME_CODE506(ds.Tables(0).Rows(i).Item("DIAGCODE")) & "'," & _
                                                        "'" & ds.Tables(0).Rows(i).Item("DIAGCODELAST") & "'," & _
                                                        "'" & ClsBusiness.SELECT_NAME_CODE506(ds.Tables(0).Rows(i).Item("DIAGCODELAST")) & "'," & _
                                                        "'" & ds.Tables(0).Rows(i).Item("ILLDATE") & "'," & _
                                                        "'" & ds.Tables(0).Rows(i).Item("ILLHOUSE") & "'," & _
                                                        "'" & ds.Tables(0).Rows(i).Item("ILLVILLAGE") & "'," & _
                                                        "'" & ds.Tables(0).Rows(i).Item("ILLTAMBON") & "'," & _
                                                        "'" & ds.Tables(0).Rows(i).Item("ILLAMPUR") & "'," & _
                                                        "'" & ds.Tables(0).Rows(i).Item("ILLCHANGWAT") & "'," & _
                                                        "'" & ds.Tables(0).Rows(i).Item("LATITUDE") & "'," & _
                                                        "'" & ds.Tables(0).Rows(i).Item("LONGITUDE") & "'," & _
                                                        "'" & ds.Tables(0).Rows(i).Item("PTSTATUS") & "'," & _
                                                        "'" & ds.Tables(0).Rows(i).Item("DATE_DEATH") & "'," & _
                                                        "'" & ds.Tables(0).Rows(i).Item("COMPLICATION") & "'," & _
                                                        "'" & ds.Tables(0).Rows(i).Item("ORGANISM") & "'," & _
                                                        "'" & ds.Tables(0).Rows(i).Item("PROVIDER") & "'," & _
                                                        "'" & ds.Tables(0).Rows(i).Item("D_UPDATE") & "'," & _
                                                        "'" & ds.Tables(0).Rows(i).Item("CID") & "'," & _
                                                        "'" & vUSERID & "'," & _
                                                        "'2'," & _
                                                        "'3','0' " & _
                                                        "" & _
                                                        "")
                    End If
                Else

                    ' This insert is for a key not yet present locally. It uses the same column
                    ' mapping and fixed values as the replace branch, so a change to one statement
                    ' must be made to both.
                    ClsBusinessEntity.Insertm_table("m_surveillance (HOSPCODE,PID,SEQ,DATE_SERV,AN,DATETIME_ADMIT,SYNDROME,DIAGCODE,CODE506,DIAGCODELAST,CODE506LAST,ILLDATE,ILLHOUSE,ILLVILLAGE,ILLTAMBON,ILLAMPUR,ILLCHANGWAT,LATITUDE,LONGITUDE,PTSTATUS,DATE_DEATH,COMPLICATION,ORGANISM,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & vHcode & "','" & ds.Tables(0).Rows(i).Item("PID") & "'," & _
                                                    "'" & ds.Tables(0).Rows(i).Item("SEQ") & "'," & _
                                                    "'" & ds.Tables(0).Rows(i).Item("DATE_SERV") & "'," & _
                                                    "'" & ds.Tables(0).Rows(i).Item("AN") & "'," & _
                                                    "'" & ds.Tables(0).Rows(i).Item("DATETIME_ADMIT") & "'," & _
                                                    "'" & ds.Tables(0).Rows(i).Item("SYNDROME") & "'," & _
                                                    "'" & ds.Tables(0).Rows(i).Item("DIAGCODE") & "'," & _
                                                    "'" & ClsBusiness.SELECT_NAME_CODE506(ds.Tables(0).Rows(i).Item("DIAGCODE")) & "'," & _
                                                    "'" & ds.Tables(0).Rows(i).Item("DIAGCODELAST") & "'," & _
                                                    "'" & ClsBusiness.SELECT_NAME_CODE506(ds.Tables(0).Rows(i).Item("DIAGCODELAST")) & "'," & _
                                                    "'" & ds.Tables(0).Rows(i).Item("ILLDATE") & "'," & _
                                                    "'" & ds.Tables(0).Rows(i).Item("ILLHOUSE") & "'," & _
                                                    "'" & ds.Tables(0).Rows(i).Item("ILLVILLAGE") & "'," & _
                                                    "'" & ds.Tables(0).Rows(i).Item("ILLTAMBON") & "'," & _
                                                    "'" & ds.Tables(0).Rows(i).Item("ILLAMPUR") & "'," & _
                                                    "'" & ds.Tables(0).Rows(i).Item("ILLCHANGWAT") & "'," & _
                                                    "'" & ds.Tables(0).Rows(i).Item("LATITUDE") & "'," & _
                                                    "'" & ds.Tables(0).Rows(i).Item("LONGITUDE") & "'," & _
                                                    "'" & ds.Tables(0).Rows(i).Item("PTSTATUS") & "'," & _
                                                    "'" & ds.Tables(0).Rows(i).Item("DATE_DEATH") & "'," & _
                                                    "'" & ds.Tables(0).Rows(i).Item("COMPLICATION") & "'," & _
                                                    "'" & ds.Tables(0).Rows(i).Item("ORGANISM") & "'," & _
                                                    "'" & ds.Tables(0).Rows(i).Item("PROVIDER") & "'," & _
                                                    "'" & ds.Tables(0).Rows(i).Item("D_UPDATE") & "'," & _
                                                    "'" & ds.Tables(0).Rows(i).Item("CID") & "'," & _
                                                    "'" & vUSERID & "'," & _
                                                    "'2'," & _
                                                    "'3','0' " & _
                                                    "" & _
                                                    "")
                End If


                ' Counts every fetched row, including existing rows skipped because they were not
                ' older, so the label shows rows processed rather than rows written.
                tmpCount += 1

                Label8.Text = "นำเข้าได้ " & CStr(tmpCount) & " รายการ"
                Label8.Refresh()

                ' Converts the position to a percentage. With 4 rows the first gives 100/4 = 25.
                ' With 3 rows the first gives 33.33…, which the integer property stores as 33. The
                ' last row always yields 100.
                ProgressBar1.Value = (((i + 1) * 100) / ds.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next
        End If

        ' Restores the normal cursor once every row has been handled, or at once when the query
        ' returned nothing.
        Cursor.Current = Cursors.Default

    End Sub
#End Region

End Class
