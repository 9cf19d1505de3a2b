' Copies nutrition records from a PostgreSQL source, reached over ODBC, into the local m_nutrition
' table. The query is assembled from fragments stored in l_script_43_p3, and the date window
' starts after the last record already imported. Each fetched row is inserted, or replaces a
' stored row when its D_UPDATE is newer. Progress is reported through Label8 and ProgressBar1.
Imports System.Data.Odbc
Imports MySql.Data.MySqlClient
Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs the whole import in one pass on the UI thread, so the wait cursor and the Refresh calls
    ''' are what keep the form showing progress.
    ''' </summary>
    Private Sub NUTRITION()
        Cursor.Current = Cursors.WaitCursor
        Dim db As OdbcConnection
        Dim MyDB As String
        Dim dbAdapter As OdbcDataAdapter
        Dim dbTable As DataSet
        Dim n As Integer
        Dim DATE_START As String
        Dim DATE_END As String
        n = 0
        DATE_START = ""
        DATE_END = tmpUpdateTime
        ' Earlier imports are written with FILE_ID '0' (see the inserts below), so the newest such
        ' D_UPDATE marks where this run's window begins.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", "m_nutrition", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If ds.Tables(0).Rows.Count > 0 Then
            ' Assumes D_UPDATE text starts with yyyyMMdd, so a stored value starting 20230305
            ' becomes 2023-03-05.
            DATE_START = ds.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 4) & "-" & ds.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(4, 2) & "-" & ds.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(6, 2)
        Else
            DATE_START = "00000000000000"
        End If

        Dim SqlString As String = ""
        Dim TableName As String = ""
        Dim SqlWhere As String = ""
        Dim DATE_FIELD As String = ""
        ' The column list, source table, extra filter and date column name all come from the
        ' NUTRITION row of this table. If the row is missing, the fragments stay empty.
        Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'NUTRITION' ")
        If ds1.Tables(0).Rows.Count > 0 Then
            SqlString = ds1.Tables(0).Rows(0)("SQL1")
            TableName = ds1.Tables(0).Rows(0)("SQl2")
            SqlWhere = ds1.Tables(0).Rows(0)("SQl3")
            DATE_FIELD = ds1.Tables(0).Rows(0)("D_UPDATE")
        End If
        If chkDate.Checked = True Then
            ' Manual range overrides the computed window: the picker year is reduced by 543, so a
            ' picker date of 2566-03-05 becomes 2023-03-05.
            DATE_START = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
            DATE_END = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
        End If
        db = New OdbcConnection
        dbTable = New DataSet
        MyDB = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""
        ' The window is half-open: rows dated exactly DATE_END are left for a later run.
        Dim strSQL As String = "SELECT " & SqlString & " FROM " & TableName & " WHERE " & SqlWhere & " AND ((" & DATE_FIELD & ") >= '" & DATE_START & "' AND (" & DATE_FIELD & ") < '" & DATE_END & "' ) "

        With db
            If .State = ConnectionState.Open Then
                .Close()
            End If
            .ConnectionString = MyDB
            .Open()
        End With
        ' The adapter receives the connection string rather than db, so it opens and closes its
        ' own connection while filling.
        dbAdapter = New OdbcDataAdapter(strSQL, MyDB)
        dbAdapter.Fill(dbTable)
        db.Close()

        If dbTable.Tables(0).Rows.Count > 0 Then
            For i = 0 To dbTable.Tables(0).Rows.Count - 1
                Dim P_CID As Object = dbTable.Tables(0).Rows(i)("CID")
                Dim P_DATE_SERV As Object = dbTable.Tables(0).Rows(i)("DATE_SERV")
                Dim P_D_UPDATE As Object = dbTable.Tables(0).Rows(i)("D_UPDATE")
                ' CID plus DATE_SERV identifies an existing local record.
                Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID,D_UPDATE", " m_nutrition ", " WHERE CID = '" & SqlText(P_CID) & "' AND DATE_SERV = '" & SqlText(P_DATE_SERV) & "'  ")
                If ds2.Tables(0).Rows.Count > 0 Then
                    ' The stored row is replaced only when the source is strictly newer; equal or
                    ' newer local data is left untouched.
                    If ds2.Tables(0).Rows(0)("D_UPDATE") < P_D_UPDATE Then
                        ' Delete then insert stands in for an update, writing every column fresh.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_nutrition ", " WHERE CID = '" & SqlText(P_CID) & "' AND DATE_SERV = '" & SqlText(P_DATE_SERV) & "' ")
                        ' HOSPCODE and USER_REC come from vHcode and vUSERID. FILE_ID '0' lets the
                        ' start-date lookup above find this row on the next run.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_nutrition (HOSPCODE,PID,SEQ,DATE_SERV,NUTRITIONPLACE,WEIGHT,HEIGHT,HEADCIRCUM,CHILDDEVELOP,FOOD,BOTTLE,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & vHcode & "','" & SqlText(dbTable.Tables(0).Rows(i)("PID")) & "'," & "'" & SqlText(dbTable.Tables(0).Rows(i)("SEQ")) & "'," & "'" & SqlText(dbTable.Tables(0).Rows(i)("DATE_SERV")) & "'," & "'" & SqlText(dbTable.Tables(0).Rows(i)("NUTRITIONPLACE")) & "'," & "'" & SqlText(dbTable.Tables(0).Rows(i)("WEIGHT")) & "'," & "'" & SqlText(dbTable.Tables(0).Rows(i)("HEIGHT")) & "'," & "'" & SqlText(dbTable.Tables(0).Rows(i)("HEADCIRCUM")) & "'," & "'" & SqlText(dbTable.Tables(0).Rows(i)("CHILDDEVELOP")) & "'," & "'" & SqlText(dbTable.Tables(0).Rows(i)("FOOD")) & "'," & "'" & SqlText(dbTable.Tables(0).Rows(i)("BOTTLE")) & "'," & "'" & SqlText(dbTable.Tables(0).Rows(i)("PROVIDER")) & "'," & "'" & SqlText(dbTable.Tables(0).Rows(i)("D_UPDATE")) & "'," & "'" & SqlText(dbTable.Tables(0).Rows(i)("CID")) & "'," & "'" & vUSERID & "'," &
                                                                "'2'," &
                                                                "'3','0' " & "")
                    End If
                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_nutrition (HOSPCODE,PID,SEQ,DATE_SERV,NUTRITIONPLACE,WEIGHT,HEIGHT,HEADCIRCUM,CHILDDEVELOP,FOOD,BOTTLE,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & vHcode & "','" & SqlText(dbTable.Tables(0).Rows(i)("PID")) & "'," & "'" & SqlText(dbTable.Tables(0).Rows(i)("SEQ")) & "'," & "'" & SqlText(dbTable.Tables(0).Rows(i)("DATE_SERV")) & "'," & "'" & SqlText(dbTable.Tables(0).Rows(i)("NUTRITIONPLACE")) & "'," & "'" & SqlText(dbTable.Tables(0).Rows(i)("WEIGHT")) & "'," & "'" & SqlText(dbTable.Tables(0).Rows(i)("HEIGHT")) & "'," & "'" & SqlText(dbTable.Tables(0).Rows(i)("HEADCIRCUM")) & "'," & "'" & SqlText(dbTable.Tables(0).Rows(i)("CHILDDEVELOP")) & "'," & "'" & SqlText(dbTable.Tables(0).Rows(i)("FOOD")) & "'," & "'" & SqlText(dbTable.Tables(0).Rows(i)("BOTTLE")) & "'," & "'" & SqlText(dbTable.Tables(0).Rows(i)("PROVIDER")) & "'," & "'" & SqlText(dbTable.Tables(0).Rows(i)("D_UPDATE")) & "'," & "'" & SqlText(dbTable.Tables(0).Rows(i)("CID")) & "'," & "'" & vUSERID & "'," &
                                                            "'2'," &
                                                            "'3','0' " & "")
                End If
                ' The counter rises for every fetched row, including those skipped because the
                ' local copy was not older.
                n = n + 1
                Label8.Text = "นำเข้าได้ " & n & " รายการ" : Label8.Refresh()
                ' Percentage of rows processed: with 3 rows, the first gives 100/3 = 33.3, stored
                ' as 33, and the last gives 100.
                ProgressBar1.Value = ((i + 1) * 100) / dbTable.Tables(0).Rows.Count : ProgressBar1.Refresh()
            Next

        End If
        Cursor.Current = Cursors.Default
    End Sub

End Class
