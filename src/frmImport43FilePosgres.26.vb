' Pulls community-service records from a PostgreSQL database over ODBC into the local
' m_community_service table. COMMUNITY_SERVICE first fixes a date window: the start is the latest
' D_UPDATE among local rows with FILE_ID '0', or the two date pickers when the date checkbox is
' ticked, and the end comes from tmpUpdateTime. It reads the select list, source table, extra
' filter and date expression from the l_script_43_p3 row named COMMUNITY_SERVICE. It then merges
' each fetched row into the local table, keyed on SEQ and COMSERVICE, and updates the label and
' progress bar as it goes.
Imports System.Data.OleDb
Imports System.IO.StreamWriter
Imports System.Data.SqlClient

Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form


    Private Sub COMMUNITY_SERVICE()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim cn As New Odbc.OdbcConnection
        Dim dt As New DataSet
        Dim da As Odbc.OdbcDataAdapter
        Dim LastRec As Integer = 0
        Dim UpdateTime As String = ""
        Dim tmpUpdateTime1 As String = tmpUpdateTime
        ' Rows inserted below get FILE_ID '0', so the newest such row marks how far earlier
        ' imports of this kind reached.
        Dim getTimeR = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_community_service ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If getTimeR.Tables(0).Rows.Count > 0 Then
            ' Keeps the first eight characters of the stored value as yyyy-MM-dd; for example,
            ' 20240315093000 becomes 2024-03-15.
            UpdateTime = getTimeR.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 4) & "-" & getTimeR.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(4, 2) & "-" & getTimeR.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(6, 2)
        Else
            ' Used as the lower bound when no earlier imported row exists.
            UpdateTime = "00000000000000"
        End If
        Dim Col As String = ""
        Dim TableName As String = ""
        Dim W1 As String = ""
        Dim D_update As String = ""
        ' The query parts are stored as data: SQL1 is the select list, SQl2 the source table, SQl3
        ' an optional clause appended after the date range, and D_UPDATE the expression compared
        ' against the window. If no row matches, all four stay empty strings.
        Dim dtA = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'COMMUNITY_SERVICE' ")
        If dtA.Tables(0).Rows.Count > 0 Then
            Col = dtA.Tables(0).Rows(0)("SQL1")
            TableName = dtA.Tables(0).Rows(0)("SQl2")
            W1 = dtA.Tables(0).Rows(0)("SQl3")
            D_update = dtA.Tables(0).Rows(0)("D_UPDATE")
        End If
        If chkDate.Checked = True Then
            ' Subtracts 543 from the picker's year and reformats the date as yyyy-MM-dd, so a
            ' picked 2567-03-15 gives 2024-03-15. The second picker sets the end of the window in
            ' the same way.
            UpdateTime = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
            tmpUpdateTime1 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
        End If
        ' Create database connection
        With cn
            Dim strCon1 As String = "Dsn=PG;" & _
                                    "database=" & Me.txtDatabaseName.Text & ";" & _
                                    "server=" & Me.txtHost.Text & ";" & _
                                    "port=" & Me.txtPort.Text & ";" & _
                                    "uid=" & Me.txtUserID.Text & ";" & _
                                    "pwd=" & Me.txtPassword.Text & ""
            Dim strCon As String = ""
            ' The window is half-open: the start is included and the end is excluded. W1 is
            ' appended verbatim, so it must be a valid continuation of the WHERE clause.
            strCon = "SELECT " & Col & " FROM " & TableName & " WHERE (" & D_update & ") >= '" & UpdateTime & "' AND (" & D_update & ") < '" & tmpUpdateTime1 & "' " & W1 & " "

            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = strCon1
            .Open()
            ' The adapter is given the connection string rather than cn, so Fill opens and closes
            ' its own connection.
            da = New Odbc.OdbcDataAdapter(strCon, strCon1)
            da.Fill(dt)
            .Close()
            If dt.Tables(0).Rows.Count > 0 Then
                Dim Hospcode As Object
                Dim PID As Object
                Dim DATE_SERV As Object
                Dim COMSERVICE As Object
                Dim SEQ As Object
                Dim PROVIDER As Object
                Dim DX As Object
                Dim DUpdateValue As Object
                For i = 0 To dt.Tables(0).Rows.Count - 1

                    PID = dt.Tables(0).Rows(i)("CID")
                    SEQ = dt.Tables(0).Rows(i)("SEQ")
                    COMSERVICE = dt.Tables(0).Rows(i)("COMSERVICE")
                    DUpdateValue = dt.Tables(0).Rows(i)("D_UPDATE")

                    ' An existing local record is matched on SEQ plus COMSERVICE, and only the
                    ' first match is compared.
                    Dim dtCh As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID,D_UPDATE", "m_community_service ", " WHERE SEQ = '" & SqlValue(SEQ) & "' AND COMSERVICE = '" & SqlValue(COMSERVICE) & "' ")
                    If dtCh.Tables(0).Rows.Count > 0 Then
                        ' Replaces the local record only when the incoming D_UPDATE is strictly
                        ' newer. Incoming rows that are equal or older leave it untouched.
                        If dtCh.Tables(0).Rows(0)("D_UPDATE") < DUpdateValue Then
                            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_community_service ", " WHERE SEQ = '" & SqlValue(SEQ) & "' AND COMSERVICE = '" & SqlValue(COMSERVICE) & "'  ")
                            ' The delete followed by this insert acts as the update. HOSPCODE
                            ' comes from ModVariable.vHcode and USER_REC from ModVariable.vUSERID,
                            ' while STATUS_AF, MYDATA and FILE_ID are fixed at '2', '3' and '0'.
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_community_service (HOSPCODE,PID,SEQ,DATE_SERV,COMSERVICE,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & ModVariable.vHcode & "','" & SqlValue(dt.Tables(0).Rows(i)("PID")) & "'," & _
                                                                                 "'" & SqlValue(dt.Tables(0).Rows(i)("SEQ")) & "'," & _
                                                                                 "'" & SqlValue(dt.Tables(0).Rows(i)("DATE_SERV")) & "'," & _
                                                                                 "'" & SqlValue(dt.Tables(0).Rows(i)("COMSERVICE")) & "'," & _
                                                                                 "'" & SqlValue(dt.Tables(0).Rows(i)("PROVIDER")) & "'," & _
                                                                                 "'" & SqlValue(dt.Tables(0).Rows(i)("D_UPDATE")) & "'," & _
                                                                                 "'" & SqlValue(dt.Tables(0).Rows(i)("CID")) & "'," & _
                                                                                 "'" & ModVariable.vUSERID & "'," & _
                                                                                 "'2'," & _
                                                                                 "'3','0' " & _
                                                                                 "")
                        End If
                    Else
                        ' With no local match, the row is inserted with the same fixed values as
                        ' the replacement path.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_community_service (HOSPCODE,PID,SEQ,DATE_SERV,COMSERVICE,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & ModVariable.vHcode & "','" & SqlValue(dt.Tables(0).Rows(i)("PID")) & "'," & _
                                                                         "'" & SqlValue(dt.Tables(0).Rows(i)("SEQ")) & "'," & _
                                                                         "'" & SqlValue(dt.Tables(0).Rows(i)("DATE_SERV")) & "'," & _
                                                                         "'" & SqlValue(dt.Tables(0).Rows(i)("COMSERVICE")) & "'," & _
                                                                         "'" & SqlValue(dt.Tables(0).Rows(i)("PROVIDER")) & "'," & _
                                                                         "'" & SqlValue(dt.Tables(0).Rows(i)("D_UPDATE")) & "'," & _
                                                                         "'" & SqlValue(dt.Tables(0).Rows(i)("CID")) & "'," & _
                                                                         "'" & ModVariable.vUSERID & "'," & _
                                                                         "'2'," & _
                                                                         "'3','0' " & _
                                                                         "")
                    End If
                    ' Counts every fetched row, including those skipped because they were not
                    ' newer.
                    LastRec = LastRec + 1
                    Label8.Text = "นำเข้าได้ " & CStr(LastRec) & " รายการ"
                    Label8.Refresh()
                    ' Shows the percentage of rows processed. With 8 rows, after the fifth (i = 4)
                    ' it is 500 / 8 = 62.5, which CInt rounds to 62 by banker's rounding, and the
                    ' last row gives exactly 100.
                    ProgressBar1.Value = CInt(((i + 1) * 100) / dt.Tables(0).Rows.Count)
                    ProgressBar1.Refresh()
                Next
            End If
        End With
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
End Class
