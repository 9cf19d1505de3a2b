' Pulls dental records from a PostgreSQL server over ODBC and merges them into the local m_dental
' table. The source query is built from a script row in l_script_43_p3. Its date window starts at
' the newest local D_UPDATE among rows with FILE_ID '0', or at the form's date pickers when
' chkDate is ticked. Each fetched row is matched locally by SEQ and CID. A matched row is replaced
' only when the source D_UPDATE is newer, and an unmatched one is inserted. Progress is shown in
' Label8 and ProgressBar1 as rows are processed.
Imports System.Data.Odbc
Imports System.IO.Compression
Imports System.Data.SqlClient
Imports System.Resources
Imports System.Data.OleDb
Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole import on the UI thread. The label and progress bar are refreshed explicitly
    ''' because the message loop does not run until the loop ends.
    ''' </summary>
    Private Sub DENTAL()
        Cursor.Current = Cursors.WaitCursor
        Dim conn As OdbcConnection
        Dim adapter As OdbcDataAdapter
        Dim DS As DataSet
        Dim DS1 As DataSet
        Dim DS2 As DataSet
        Dim strSQL As String
        Dim strCon As String
        Dim i1, n1 As Integer
        Dim DOCNO_1, CID_1, D_UPDATE_1 As Object
        Dim V_STATUSDENTAL As String = ""
        ' Upper bound of the window, exclusive. It defaults to tmpUpdateTime unless the date
        ' pickers override it.
        Dim tmpDate As String = tmpUpdateTime
        ' Only rows with FILE_ID '0' count toward the starting point. Rows this method inserts
        ' carry that FILE_ID, so the next run resumes from the newest of them.
        DS2 = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_dental ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If DS2.Tables(0).Rows.Count > 0 Then
            ' Reshapes the first eight characters, taken as yyyyMMdd, into yyyy-MM-dd. A D_UPDATE
            ' string shorter than eight characters makes Substring throw.
            V_STATUSDENTAL = DS2.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 4) & "-" & DS2.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(4, 2) & "-" & DS2.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(6, 2) & ""
        Else
            ' With no local rows the lower bound is a string of zeros. In a textual comparison
            ' this sorts before any date text that starts with a nonzero digit.
            V_STATUSDENTAL = "00000000000000"
        End If
        Dim strField As String = ""
        Dim strTable As String = ""
        Dim strkey As String = ""
        Dim strDate As String = ""
        Dim DSKEYA As DataSet
        ' The script row supplies the select list (SQL1), the FROM target (SQl2), an optional
        ' trailing clause (SQl3) and the date expression (D_UPDATE). IFNULL turns a missing SQl3
        ' into an empty string so it can be appended as is. If no row matches, all four strings
        ' stay empty.
        DSKEYA = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'DENTAL' ")
        If DSKEYA.Tables(0).Rows.Count > 0 Then
            strField = DSKEYA.Tables(0).Rows(0).Item("SQL1")
            strTable = DSKEYA.Tables(0).Rows(0).Item("SQl2")
            strkey = DSKEYA.Tables(0).Rows(0).Item("SQl3")
            ' Despite the column name, this value is used as the SQL expression compared against
            ' the window bounds.
            strDate = DSKEYA.Tables(0).Rows(0).Item("D_UPDATE")

        End If
        If chkDate.Checked = True Then
            ' The picker's four-digit year has 543 subtracted, so a picker year of 2566 yields
            ' 2023. Month and day are copied unchanged into yyyy-MM-dd form.
            V_STATUSDENTAL = CInt(Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2) & ""
            ' The same conversion from the second picker gives the exclusive upper bound.
            tmpDate = CInt(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2) & ""
        End If
        conn = New OdbcConnection
        DS = New DataSet
        ' Connects through the DSN named PG. The database, host, port and credentials are
        ' overridden from the form's text boxes.
        strCon = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""
        ' Selects rows whose date expression lies in the half-open range from the lower bound up
        ' to tmpDate. strkey is appended verbatim after the date condition.
        strSQL = "SELECT " & strField & " FROM " & strTable & " WHERE (" & strDate & ") >= '" & V_STATUSDENTAL & "' AND (" & strDate & ") < '" & tmpDate & "' " & strkey & " "

        With conn
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = strCon
            .Open()
        End With

        ' The adapter is given the connection string rather than conn, so Fill opens and closes
        ' its own connection. The earlier Open on conn only proves the server is reachable.
        adapter = New OdbcDataAdapter(strSQL, strCon)
        adapter.Fill(DS)
        conn.Close()
        ' The source result must expose SEQ, CID, D_UPDATE and every column copied below, or Item
        ' throws.
        If DS.Tables(0).Rows.Count > 0 Then
            For i1 = 0 To DS.Tables(0).Rows.Count - 1
                DOCNO_1 = DS.Tables(0).Rows(i1).Item("SEQ")
                CID_1 = DS.Tables(0).Rows(i1).Item("CID")
                D_UPDATE_1 = DS.Tables(0).Rows(i1).Item("D_UPDATE")

                ' SEQ plus CID together identify a local record.
                DS1 = ClsBusiness.Lc_Business.SELECT_TABLE("CID,D_UPDATE", "m_dental", " WHERE SEQ = '" & DOCNO_1 & "' AND CID = '" & CID_1 & "' ")
                If DS1.Tables(0).Rows.Count > 0 Then
                    ' This is a late-bound comparison of the two D_UPDATE values. When the local
                    ' copy is equal or newer, nothing is written but the row is still counted
                    ' below.
                    If DS1.Tables(0).Rows(0).Item("D_UPDATE") < D_UPDATE_1 Then
                        ' The replacement is a delete followed by a fresh insert rather than an
                        ' update.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_dental", " WHERE SEQ = '" & DOCNO_1 & "' AND CID = '" & CID_1 & "' ")
                        ' HOSPCODE comes from vHcode and USER_REC from vUSERID, not from the
                        ' source row. STATUS_AF, MYDATA and FILE_ID are fixed at '2', '3' and '0'.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_dental (HOSPCODE,PID,SEQ,DATE_SERV,DENTTYPE,SERVPLACE,PTEETH,PCARIES,PFILLING,PEXTRACT,DTEETH,DCARIES,DFILLING,DEXTRACT,NEED_FLUORIDE,NEED_SCALING,NEED_SEALANT,NEED_PFILLING,NEED_DFILLING,NEED_PEXTRACT,NEED_DEXTRACT,NPROSTHESIS,PERMANENT_PERMANENT,PERMANENT_PROSTHESIS,PROSTHESIS_PROSTHESIS,GUM,SCHOOLTYPE,CLASS,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", _
                        "'" & vHcode & "','" & DS.Tables(0).Rows(i1).Item("PID") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("SEQ") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("DATE_SERV") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("DENTTYPE") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("SERVPLACE") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("PTEETH") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("PCARIES") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("PFILLING") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("PEXTRACT") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("DTEETH") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("DCARIES") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("DFILLING") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("DEXTRACT") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("NEED_FLUORIDE") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("NEED_SCALING") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("NEED_SEALANT") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("NEED_PFILLING") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("NEED_DFILLING") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("NEED_PEXTRACT") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("NEED_DEXTRACT") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("NPROSTHESIS") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("PERMANENT_PERMANENT") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("PERMANENT_PROSTHESIS") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("PROSTHESIS_PROSTHESIS") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("GUM") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("SCHOOLTYPE") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("CLASS") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("PROVIDER") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("D_UPDATE") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("CID") & "'," & _
                        "'" & vUSERID & "'," & _
                        "'2'," & _
                        "'3','0' " & _
                        "")


                    End If
                Else
                    ' The same insert is used for a key that has no local row yet.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_dental (HOSPCODE,PID,SEQ,DATE_SERV,DENTTYPE,SERVPLACE,PTEETH,PCARIES,PFILLING,PEXTRACT,DTEETH,DCARIES,DFILLING,DEXTRACT,NEED_FLUORIDE,NEED_SCALING,NEED_SEALANT,NEED_PFILLING,NEED_DFILLING,NEED_PEXTRACT,NEED_DEXTRACT,NPROSTHESIS,PERMANENT_PERMANENT,PERMANENT_PROSTHESIS,PROSTHESIS_PROSTHESIS,GUM,SCHOOLTYPE,CLASS,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", _
                        "'" & vHcode & "','" & DS.Tables(0).Rows(i1).Item("PID") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("SEQ") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("DATE_SERV") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("DENTTYPE") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("SERVPLACE") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("PTEETH") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("PCARIES") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("PFILLING") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("PEXTRACT") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("DTEETH") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("DCARIES") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("DFILLING") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("DEXTRACT") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("NEED_FLUORIDE") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("NEED_SCALING") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("NEED_SEALANT") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("NEED_PFILLING") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("NEED_DFILLING") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("NEED_PEXTRACT") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("NEED_DEXTRACT") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("NPROSTHESIS") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("PERMANENT_PERMANENT") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("PERMANENT_PROSTHESIS") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("PROSTHESIS_PROSTHESIS") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("GUM") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("SCHOOLTYPE") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("CLASS") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("PROVIDER") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("D_UPDATE") & "'," & _
                        "'" & DS.Tables(0).Rows(i1).Item("CID") & "'," & _
                        "'" & vUSERID & "'," & _
                        "'2'," & _
                        "'3','0' " & _
                        "")
                End If


                ' n1 counts every fetched row, whether it was inserted, replaced or skipped.
                n1 = n1 + 1
                Label8.Text = "นำเข้าได้ " & n1 & " รายการ"
                Label8.Refresh()
                ' The percentage is computed as a Double and rounded on assignment. For example,
                ' the first of four rows gives 25, and the last row always gives 100.
                Me.ProgressBar1.Value = (((i1 + 1) * 100) / DS.Tables(0).Rows.Count)
                Me.ProgressBar1.Refresh()


            Next
        End If
        ' The cursor is reset only on normal completion. An exception earlier leaves the wait
        ' cursor in place.
        Cursor.Current = Cursors.Default


    End Sub
End Class
