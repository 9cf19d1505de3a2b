' Imports remote special-service records over ODBC and merges them into the local m_specialpp
' table. SPECIALPP reads its SELECT list, source table, date expression and extra filter from the
' l_script_43_p3 row for 'SPECIALPP', and picks a date window. It fills a DataSet, then for each
' row inserts it, replaces an older local copy, or leaves the local row alone. EscapeSqlValue
' quotes the values placed in the local statements, and Label8 and ProgressBar1 report progress
' row by row.
Imports System.Data.Odbc
Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing or DBNull becomes an empty string, so a missing column is stored as ''. Otherwise
    ''' backslashes and single quotes are doubled, so O'Brien\x becomes O''Brien\\x inside the
    ''' quoted literal.
    ''' </summary>
    Private Shared Function EscapeSqlValue(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return CStr(value).Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub SPECIALPP()
        '---สิทธิพิเศษ
        Cursor.Current = Cursors.WaitCursor

        Dim DT As New DataSet
        Dim DA As OdbcDataAdapter
        Dim OdbcConnection1 As OdbcConnection
        OdbcConnection1 = New System.Data.Odbc.OdbcConnection
        Dim crCursCID As Integer = 0
        Dim S_CURSOR, wherestr, varSQL As String
        Dim SQL1 As String
        Dim D_UPDATE As String
        Dim varConn As String
        Dim sDatetimeLastUpdate As String = ""
        ' The upper bound defaults to tmpUpdateTime unless the date pickers override it below.
        Dim sEnd_sDatetimeLastUpdate As String = tmpUpdateTime

        ' Only rows with FILE_ID '0' are considered, which is the FILE_ID this import writes, so
        ' the newest of them marks where the previous import stopped.
        Dim DT_DATETIMELASTUPDATE As DataSet = Lc_Business.SELECT_TABLE("D_UPDATE", " m_specialpp ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If DT_DATETIMELASTUPDATE.Tables(0).Rows.Count > 0 Then
            ' Assumes D_UPDATE text starts with eight digits in year, month, day order and
            ' rewrites them as yyyy-MM-dd; shorter text would make Substring throw.
            sDatetimeLastUpdate = DT_DATETIMELASTUPDATE.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 4) & "-" & DT_DATETIMELASTUPDATE.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(4, 2) & "-" & DT_DATETIMELASTUPDATE.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(6, 2)
        Else
            ' With no earlier imported rows, this zero string serves as the lower bound.
            sDatetimeLastUpdate = "00000000000000"
        End If
        SQL1 = ""
        S_CURSOR = ""
        wherestr = ""
        D_UPDATE = ""

        Dim dtUP As DataSet = Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'SPECIALPP' ")
        If dtUP.Tables(0).Rows.Count > 0 Then
            SQL1 = dtUP.Tables(0).Rows(0)("SQL1")
            S_CURSOR = dtUP.Tables(0).Rows(0)("SQl2")
            wherestr = dtUP.Tables(0).Rows(0)("SQl3")
            D_UPDATE = dtUP.Tables(0).Rows(0)("D_UPDATE")
        End If

        If chkDate.Checked = True Then
            ' Replaces the automatic window with the two pickers, subtracting 543 from each year,
            ' so a picker year of 2567 yields 2024.
            sDatetimeLastUpdate = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
            sEnd_sDatetimeLastUpdate = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
        End If


        varConn = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""

        ' The window is half-open (start included, end excluded), and wherestr is appended
        ' directly after it, so it must begin with its own connective such as AND.
        varSQL = "SELECT " & SQL1 & " FROM " & S_CURSOR & " WHERE (" & D_UPDATE & ") >= '" & sDatetimeLastUpdate & "' AND (" & D_UPDATE & ") < '" & sEnd_sDatetimeLastUpdate & "' " & wherestr & " "

        With OdbcConnection1
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = varConn
            .Open()
        End With

        ' The adapter receives the connection string rather than OdbcConnection1, so it opens and
        ' closes its own connection for the fill.
        DA = New OdbcDataAdapter(varSQL, varConn)
        DA.Fill(DT)
        OdbcConnection1.Close()
        Dim cid As Object
        Dim seq As Object
        Dim PPSPECIAL As Object
        Dim dUpdateValue As Object
        If DT.Tables(0).Rows.Count > 0 Then
            For i = 0 To DT.Tables(0).Rows.Count - 1
                cid = DT.Tables(0).Rows(i).Item("CID")
                seq = DT.Tables(0).Rows(i).Item("SEQ")
                PPSPECIAL = DT.Tables(0).Rows(i).Item("PPSPECIAL")
                dUpdateValue = DT.Tables(0).Rows(i).Item("D_UPDATE")
                ' A local row is matched on CID, SEQ and PPSPECIAL together.
                Dim DT_m_ppspecial As DataSet = Lc_Business.SELECT_TABLE("PID,D_UPDATE", "m_specialpp", " WHERE CID = '" & EscapeSqlValue(cid) & "' AND SEQ = '" & EscapeSqlValue(seq) & "' AND PPSPECIAL = '" & EscapeSqlValue(PPSPECIAL) & "'")
                If DT_m_ppspecial.Tables(0).Rows.Count > 0 Then
                    ' The local row is replaced only when its D_UPDATE is older than the incoming
                    ' one; an equal or newer local value means the source row is skipped.
                    If DT_m_ppspecial.Tables(0).Rows(0)("D_UPDATE") < dUpdateValue Then
                        Lc_BusinessEntity.Delete_table("m_specialpp", " WHERE CID = '" & EscapeSqlValue(cid) & "'  AND SEQ = '" & EscapeSqlValue(seq) & "' AND PPSPECIAL = '" & EscapeSqlValue(PPSPECIAL) & "' ")
                        ' STATUS_AF, MYDATA and FILE_ID are fixed at '2', '3' and '0'; FILE_ID '0'
                        ' is what the next run's start-date lookup searches for.
                        Lc_BusinessEntity.Insertm_table("m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & EscapeSqlValue(vHcode) & "','" & EscapeSqlValue(DT.Tables(0).Rows(i).Item("PID")) & "'," & "'" & EscapeSqlValue(DT.Tables(0).Rows(i).Item("SEQ")) & "'," & "'" & EscapeSqlValue(DT.Tables(0).Rows(i).Item("DATE_SERV")) & "'," & "'" & EscapeSqlValue(DT.Tables(0).Rows(i).Item("SERVPLACE")) & "'," & "'" & EscapeSqlValue(DT.Tables(0).Rows(i).Item("PPSPECIAL")) & "'," & "'" & EscapeSqlValue(DT.Tables(0).Rows(i).Item("PPSPLACE")) & "'," & "'" & EscapeSqlValue(DT.Tables(0).Rows(i).Item("PROVIDER")) & "'," & "'" & EscapeSqlValue(DT.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & "'" & EscapeSqlValue(DT.Tables(0).Rows(i).Item("CID")) & "'," & "'" & EscapeSqlValue(vUSERID) & "'," & "'2'," & "'3','0' " & "")
                    End If
                Else
                    Lc_BusinessEntity.Insertm_table("m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & EscapeSqlValue(vHcode) & "','" & EscapeSqlValue(DT.Tables(0).Rows(i).Item("PID")) & "'," & "'" & EscapeSqlValue(DT.Tables(0).Rows(i).Item("SEQ")) & "'," & "'" & EscapeSqlValue(DT.Tables(0).Rows(i).Item("DATE_SERV")) & "'," & "'" & EscapeSqlValue(DT.Tables(0).Rows(i).Item("SERVPLACE")) & "'," & "'" & EscapeSqlValue(DT.Tables(0).Rows(i).Item("PPSPECIAL")) & "'," & "'" & EscapeSqlValue(DT.Tables(0).Rows(i).Item("PPSPLACE")) & "'," & "'" & EscapeSqlValue(DT.Tables(0).Rows(i).Item("PROVIDER")) & "'," & "'" & EscapeSqlValue(DT.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & "'" & EscapeSqlValue(DT.Tables(0).Rows(i).Item("CID")) & "'," & "'" & EscapeSqlValue(vUSERID) & "'," & "'2'," & "'3','0' " & "")
                End If
                ' The count includes skipped rows, so it reports rows processed, not rows written.
                crCursCID = crCursCID + 1
                Me.Label8.Text = "นำเข้าได้ " & crCursCID & " รายการ"
                Me.Label8.Refresh()

                ' The percentage is converted to an integer, so with three rows the bar moves to
                ' 33, 67 and 100.
                Me.ProgressBar1.Value = ((i + 1) * 100) / DT.Tables(0).Rows.Count
                Me.ProgressBar1.Refresh()

            Next
        End If


        ' The wait cursor is restored only when the method finishes; an exception earlier leaves
        ' this line unreached.
        Cursor.Current = Cursors.Default
    End Sub
End Class
