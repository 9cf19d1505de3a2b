' Pulls FUNCTIONAL records from a PostgreSQL source over ODBC and merges them into the local
' m_functional table. The source query comes from a stored script row, and it is limited to a date
' window. The window starts at the newest previously imported row, or at dates chosen on the form.
' Each source row is inserted if it is new, or replaces the local copy when the source copy has a
' later D_UPDATE. Progress is reported through Label8 and ProgressBar1.
Imports System.IO.Compression
Imports ICSharpCode.SharpZipLib.Zip
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.Odbc

Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

#Region "ตรวจสอบข้อมูล"
    Private Sub FUNCTIONAL()
        Cursor.Current = Cursors.WaitCursor
        Dim i As Integer
        Dim count As Integer = 0
        Dim D_UPDATE As String = ""
        Dim UpdateTime As String = tmpUpdateTime
        ' Imported rows are written with FILE_ID '0', so this finds the newest earlier import and
        ' lets the next run resume from there.
        Dim mCheck As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_functional ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If mCheck.Tables(0).Rows.Count > 0 Then
            ' Reformats the first eight characters of the stored value: a value beginning 20240115
            ' becomes 2024-01-15. A stored value shorter than eight characters would make
            ' Substring throw.
            D_UPDATE = mCheck.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 4) & "-" & mCheck.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(4, 2) & "-" & mCheck.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(6, 2)
        Else
            ' With no earlier import, this all-zero string sorts below any date string that starts
            ' with a nonzero digit, so the lower bound lets every source row through.
            D_UPDATE = "00000000000000"
        End If
        Dim SQL1 As String = ""
        Dim SQL2 As String = ""
        Dim SQL3 As String = ""
        Dim D_UPDATE_INDEX As String = ""

        ' SQL1 is the column list, SQl2 the FROM source, SQl3 the WHERE filter and D_UPDATE the
        ' date expression. All four are spliced as raw text into the source query built below.
        Dim ds_l_script_43_p3 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'FUNCTIONAL' ")
        If ds_l_script_43_p3.Tables(0).Rows.Count > 0 Then
            SQL1 = CStr(ds_l_script_43_p3.Tables(0).Rows(0)("SQL1"))
            SQL2 = CStr(ds_l_script_43_p3.Tables(0).Rows(0)("SQl2"))
            SQL3 = CStr(ds_l_script_43_p3.Tables(0).Rows(0)("SQl3"))
            D_UPDATE_INDEX = CStr(ds_l_script_43_p3.Tables(0).Rows(0)("D_UPDATE"))
        End If

        ' A checked chkDate replaces both bounds. The lower bound comes from DateTimePicker1 and
        ' the upper bound from DateTimePicker2, instead of the last import and tmpUpdateTime.
        If chkDate.Checked = True Then
            ' The picker year is reduced by 543, so 2567-03-09 becomes 2024-03-09.
            D_UPDATE = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
            UpdateTime = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
        End If
        '**********************************กำหนดฐานข้อมูล
        Dim strSQL As String ' คำสั่ง SQL
        Dim dts As DataSet
        Dim dta As OdbcDataAdapter ' ประกาศ DataAdapter
        Dim sourceConstr As String  'ประกาศ ตัวแปรสำหรับเก็บ Connection String
        Dim sourceConnection As OdbcConnection = New OdbcConnection
        dts = New DataSet
        ' The query that follows keeps source rows whose date expression falls in the half-open
        ' range from D_UPDATE up to, but not including, UpdateTime.
        sourceConstr = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""
        '********************กำหนดคำสั่ง SQL
        Dim mSql As String = "SELECT " & SQL1 & " FROM " & SQL2 & " WHERE " & SQL3 & " AND ((" & D_UPDATE_INDEX & ") >= '" & D_UPDATE & "' AND (" & D_UPDATE_INDEX & ") < '" & UpdateTime & "' ) "

        '**********************************เชื่อมต่อฐานข้อมูล
        With sourceConnection
            ' Closing an already open connection first ensures the new connection string is
            ' applied before Open.
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = sourceConstr
            .Open()
        End With

        '************************************
        dta = New OdbcDataAdapter(mSql, sourceConstr)
        ' The adapter is given the connection string rather than sourceConnection. It fills table
        ' 0 with every matching source row.
        dta.Fill(dts)
        sourceConnection.Close()
        '********************ตรวจสอบข้อมูล
        If dts.Tables(0).Rows.Count > 0 Then
            For i = 0 To dts.Tables(0).Rows.Count - 1
                Dim CID As Object = dts.Tables(0).Rows(i)("CID")
                Dim DATE_SERV As Object = dts.Tables(0).Rows(i)("DATE_SERV")
                Dim FUNCTIONAL_TEST As Object = dts.Tables(0).Rows(i)("FUNCTIONAL_TEST")
                Dim Last_Update As Object = dts.Tables(0).Rows(i)("D_UPDATE")
                ' A local record is identified by the combination of CID, DATE_SERV and
                ' FUNCTIONAL_TEST.
                Dim mCheck2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID,D_UPDATE", " m_functional ", CStr(" WHERE CID = '" & SqlText(CID) & "' AND DATE_SERV  = '" & SqlText(DATE_SERV) & "' AND FUNCTIONAL_TEST  = '" & SqlText(FUNCTIONAL_TEST) & "' "))
                If mCheck2.Tables(0).Rows.Count > 0 Then
                    ' The source copy only replaces the local one when its D_UPDATE is later. An
                    ' equal or newer local copy is left untouched, but the row is still counted
                    ' below.
                    If mCheck2.Tables(0).Rows(0)("D_UPDATE") < Last_Update Then
                        ' The replacement is a delete followed by a fresh insert, not an update.
                        ' The new row gets the current vUSERID, STATUS_AF '2', MYDATA '3' and
                        ' FILE_ID '0'.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_functional ", CStr(" WHERE CID = '" & SqlText(CID) & "' AND DATE_SERV  = '" & SqlText(DATE_SERV) & "' AND FUNCTIONAL_TEST = '" & SqlText(FUNCTIONAL_TEST) & "' "))
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_functional (HOSPCODE,PID,SEQ,DATE_SERV,FUNCTIONAL_TEST,TESTRESULT,DEPENDENT,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", CStr("'" & vHcode & "'," & _
                                                        "'" & SqlText(dts.Tables(0).Rows(i)("PID")) & "'," & _
                                                        "'" & SqlText(dts.Tables(0).Rows(i)("SEQ")) & "'," & _
                                                        "'" & SqlText(dts.Tables(0).Rows(i)("DATE_SERV")) & "'," & _
                                                        "'" & SqlText(dts.Tables(0).Rows(i)("FUNCTIONAL_TEST")) & "'," & _
                                                        "'" & SqlText(dts.Tables(0).Rows(i)("TESTRESULT")) & "'," & _
                                                        "'" & SqlText(dts.Tables(0).Rows(i)("DEPENDENT")) & "'," & _
                                                        "'" & SqlText(dts.Tables(0).Rows(i)("PROVIDER")) & "'," & _
                                                        "'" & SqlText(dts.Tables(0).Rows(i)("D_UPDATE")) & "'," & _
                                                        "'" & SqlText(dts.Tables(0).Rows(i)("CID")) & "'," & _
                                                        "'" & vUSERID & "'," & _
                                                        "'2'," & _
                                                        "'3','0' " & _
                                                        ""))
                    End If
                Else
                    ' A new record takes HOSPCODE from vHcode and the same fixed STATUS_AF, MYDATA
                    ' and FILE_ID values as a replacement. FILE_ID '0' is what marks it for the
                    ' resume check at the top.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_functional (HOSPCODE,PID,SEQ,DATE_SERV,FUNCTIONAL_TEST,TESTRESULT,DEPENDENT,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", CStr("'" & vHcode & "'," & _
                                                        "'" & SqlText(dts.Tables(0).Rows(i)("PID")) & "'," & _
                                                        "'" & SqlText(dts.Tables(0).Rows(i)("SEQ")) & "'," & _
                                                        "'" & SqlText(dts.Tables(0).Rows(i)("DATE_SERV")) & "'," & _
                                                        "'" & SqlText(dts.Tables(0).Rows(i)("FUNCTIONAL_TEST")) & "'," & _
                                                        "'" & SqlText(dts.Tables(0).Rows(i)("TESTRESULT")) & "'," & _
                                                        "'" & SqlText(dts.Tables(0).Rows(i)("DEPENDENT")) & "'," & _
                                                        "'" & SqlText(dts.Tables(0).Rows(i)("PROVIDER")) & "'," & _
                                                        "'" & SqlText(dts.Tables(0).Rows(i)("D_UPDATE")) & "'," & _
                                                        "'" & SqlText(dts.Tables(0).Rows(i)("CID")) & "'," & _
                                                        "'" & vUSERID & "'," & _
                                                        "'2'," & _
                                                        "'3','0' " & _
                                                        ""))
                End If

                ' count grows for every source row processed, including skipped ones, so the label
                ' shows rows handled rather than rows written.
                count = count + 1
                Label8.Text = "นำเข้าได้ " & count & " รายการ"
                Label8.Refresh()

                ' The percentage is taken from the rows done so far. For example, after the third
                ' of 12 rows the bar is set to 300 / 12 = 25.
                ProgressBar1.Value = CDbl((i + 1) * 100) / dts.Tables(0).Rows.Count ' แสดงค่า Progress Bar
                ProgressBar1.Refresh()
            Next
        End If
        ' The cursor is only reset on a normal finish, after the loop or when no rows were
        ' returned.
        Cursor.Current = Cursors.Default
    End Sub
#End Region


End Class
