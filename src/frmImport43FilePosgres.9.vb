' Imports death records from a PostgreSQL source over ODBC into the local m_death table. DEATH
' reads the query's column list, source table, filter and timestamp column from the l_script_43_p3
' row named DEATH. It limits the query to a window that starts at the newest local D_UPDATE, or to
' the dates picked on the form when chkDate is ticked. Each fetched row is then inserted, or
' replaces the local row with the same PID when its converted D_UPDATE is later. SqlValue escapes
' each text value placed in the generated statements.
Imports System.Data.Odbc
Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns Nothing or DBNull into an empty string, then doubles backslashes and single quotes so
    ''' the value can sit inside a quoted SQL literal; for example a'b\c becomes a''b\\c.
    ''' </summary>
    Private Shared Function SqlValue(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return CStr(value).Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Runs the whole import on the UI thread, refreshing the label and progress bar after each row
    ''' so the user sees progress.
    ''' </summary>
    Private Sub DEATH()

        Cursor.Current = Cursors.WaitCursor

        Dim Pu_Conn As New OdbcConnection
        Dim Pu_Ds As New DataSet
        Dim Pu_Da As OdbcDataAdapter

        Dim Pw_select_Script As String
        Dim Pw_Database_Link_Name As String
        Dim pu_num_rec As Integer = 0
        Dim D_UPDATE1 As String = ""
        ' The end of the window defaults to tmpUpdateTime and is replaced only when chkDate is
        ' ticked.
        Dim D_UPDATE2 As String = tmpUpdateTime
        Dim Ds_Check As DataSet
        ' Only rows with FILE_ID '0' count here; rows written by this import get FILE_ID '0', so
        ' each run starts from the newest D_UPDATE this import stored.
        Ds_Check = Lc_Business.SELECT_TABLE("D_UPDATE", "m_death", "  WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If Ds_Check.Tables(0).Rows.Count > 0 Then
            ' Takes the first eight characters of the stored D_UPDATE and rebuilds them as
            ' year-month-day joined by hyphens, to match the source column in the BETWEEN filter.
            D_UPDATE1 = Ds_Check.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 4) & "-" & Ds_Check.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(4, 2) & "-" & Ds_Check.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(6, 2)
        Else
            D_UPDATE1 = "00000000000000"
        End If
        Dim FILENAME1 As String = ""
        Dim tblDEATH As String = ""
        Dim wDEATH As String = ""
        Dim columnADDs As String = ""
        Dim columnTIMEs As String = ""


        ' SQL1 is the select list, SQl2 the source table, SQl3 the WHERE condition and D_UPDATE
        ' the name of the source timestamp column. If no row is found, all of these stay empty.
        Ds_Check = Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'DEATH' ")
        If Ds_Check.Tables(0).Rows.Count > 0 Then
            FILENAME1 = CStr(Ds_Check.Tables(0).Rows(0)("SQL1"))
            tblDEATH = CStr(Ds_Check.Tables(0).Rows(0)("SQl2"))
            wDEATH = CStr(Ds_Check.Tables(0).Rows(0)("SQl3"))
            columnADDs = CStr(Ds_Check.Tables(0).Rows(0)("SQl4"))
            columnTIMEs = CStr(Ds_Check.Tables(0).Rows(0)("D_UPDATE"))
        End If
        ' A ticked chkDate overrides both ends of the window, even when no earlier import exists.
        If chkDate.Checked = True Then


            'D_UPDATE1
            D_UPDATE1 = CStr(CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
            ' The picker years are 543 higher than the years written to the filter, so a picker
            ' year of 2600 becomes 2057 in the query.
            D_UPDATE2 = CStr(CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)

        End If


        ' Builds an ODBC connection string on the PG DSN from the form's host, port, database and
        ' credential fields.
        Pw_Database_Link_Name = "Dsn=PG;" & "database=" & txtDatabaseName.Text & ";" & _
          "server=" & txtHost.Text & ";" & _
          "port=" & txtPort.Text & ";" & _
          "uid=" & txtUserID.Text & ";" & _
          "pwd=" & txtPassword.Text & ";"

        Pw_select_Script = ""

        If D_UPDATE1 = "00000000000000" Then
            Pw_select_Script = "SELECT " & FILENAME1 & " FROM " & tblDEATH & " WHERE " & wDEATH & " "
        Else
            Pw_select_Script = "SELECT " & FILENAME1 & " FROM " & tblDEATH & " WHERE " & wDEATH & " " & " AND (" & columnTIMEs & " BETWEEN '" & D_UPDATE1 & "' AND  '" & D_UPDATE2 & "' ) "
        End If

        'Create a connection to the database        
        With Pu_Conn
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = Pw_Database_Link_Name
            .Open()
        End With
        'Select the death records into our dataset
        Pu_Da = New OdbcDataAdapter(Pw_select_Script, Pw_Database_Link_Name)
        Pu_Da.Fill(Pu_Ds)

        'Close the database connection as soon as possible        
        Pu_Conn.Close()

        If Pu_Ds.Tables(0).Rows.Count > 0 Then
            For n As Integer = 0 To Pu_Ds.Tables(0).Rows.Count - 1 Step 1
                Dim Ds_Update As DataSet
                ' The source select list must include PID, D_UPDATE, DDEATH and every column named
                ' in the inserts, or Item throws.
                Dim rowPid = Pu_Ds.Tables(0).Rows(n).Item("PID")
                Dim rowD_UPDATE = ""
                Dim rowDDEATHs = ""
                If Not IsDBNull(Pu_Ds.Tables(0).Rows(n).Item("D_UPDATE")) Then
                    Try
                        ' D_UPDATE becomes a 14-digit yyyyMMddHHmmss string. A value CDate cannot
                        ' convert falls back to the all-zero sentinel.
                        rowD_UPDATE = CDate(Pu_Ds.Tables(0).Rows(n).Item("D_UPDATE")).ToString("yyyyMMddHHmmss")
                    Catch ex As Exception
                        rowD_UPDATE = "00000000000000"
                    End Try
                    If rowD_UPDATE.Length = 14 Then
                        ' Subtracts 543 from the four-digit year and keeps the remaining ten
                        ' digits, so the local string compares in order with stored D_UPDATE
                        ' values.
                        rowD_UPDATE = CStr(CDbl(rowD_UPDATE.Substring(0, 4)) - 543) & rowD_UPDATE.Substring(4, 10)
                    Else
                        rowD_UPDATE = "00000000000000"
                    End If
                Else
                    rowD_UPDATE = "00000000000000"
                End If
                'rowDDEATHs
                If Not IsDBNull(Pu_Ds.Tables(0).Rows(n).Item("DDEATH")) Then
                    ' DDEATH is reduced to yyyyMMdd. Unlike D_UPDATE, this conversion has no Try,
                    ' so an unconvertible value stops the import.
                    rowDDEATHs = CDate(Pu_Ds.Tables(0).Rows(n).Item("DDEATH")).ToString("yyyyMMdd")
                    If rowDDEATHs.Length = 8 Then
                        rowDDEATHs = CStr(CDbl(rowDDEATHs.Substring(0, 4)) - 543) & rowDDEATHs.Substring(4, 4)
                    Else
                        rowDDEATHs = ""
                    End If
                Else
                    rowDDEATHs = ""
                End If


                ' Looks up the local row for this PID to decide between replacing it and inserting
                ' a new one.
                Ds_Update = Lc_Business.SELECT_TABLE("PID,D_UPDATE", " m_death ", " WHERE PID = '" & SqlValue(rowPid) & "' ")
                If Ds_Update.Tables(0).Rows.Count > 0 Then

                    ' The local row is replaced only when its stored D_UPDATE sorts before the
                    ' converted source timestamp. When they are equal or the local value is later,
                    ' the row is left untouched.
                    If Ds_Update.Tables(0).Rows(0)("D_UPDATE") < rowD_UPDATE Then
                        ' Deleting first and then inserting acts as an update, so a given PID is
                        ' left with at most one row.
                        Lc_BusinessEntity.Delete_table(" m_death ", " WHERE PID = '" & SqlValue(rowPid) & "'  ")
                        ' HOSPCODE and USER_REC come from vHcode and vUSERID rather than the
                        ' source. STATUS_AF is fixed at '2', and FILE_ID '0' makes the row count
                        ' for the next run's starting date.
                        Lc_BusinessEntity.Insertm_table(" m_death (HOSPCODE,PID,HOSPDEATH,AN,SEQ,DDEATH,CDEATH_A,CDEATH_B,CDEATH_C,CDEATH_D,ODISEASE,CDEATH,PREGDEATH,PDEATH,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                "'" & vHcode & "'," & _
                                "'" & SqlValue(Pu_Ds.Tables(0).Rows(n).Item("PID")) & "'," & _
                                "'" & SqlValue(Pu_Ds.Tables(0).Rows(n).Item("HOSPDEATH")) & "'," & _
                                "'" & SqlValue(Pu_Ds.Tables(0).Rows(n).Item("AN")) & "'," & _
                                "'" & SqlValue(Pu_Ds.Tables(0).Rows(n).Item("SEQ")) & "'," & _
                                "'" & rowDDEATHs & "'," & _
                                "'" & SqlValue(Pu_Ds.Tables(0).Rows(n).Item("CDEATH_A")) & "'," & _
                                "'" & SqlValue(Pu_Ds.Tables(0).Rows(n).Item("CDEATH_B")) & "'," & _
                                "'" & SqlValue(Pu_Ds.Tables(0).Rows(n).Item("CDEATH_C")) & "'," & _
                                "'" & SqlValue(Pu_Ds.Tables(0).Rows(n).Item("CDEATH_D")) & "'," & _
                                "'" & SqlValue(Pu_Ds.Tables(0).Rows(n).Item("ODISEASE")) & "'," & _
                                "'" & SqlValue(Pu_Ds.Tables(0).Rows(n).Item("CDEATH")) & "'," & _
                                "'" & SqlValue(Pu_Ds.Tables(0).Rows(n).Item("PREGDEATH")) & "'," & _
                                "'" & SqlValue(Pu_Ds.Tables(0).Rows(n).Item("PDEATH")) & "'," & _
                                "'" & SqlValue(Pu_Ds.Tables(0).Rows(n).Item("PROVIDER")) & "'," & _
                                "'" & rowD_UPDATE & "'," & _
                                "'" & vUSERID & "'," & _
                                "'2'," & _
                                "'0' " & _
                                "")
                    End If
                Else
                    ' A PID not yet held locally is inserted with the same column mapping as the
                    ' replacement path.
                    Lc_BusinessEntity.Insertm_table(" m_death (HOSPCODE,PID,HOSPDEATH,AN,SEQ,DDEATH,CDEATH_A,CDEATH_B,CDEATH_C,CDEATH_D,ODISEASE,CDEATH,PREGDEATH,PDEATH,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                "'" & vHcode & "'," & _
                                "'" & SqlValue(Pu_Ds.Tables(0).Rows(n).Item("PID")) & "'," & _
                                "'" & SqlValue(Pu_Ds.Tables(0).Rows(n).Item("HOSPDEATH")) & "'," & _
                                "'" & SqlValue(Pu_Ds.Tables(0).Rows(n).Item("AN")) & "'," & _
                                "'" & SqlValue(Pu_Ds.Tables(0).Rows(n).Item("SEQ")) & "'," & _
                                "'" & rowDDEATHs & "'," & _
                                "'" & SqlValue(Pu_Ds.Tables(0).Rows(n).Item("CDEATH_A")) & "'," & _
                                "'" & SqlValue(Pu_Ds.Tables(0).Rows(n).Item("CDEATH_B")) & "'," & _
                                "'" & SqlValue(Pu_Ds.Tables(0).Rows(n).Item("CDEATH_C")) & "'," & _
                                "'" & SqlValue(Pu_Ds.Tables(0).Rows(n).Item("CDEATH_D")) & "'," & _
                                "'" & SqlValue(Pu_Ds.Tables(0).Rows(n).Item("ODISEASE")) & "'," & _
                                "'" & SqlValue(Pu_Ds.Tables(0).Rows(n).Item("CDEATH")) & "'," & _
                                "'" & SqlValue(Pu_Ds.Tables(0).Rows(n).Item("PREGDEATH")) & "'," & _
                                "'" & SqlValue(Pu_Ds.Tables(0).Rows(n).Item("PDEATH")) & "'," & _
                                "'" & SqlValue(Pu_Ds.Tables(0).Rows(n).Item("PROVIDER")) & "'," & _
                                "'" & rowD_UPDATE & "'," & _
                                "'" & vUSERID & "'," & _
                                "'2'," & _
                                "'0' " & _
                                "")
                End If

                pu_num_rec += 1
                Label8.Text = "นำเข้าได้ " & CStr(pu_num_rec) & " รายการ"
                Label8.Refresh()
                ' Percentage of rows handled so far; the fifth of ten rows (n = 4) gives 50, and
                ' the last row always gives 100.
                ProgressBar1.Value = CInt(((n + 1) * 100) / Pu_Ds.Tables(0).Rows.Count)
                ProgressBar1.Refresh()


            Next n

        End If
        ' Restores the normal cursor after the last row has been handled.
        Cursor.Current = Cursors.Default
    End Sub

End Class
