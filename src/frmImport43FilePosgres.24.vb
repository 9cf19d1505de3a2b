' Copies NCD screening rows from an external PostgreSQL database, reached through ODBC, into the
' local m_ncdscreen table. The select list, source, extra condition and timestamp expression for
' the source query come from the NCDSCREEN row of l_script_43_p3. Rows are fetched for a date
' window that begins at the newest locally imported D_UPDATE, unless the user picks dates. Each
' fetched row is inserted when new, replaces the stored row when its D_UPDATE is newer, and is
' otherwise skipped. The label and progress bar are updated after every row.
Imports System.Data.Odbc

Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs the host, port, database, user and password boxes filled, and reads the form-level
    ''' tmpUpdateTime as the default end of the window.
    ''' </summary>
    Private Sub NCDSCREEN()
        Cursor.Current = Cursors.WaitCursor

        Dim connection2 As OdbcConnection
        Dim sql2 As String
        Dim dsTemp2 As DataSet
        Dim Seq, Cid, USERID As Object
        Dim tmpTINT As Integer = 0
        Dim tmpStartTime As String = ""
        ' The window is half-open: rows at or after the start and strictly before this end are
        ' fetched.
        Dim tmpEndTime As String = tmpUpdateTime
        Dim adapter As OdbcDataAdapter
        Dim connSring As String
        Dim tblCmd, tblField, tblCondition As String
        Dim vTimeStamp As String

        ' Only rows stamped FILE_ID '0' count, which is the value this method writes on every
        ' insert, so each run resumes from the last one.
        Dim dsLastupdate As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_ncdscreen ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If dsLastupdate.Tables(0).Rows.Count > 0 Then
            ' Keeps only the first eight characters as YYYY-MM-DD, so a stored value must have at
            ' least eight characters or Substring throws; rows from that whole day are fetched
            ' again and handled by the duplicate check below.
            tmpStartTime = dsLastupdate.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 4) & "-" & dsLastupdate.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(4, 2) & "-" & dsLastupdate.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(6, 2)
        Else
            tmpStartTime = "00000000000000"
        End If

        tblField = ""
        tblCmd = ""
        tblCondition = ""
        vTimeStamp = ""
        ' If no NCDSCREEN script row exists, all four parts stay empty and the query built below
        ' has no field list or source.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'NCDSCREEN' ")
        If ds.Tables(0).Rows.Count > 0 Then
            tblField = ds.Tables(0).Rows(0).Item("SQL1")
            tblCmd = ds.Tables(0).Rows(0).Item("SQl2")
            tblCondition = ds.Tables(0).Rows(0).Item("SQl3")
            vTimeStamp = ds.Tables(0).Rows(0).Item("D_UPDATE")
        End If

        ' When checked, both picker dates replace the computed bounds; 543 is subtracted from the
        ' year, so a yyyyMMdd value with year 2567 becomes 2024-MM-DD.
        If chkDate.Checked Then '  ใช้วันที่ใน condition
            tmpStartTime = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
            tmpEndTime = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
        End If

        connection2 = New OdbcConnection()
        dsTemp2 = New DataSet()
        ' The ODBC data source name PG is fixed; every other setting comes from the text boxes as
        ' typed.
        connSring = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""

        ' tblCondition is appended after the range test as written, so it has to begin with a
        ' connective or clause keyword to keep the statement valid.
        sql2 = "SELECT " & tblField & " FROM " & tblCmd & " WHERE " & _
            "(" & vTimeStamp & ") >= '" & tmpStartTime & "' AND (" & vTimeStamp & ") < '" & tmpEndTime & "' " & tblCondition & " "
        With connection2
            ' Opening first makes bad server settings fail before the fill; the adapter below
            ' opens its own connection from the same string.
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = connSring
            .Open()
        End With
        adapter = New OdbcDataAdapter(sql2, connSring)
        adapter.Fill(dsTemp2)
        connection2.Close()   ' สั่งปิด connection2
        If dsTemp2.Tables(0).Rows.Count > 0 Then
            For i = 0 To dsTemp2.Tables(0).Rows.Count - 1
                Seq = dsTemp2.Tables(0).Rows(i).Item("SEQ")
                Cid = dsTemp2.Tables(0).Rows(i).Item("CID")
                ' USERID holds the source row's D_UPDATE, which the comparison below uses as its
                ' freshness stamp.
                USERID = dsTemp2.Tables(0).Rows(i).Item("D_UPDATE")
                ' เช็คไม่ให้ insert ข้อมูลซ้ำ
                Dim dscheck As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ,D_UPDATE", "m_ncdscreen", " WHERE SEQ = '" & Seq & "' AND CID = '" & Cid & "' ")
                ' SEQ plus CID identifies a local row; an older stored row is deleted and
                ' re-inserted, and an equal or newer one is left unchanged.
                If dscheck.Tables(0).Rows.Count > 0 Then
                    If dscheck.Tables(0).Rows(0).Item("D_UPDATE") < USERID Then
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_ncdscreen", " WHERE SEQ = '" & Seq & "' AND CID = '" & Cid & "' ")
                        ' HOSPCODE comes from vHcode rather than the source row, and USER_REC,
                        ' STATUS_AF, MYDATA and FILE_ID are filled with vUSERID, '2', '3' and '0'.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_ncdscreen (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "" & _
                        "'" & vHcode & "','" & dsTemp2.Tables(0).Rows(i).Item("PID") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("SEQ") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("DATE_SERV") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("SERVPLACE") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("SMOKE") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("ALCOHOL") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("DMFAMILY") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("HTFAMILY") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("WEIGHT") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("HEIGHT") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("WAIST_CM") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("SBP_1") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("DBP_1") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("SBP_2") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("DBP_2") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("BSLEVEL") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("BSTEST") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("SCREENPLACE") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("PROVIDER") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("D_UPDATE") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("CID") & "'," & _
                        "'" & vUSERID & "'," & _
                        "'2'," & _
                        "'3','0' " & _
                        "")
                    End If
                Else
                    ' Uses the same column list and values as the replacement insert above, so a
                    ' change to one must be repeated in the other.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_ncdscreen (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "" & _
                        "'" & vHcode & "','" & dsTemp2.Tables(0).Rows(i).Item("PID") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("SEQ") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("DATE_SERV") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("SERVPLACE") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("SMOKE") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("ALCOHOL") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("DMFAMILY") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("HTFAMILY") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("WEIGHT") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("HEIGHT") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("WAIST_CM") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("SBP_1") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("DBP_1") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("SBP_2") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("DBP_2") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("BSLEVEL") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("BSTEST") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("SCREENPLACE") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("PROVIDER") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("D_UPDATE") & "'," & _
                        "'" & dsTemp2.Tables(0).Rows(i).Item("CID") & "'," & _
                        "'" & vUSERID & "'," & _
                        "'2'," & _
                        "'3','0' " & _
                        "")
                End If
                ' Counts every fetched row, including the ones skipped because the stored copy was
                ' not older.
                tmpTINT = tmpTINT + 1
                Label8.Text = "นำเข้าได้ " & tmpTINT & " รายการ"
                Label8.Refresh()
                ' Percentage of rows processed, rounded by CInt: the third of eight rows gives
                ' 37.5, which rounds to 38, and the last row always gives 100.
                ProgressBar1.Value = CInt(((i + 1) * 100 / dsTemp2.Tables(0).Rows.Count))

                ProgressBar1.Refresh()
            Next i
        End If
        Cursor.Current = Cursors.Default
    End Sub

End Class
