' Copies rehabilitation records from an external database, reached over ODBC with connection
' details typed into the form, into the local m_rehabilitation table. REHABILITATION reads its
' query pieces from the local l_script_43_p3 table and works out a date window. It pulls the
' source rows in that window and merges each one by CID, DATE_SERV and REHABCODE, reporting
' progress on Label8 and ProgressBar1. Rows it writes get FILE_ID '0', and the next run starts its
' window from the newest of those rows.
Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

#Region "TABLE2"

    Private Sub REHABILITATION()
        Cursor.Current = Cursors.WaitCursor
        Dim ODBCConn As Odbc.OdbcConnection
        Dim ODBCadapter1 As Odbc.OdbcDataAdapter
        Dim ds1, ds2, ds3 As DataSet
        Dim SQL1, SQL2, SQL3, Condition2, connStr, sql, Last_update As String
        Dim i As Integer = 0
        Dim Last_update1 As String = ""

        Last_update = tmpUpdateTime

        ' The newest D_UPDATE among previously imported rows (FILE_ID '0') becomes the window
        ' start, cut to its first eight characters as yyyy-MM-dd. For example, 20240315101500
        ' becomes 2024-03-15. The value needs at least eight characters or Substring throws.
        ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_rehabilitation ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If ds3.Tables(0).Rows.Count > 0 Then
            Last_update1 = ds3.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 4) & "-" & ds3.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(4, 2) & "-" & ds3.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(6, 2)
        Else
            Last_update1 = "00000000000000"
        End If
        SQL1 = ""
        SQL2 = ""
        SQL3 = ""
        Condition2 = ""
        ' The script row supplies the select list, the FROM clause, the base WHERE clause and the
        ' expression compared against the date window. SQl3 defaults to an empty string when it is
        ' null.
        ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'REHABILITATION' ")
        If ds1.Tables(0).Rows.Count > 0 Then

            SQL1 = ds1.Tables(0).Rows(0)!SQL1
            SQL2 = ds1.Tables(0).Rows(0)!SQl2
            SQL3 = ds1.Tables(0).Rows(0)!SQl3
            Condition2 = ds1.Tables(0).Rows(0)!D_UPDATE

        End If

        ' A manual range replaces both bounds. Each picker's year is reduced by 543 before
        ' formatting, so a picker showing 2567-03-15 yields 2024-03-15.
        If chkDate.Checked = True Then
            Last_update1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
            Last_update = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)

        End If
        ODBCConn = New Odbc.OdbcConnection

        ds2 = New DataSet
        connStr = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""
        ' The window is half-open: rows whose Condition2 value is on or after Last_update1 and
        ' strictly before Last_update are selected. A record stamped exactly at the upper bound
        ' waits for a later run.
        sql = "SELECT " & SQL1 & " FROM " & SQL2 & " WHERE " & SQL3 & " AND ((" & Condition2 & ") >= '" & Last_update1 & "' AND (" & Condition2 & ") < '" & Last_update & "' ) "

        With ODBCConn
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = connStr
            .Open()
        End With


        ' The adapter is given the connection string rather than ODBCConn, so Fill opens and
        ' closes its own connection.
        ODBCadapter1 = New Odbc.OdbcDataAdapter(sql, connStr)
        ODBCadapter1.Fill(ds2)

        ODBCConn.Close()
        If ds2.Tables(0).Rows.Count > 0 Then
            Dim iRow As Integer
            For iRow = 0 To ds2.Tables(0).Rows.Count - 1
                Dim CID, REHABCODE, DATE_SERV, D_UPDATE As Object
                CID = ds2.Tables(0).Rows(iRow).Item("CID")

                DATE_SERV = ds2.Tables(0).Rows(iRow).Item("DATE_SERV")
                REHABCODE = ds2.Tables(0).Rows(iRow).Item("REHABCODE")
                D_UPDATE = ds2.Tables(0).Rows(iRow).Item("D_UPDATE")
                ' CID, DATE_SERV and REHABCODE together act as the record key for matching against
                ' the local table.
                ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("CID,D_UPDATE", " m_rehabilitation ", " WHERE CID = '" & CID & "' AND DATE_SERV  = '" & DATE_SERV & "' AND REHABCODE  = '" & REHABCODE & "' ")
                If ds1.Tables(0).Rows.Count > 0 Then
                    ' An existing local row is replaced only when its D_UPDATE is older than the
                    ' source's. Equal or newer local rows are left as they are. The comparison is
                    ' late-bound on Object values.
                    If ds1.Tables(0).Rows(0).Item("D_UPDATE") < D_UPDATE Then
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_rehabilitation ", " WHERE CID = '" & CID & "' AND DATE_SERV  = '" & DATE_SERV & "' AND REHABCODE = '" & REHABCODE & "' ")

                        ' The replacement is a delete followed by an insert. It fills HOSPCODE
                        ' from vHcode and USER_REC from vUSERID, and sets STATUS_AF '2', MYDATA
                        ' '3' and FILE_ID '0'. That FILE_ID is what the next run's start-date
                        ' query looks for.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_rehabilitation (HOSPCODE,PID,SEQ,AN,DATE_ADMIT" &
                                 ",DATE_SERV,DATE_START,DATE_FINISH,REHABCODE,at_DEVICE,at_NO,REHABPLACE" &
                                 ",PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)",
                                 "'" & vHcode & "','" & ds2.Tables(0).Rows(iRow).Item("PID") & "'," &
                                 "'" & ds2.Tables(0).Rows(iRow).Item("SEQ") & "'," &
                                 "'" & ds2.Tables(0).Rows(iRow).Item("AN") & "'," &
                                 "'" & ds2.Tables(0).Rows(iRow).Item("DATE_ADMIT") & "'," &
                                 "'" & ds2.Tables(0).Rows(iRow).Item("DATE_SERV") & "'," &
                                 "'" & ds2.Tables(0).Rows(iRow).Item("DATE_START") & "'," &
                                 "'" & ds2.Tables(0).Rows(iRow).Item("DATE_FINISH") & "'," &
                                 "'" & ds2.Tables(0).Rows(iRow).Item("REHABCODE") & "'," &
                                 "'" & ds2.Tables(0).Rows(iRow).Item("at_DEVICE") & "'," &
                                 "'" & ds2.Tables(0).Rows(iRow).Item("at_NO") & "'," &
                                 "'" & ds2.Tables(0).Rows(iRow).Item("REHABPLACE") & "'," &
                                 "'" & ds2.Tables(0).Rows(iRow).Item("PROVIDER") & "'," &
                                 "'" & ds2.Tables(0).Rows(iRow).Item("D_UPDATE") & "'," &
                                 "'" & ds2.Tables(0).Rows(iRow).Item("CID") & "'," &
                                 "'" & vUSERID & "'," & "'2'," & "'3','0' " &
                                 "")


                    End If
                Else

                    ' A key not yet present locally is inserted with the same column values as the
                    ' replacement path.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_rehabilitation (HOSPCODE,PID,SEQ,AN,DATE_ADMIT" &
                                 ",DATE_SERV,DATE_START,DATE_FINISH,REHABCODE,at_DEVICE,at_NO,REHABPLACE" &
                                 ",PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)",
                                 "'" & vHcode & "','" & ds2.Tables(0).Rows(iRow).Item("PID") & "'," &
                                 "'" & ds2.Tables(0).Rows(iRow).Item("SEQ") & "'," &
                                 "'" & ds2.Tables(0).Rows(iRow).Item("AN") & "'," &
                                 "'" & ds2.Tables(0).Rows(iRow).Item("DATE_ADMIT") & "'," &
                                 "'" & ds2.Tables(0).Rows(iRow).Item("DATE_SERV") & "'," &
                                 "'" & ds2.Tables(0).Rows(iRow).Item("DATE_START") & "'," &
                                 "'" & ds2.Tables(0).Rows(iRow).Item("DATE_FINISH") & "'," &
                                 "'" & ds2.Tables(0).Rows(iRow).Item("REHABCODE") & "'," &
                                 "'" & ds2.Tables(0).Rows(iRow).Item("at_DEVICE") & "'," &
                                 "'" & ds2.Tables(0).Rows(iRow).Item("at_NO") & "'," &
                                 "'" & ds2.Tables(0).Rows(iRow).Item("REHABPLACE") & "'," &
                                 "'" & ds2.Tables(0).Rows(iRow).Item("PROVIDER") & "'," &
                                 "'" & ds2.Tables(0).Rows(iRow).Item("D_UPDATE") & "'," &
                                 "'" & ds2.Tables(0).Rows(iRow).Item("CID") & "'," &
                                 "'" & vUSERID & "'," & "'2'," & "'3','0' " &
                                 "")


                End If
                ' The counter advances for every source row, including ones skipped because the
                ' local copy was not older. The label therefore shows rows processed, not rows
                ' changed.
                i = i + 1
                Label8.Text = "นำเข้าได้ " & i & " รายการ"
                Label8.Refresh()

                ' The percentage is the rows done times 100, divided by the total. For example, 3
                ' of 8 rows gives 37.5, which becomes 38 when assigned to the Integer Value.
                ProgressBar1.Value = ((iRow + 1) * 100) / ds2.Tables(0).Rows.Count
                ProgressBar1.Refresh()
            Next
        End If
        Cursor.Current = Cursors.Default

    End Sub

#End Region

End Class
