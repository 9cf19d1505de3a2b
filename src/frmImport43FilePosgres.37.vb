' Copies rows from an ODBC source into two local tables, one per import method, and merges them by
' key so each local record keeps its newest version. Both methods follow the same path. They read
' the latest D_UPDATE of earlier imports from the local table and load the SELECT, FROM, WHERE and
' date-column fragments for their file from l_script_43_p3. They then build a date-windowed query,
' fill a DataSet over ODBC and walk the rows, replacing or inserting locally. They share the
' connection text boxes, chkDate and the two date pickers, tmpUpdateTime as the default upper
' bound, and the Label8 and ProgressBar1 progress display.
Imports System.Data.Odbc
Imports System.Data.OleDb
Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Imports community activity rows into m_community_activity, keyed locally by VID, DATE_START,
    ''' DATE_FINISH and COMACTIVITY.
    ''' </summary>
    Private Sub COMMUNITY_ACTIVITY()
        Cursor.Current = Cursors.WaitCursor
        Dim dt As New DataSet
        Dim da As OdbcDataAdapter

        Dim SQL1, SQL2, SQL3, SQL5 As String
        Dim n As Integer = 0
        Dim vFdate As String = ""
        ' The upper bound defaults to tmpUpdateTime unless the user picks a range, and it is
        ' exclusive in the query below.
        Dim vLdate As String = tmpUpdateTime

        ' The window starts from the newest D_UPDATE among rows that an earlier run wrote with
        ' FILE_ID '0', so only source rows changed since then are fetched.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_community_activity ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If ds.Tables(0).Rows.Count > 0 Then
            ' Uses the first eight characters as year, month and day, so a stored 20240315103000
            ' becomes 2024-03-15. The time is dropped, so rows from that whole day are fetched
            ' again and settled by the merge below.
            vFdate = ds.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 4) & "-" & ds.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(4, 2) & "-" & ds.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(6, 2)
        Else
            vFdate = "00000000000000"
        End If
        SQL1 = ""
        SQL2 = ""
        SQL3 = ""
        SQL5 = ""
        ' The query lives in l_script_43_p3 under the file name: SQL1 is the select list, SQl2 the
        ' FROM clause, SQl3 the WHERE condition, and D_UPDATE the expression the date window is
        ' applied to.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'COMMUNITY_ACTIVITY' ")
        If ds.Tables(0).Rows.Count > 0 Then
            SQL1 = ds.Tables(0).Rows(0)("SQL1")
            SQL2 = ds.Tables(0).Rows(0)("SQl2")
            SQL3 = ds.Tables(0).Rows(0)("SQl3")
            SQL5 = ds.Tables(0).Rows(0)("D_UPDATE")
        End If
        ' When chkDate is checked, both pickers replace both bounds, including the start date
        ' taken from earlier imports.
        If chkDate.Checked Then
            ' Subtracts 543 from the picker's year and copies month and day unchanged, so a picker
            ' formatted as 25670315 yields 2024-03-15.
            vFdate = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
            vLdate = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)

        End If
        Dim conn As New OdbcConnection

        Dim strConn As String = ""
        Dim strSQL As String

        ' Connection details come straight from the form's text boxes, against the DSN named PG.
        strConn = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""

        ' The window includes its start and excludes its end on the SQL5 expression, so bounds
        ' 2024-03-01 and 2024-04-01 take March rows only. SQl3 is joined with AND, so it must be a
        ' complete predicate on its own.
        strSQL = "SELECT " & SQL1 & " FROM " & SQL2 & " WHERE " & SQL3 & " AND ((" & SQL5 & ") >= '" & vFdate & "' AND (" & SQL5 & ") < '" & vLdate & "' ) "
        If conn.State = ConnectionState.Open Then conn.Close()
        conn.ConnectionString = strConn
        conn.Open()

        ' The adapter is given the connection string rather than conn, so Fill opens and closes
        ' its own connection.
        da = New OdbcDataAdapter(strSQL, strConn)

        da.Fill(dt)

        conn.Close()
        ' With no source rows, nothing is written and the label and progress bar keep their
        ' previous values.
        If dt.Tables(0).Rows.Count > 0 Then
            Dim VID, DATE_START, DATE_FINISH, COMACTIVITY, D_UPDATE As Object
            For i As Integer = 0 To dt.Tables(0).Rows.Count - 1
                VID = dt.Tables(0).Rows(i)("VID")
                DATE_START = dt.Tables(0).Rows(i)("DATE_START")
                DATE_FINISH = dt.Tables(0).Rows(i)("DATE_FINISH")
                COMACTIVITY = dt.Tables(0).Rows(i)("COMACTIVITY")
                D_UPDATE = dt.Tables(0).Rows(i)("D_UPDATE")

                ' Looks up the local row with the same four key values, each passed through
                ' SqlText before being quoted.
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("VID,D_UPDATE", " m_community_activity ", " WHERE VID = '" & SqlText(VID) & "' AND DATE_START  = '" & SqlText(DATE_START) & "' AND DATE_FINISH  = '" & SqlText(DATE_FINISH) & "' AND COMACTIVITY = '" & SqlText(COMACTIVITY) & "' ")
                If ds.Tables(0).Rows.Count > 0 Then
                    ' The local row is replaced only when the source D_UPDATE is strictly later.
                    ' An equal or older source row leaves it untouched but is still counted below.
                    If ds.Tables(0).Rows(0)("D_UPDATE") < D_UPDATE Then
                        ' Deleting every row with this key and then inserting leaves exactly one
                        ' local row per key.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_community_activity ", " WHERE VID = '" & SqlText(VID) & "' AND DATE_START  = '" & SqlText(DATE_START) & "' AND DATE_FINISH  = '" & SqlText(DATE_FINISH) & "' AND COMACTIVITY = '" & SqlText(COMACTIVITY) & "' ")

                        ' HOSPCODE and USER_REC come from ModVariable, not the source row.
                        ' STATUS_AF, MYDATA and FILE_ID are fixed at '2', '3' and '0', and FILE_ID
                        ' '0' is what the start-date query at the top filters on.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_community_activity (HOSPCODE,VID,DATE_START,DATE_FINISH,COMACTIVITY,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,MYDATA,FILE_ID)", _
                                 "" & "'" & ModVariable.vHcode & "','" & SqlText(dt.Tables(0).Rows(i)("VID")) & "'," & _
                                 "" & "'" & SqlText(dt.Tables(0).Rows(i)("DATE_START")) & "'," & _
                                 "" & "'" & SqlText(dt.Tables(0).Rows(i)("DATE_FINISH")) & "'," & _
                                 "" & "'" & SqlText(dt.Tables(0).Rows(i)("COMACTIVITY")) & "'," & _
                                 "" & "'" & SqlText(dt.Tables(0).Rows(i)("PROVIDER")) & "'," & _
                                 "" & "'" & SqlText(dt.Tables(0).Rows(i)("D_UPDATE")) & "'," & _
                                 "" & "'" & ModVariable.vUSERID & "'," & _
                                 "" & "'2'," & _
                                 "" & "'3','0' " & _
                                 "" & "")
                    End If
                Else
                    ' Keys not yet present locally are inserted with the same columns and fixed
                    ' values as in the replacement branch.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_community_activity (HOSPCODE,VID,DATE_START,DATE_FINISH,COMACTIVITY,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,MYDATA,FILE_ID)", _
                                 "" & "'" & ModVariable.vHcode & "','" & SqlText(dt.Tables(0).Rows(i)("VID")) & "'," & _
                                 "" & "'" & SqlText(dt.Tables(0).Rows(i)("DATE_START")) & "'," & _
                                 "" & "'" & SqlText(dt.Tables(0).Rows(i)("DATE_FINISH")) & "'," & _
                                 "" & "'" & SqlText(dt.Tables(0).Rows(i)("COMACTIVITY")) & "'," & _
                                 "" & "'" & SqlText(dt.Tables(0).Rows(i)("PROVIDER")) & "'," & _
                                 "" & "'" & SqlText(dt.Tables(0).Rows(i)("D_UPDATE")) & "'," & _
                                 "" & "'" & ModVariable.vUSERID & "'," & _
                                 "" & "'2'," & _
                                 "" & "'3','0' " & _
                                 "" & "")
                End If
                ' n counts every source row read, including skipped ones, so the label shows rows
                ' processed rather than rows written.
                n = n + 1
                Label8.Text = "นำเข้าได้ " & n & " รายการ"
                Label8.Refresh()

                ' Shows the percentage of rows done. With 3 rows the bar reads 33, 67 and 100,
                ' because CInt rounds 33.3 and 66.7.
                ProgressBar1.Value = CInt(((i + 1) * 100) / dt.Tables(0).Rows.Count)
                ProgressBar1.Refresh()

            Next

        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Imports ICF rows the same way as COMMUNITY_ACTIVITY, reading the ICF script entry and keying
    ''' m_icf rows by CID, DATE_SERV and ICF.
    ''' </summary>
    Private Sub ICF()
        Cursor.Current = Cursors.WaitCursor
        Dim dt As New DataSet
        Dim da As OdbcDataAdapter

        Dim SQL1, SQL2, SQL3, SQL5 As String
        Dim n As Integer = 0
        Dim vFdate As String = ""
        Dim vLdate As String = tmpUpdateTime

        ' Resumes from the newest D_UPDATE among m_icf rows with FILE_ID '0', using the same
        ' eight-character date cut as above.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_icf ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If ds.Tables(0).Rows.Count > 0 Then
            vFdate = ds.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 4) & "-" & ds.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(4, 2) & "-" & ds.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(6, 2)
        Else
            vFdate = "00000000000000"
        End If
        SQL1 = ""
        SQL2 = ""
        SQL3 = ""
        SQL5 = ""
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'ICF' ")
        If ds.Tables(0).Rows.Count > 0 Then
            SQL1 = ds.Tables(0).Rows(0)("SQL1")
            SQL2 = ds.Tables(0).Rows(0)("SQl2")
            SQL3 = ds.Tables(0).Rows(0)("SQl3")
            SQL5 = ds.Tables(0).Rows(0)("D_UPDATE")
        End If
        If chkDate.Checked Then
            vFdate = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
            vLdate = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)

        End If
        Dim conn As New OdbcConnection

        Dim strConn As String = ""
        Dim strSQL As String

        strConn = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""

        ' The same window applies here: it includes its start and excludes its end.
        strSQL = "SELECT " & SQL1 & " FROM " & SQL2 & " WHERE " & SQL3 & " AND ((" & SQL5 & ") >= '" & vFdate & "' AND (" & SQL5 & ") < '" & vLdate & "' ) "
        If conn.State = ConnectionState.Open Then conn.Close()
        conn.ConnectionString = strConn
        conn.Open()

        da = New OdbcDataAdapter(strSQL, strConn)

        da.Fill(dt)

        conn.Close()
        If dt.Tables(0).Rows.Count > 0 Then
            Dim CID, DATE_SERV, ICF, D_UPDATE As Object
            For i As Integer = 0 To dt.Tables(0).Rows.Count - 1
                CID = dt.Tables(0).Rows(i)("CID")
                DATE_SERV = dt.Tables(0).Rows(i)("DATE_SERV")
                ICF = dt.Tables(0).Rows(i)("ICF")
                D_UPDATE = dt.Tables(0).Rows(i)("D_UPDATE")

                ' Matching uses only CID, DATE_SERV and ICF, so DISABID, PID and SEQ are copied
                ' but play no part in deciding replace or insert.
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("CID,D_UPDATE", " m_icf ", " WHERE CID = '" & SqlText(CID) & "' AND DATE_SERV  = '" & SqlText(DATE_SERV) & "' AND ICF  = '" & SqlText(ICF) & "' ")
                If ds.Tables(0).Rows.Count > 0 Then
                    ' Only a strictly later source D_UPDATE replaces the local row.
                    If ds.Tables(0).Rows(0)("D_UPDATE") < D_UPDATE Then
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_icf ", " WHERE CID = '" & SqlText(CID) & "' AND DATE_SERV  = '" & SqlText(DATE_SERV) & "' AND ICF = '" & SqlText(ICF) & "' ")

                        ' The order of this column list must match the value order below, with CID
                        ' last among the source fields. HOSPCODE, USER_REC and the three fixed
                        ' flags are filled the same way as in the community activity import.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_icf (HOSPCODE,DISABID,PID,SEQ,DATE_SERV,ICF,QUALIFIER,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", _
                                 "" & "'" & ModVariable.vHcode & "','" & SqlText(dt.Tables(0).Rows(i)("DISABID")) & "'," & _
                                 "" & "'" & SqlText(dt.Tables(0).Rows(i)("PID")) & "'," & _
                                 "" & "'" & SqlText(dt.Tables(0).Rows(i)("SEQ")) & "'," & _
                                 "" & "'" & SqlText(dt.Tables(0).Rows(i)("DATE_SERV")) & "'," & _
                                 "" & "'" & SqlText(dt.Tables(0).Rows(i)("ICF")) & "'," & _
                                 "" & "'" & SqlText(dt.Tables(0).Rows(i)("QUALIFIER")) & "'," & _
                                 "" & "'" & SqlText(dt.Tables(0).Rows(i)("PROVIDER")) & "'," & _
                                 "" & "'" & SqlText(dt.Tables(0).Rows(i)("D_UPDATE")) & "'," & _
                                 "" & "'" & SqlText(dt.Tables(0).Rows(i)("CID")) & "'," & _
                                 "" & "'" & ModVariable.vUSERID & "'," & _
                                 "" & "'2'," & _
                                 "" & "'3','0' " & _
                                 "" & "")
                    End If
                Else
                    ' New keys get the same insert as the replacement branch.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_icf (HOSPCODE,DISABID,PID,SEQ,DATE_SERV,ICF,QUALIFIER,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", _
                                 "" & "'" & ModVariable.vHcode & "','" & SqlText(dt.Tables(0).Rows(i)("DISABID")) & "'," & _
                                 "" & "'" & SqlText(dt.Tables(0).Rows(i)("PID")) & "'," & _
                                 "" & "'" & SqlText(dt.Tables(0).Rows(i)("SEQ")) & "'," & _
                                 "" & "'" & SqlText(dt.Tables(0).Rows(i)("DATE_SERV")) & "'," & _
                                 "" & "'" & SqlText(dt.Tables(0).Rows(i)("ICF")) & "'," & _
                                 "" & "'" & SqlText(dt.Tables(0).Rows(i)("QUALIFIER")) & "'," & _
                                 "" & "'" & SqlText(dt.Tables(0).Rows(i)("PROVIDER")) & "'," & _
                                 "" & "'" & SqlText(dt.Tables(0).Rows(i)("D_UPDATE")) & "'," & _
                                 "" & "'" & SqlText(dt.Tables(0).Rows(i)("CID")) & "'," & _
                                 "" & "'" & ModVariable.vUSERID & "'," & _
                                 "" & "'2'," & _
                                 "" & "'3','0' " & _
                                 "" & "")
                End If
                ' Counts every row read, whether or not it was written.
                n = n + 1
                Label8.Text = "นำเข้าได้ " & n & " รายการ"
                Label8.Refresh()

                ' Uses the same rounded percentage as above, and the last row always sets the bar
                ' to 100.
                ProgressBar1.Value = CInt(((i + 1) * 100) / dt.Tables(0).Rows.Count)
                ProgressBar1.Refresh()

            Next

        End If
        Cursor.Current = Cursors.Default
    End Sub
End Class
