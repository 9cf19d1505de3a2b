' Copies disability registration rows from a PostgreSQL database, reached over ODBC with the
' connection details typed into the form, into the local m_disability table. The SELECT is
' assembled from script fragments stored in l_script_43_p3. It is limited to a date window that
' starts at the newest local D_UPDATE among FILE_ID '0' rows, or at the date pickers when chkDate
' is ticked. Each fetched row is inserted when absent, or replaces the local row when the local
' D_UPDATE is older. Rows it inserts get FILE_ID '0', so the next run's window starts from them.
Imports System.Data.Odbc

Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

#Region "แบบลงทะเบียนผู้พิการ"
#Region "แบบลงทะเบียนผู้พิการ"
    ''' <summary>
    ''' Runs the whole import in one pass and updates Label8 and ProgressBar1 per row, with no
    ''' return value.
    ''' </summary>
    Private Sub DISABILITY()
        Cursor.Current = Cursors.WaitCursor

        Dim i As Integer = 0
        Dim StrFile As String = ""

        ' The upper bound of the date window is tmpUpdateTime unless the date pickers override it
        ' below.
        Dim tmpBdate As String = tmpUpdateTime

        ' Picks the latest D_UPDATE among rows this import wrote before; its first eight
        ' characters are read as yyyyMMdd, so "20240305…" becomes "2024-03-05".
        Dim dtImportCheck As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", "m_disability", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If dtImportCheck.Tables(0).Rows.Count > 0 Then
            StrFile = dtImportCheck.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 4) & "-" & dtImportCheck.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(4, 2) & "-" & dtImportCheck.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(6, 2)
        Else
            StrFile = "00000000000000"
        End If

        Dim dtList As DataSet
        Dim tmpChkSQL As String = ""
        Dim tmpSQL1 As String = ""
        Dim tmpSQL2 As String = ""
        Dim tmpSQL3 As String = ""

        ' SQL1 holds the column list, SQl2 the FROM clause, SQl3 a trailing clause and D_UPDATE
        ' the source expression compared against the date bounds; if no DISABILITY row exists, all
        ' four stay empty.
        dtList = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'DISABILITY' ")
        If dtList.Tables(0).Rows.Count > 0 Then
            tmpChkSQL = dtList.Tables(0).Rows(0).Item("SQL1")
            tmpSQL1 = dtList.Tables(0).Rows(0).Item("SQl2")
            tmpSQL2 = dtList.Tables(0).Rows(0).Item("SQl3")
            tmpSQL3 = dtList.Tables(0).Rows(0).Item("D_UPDATE")
        End If

        If chkDate.Checked = True Then
            ' The picker's formatted year has 543 subtracted, so a picker year of 2567 with 5
            ' March yields "2024-3-05"; the year is numeric, so it gets no leading zero.
            Dim tmpTdate As String() = {CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543, "-", DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2), "-", DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)}
            StrFile = String.Concat(tmpTdate)

            Dim xTdate As String() = {CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543, "-", DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2), "-", DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)}
            tmpBdate = String.Concat(xTdate)
        End If

        Dim MyConnect As OdbcConnection = New OdbcConnection
        Dim MyDt As DataSet = New DataSet
        Dim MyAdapter As OdbcDataAdapter
        Dim tmpConnect As String() = {"Dsn=PG;database=", txtDatabaseName.Text, ";server=", txtHost.Text, ";port=", txtPort.Text, ";uid=", txtUserID.Text, ";pwd=", txtPassword.Text, ""}
        Dim StrConnect As String = String.Concat(tmpConnect)

        Dim SQL As String = ""

        ' With no earlier import and chkDate unticked, every source row is fetched.
        If StrFile = "00000000000000" Then
            Dim tmpSQL As String() = {"SELECT ", tmpChkSQL, " FROM ", tmpSQL1, " ", tmpSQL2, " "}
            SQL = String.Concat(tmpSQL)
        Else
            ' Builds "SELECT cols FROM src WHERE (expr) >= 'start' AND (expr) < 'end' tail", a
            ' half-open window that excludes the end date itself.
            Dim tmpSQL As String() = {"SELECT ", tmpChkSQL, " FROM ", tmpSQL1, " WHERE (", tmpSQL3, ") >= '", StrFile, "' AND (", tmpSQL3, ") < '", tmpBdate, "' ", tmpSQL2, " "}
            SQL = String.Concat(tmpSQL)
        End If

        ' Opening here makes bad host, port or credentials fail before the query is built into the
        ' adapter.
        With MyConnect
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = StrConnect
            .Open()
        End With

        ' The adapter receives the connection string rather than MyConnect, so Fill opens and
        ' closes its own connection.
        MyAdapter = New OdbcDataAdapter(SQL, StrConnect)
        MyAdapter.Fill(MyDt)
        MyConnect.Close()

        If MyDt.Tables(0).Rows.Count > 0 Then
            For i = 0 To MyDt.Tables(0).Rows.Count - 1 Step 1
                ' The source query must return CID, DISABTYPE and D_UPDATE columns, plus the other
                ' columns used in the inserts, or Item throws.
                Dim xCID As Object = MyDt.Tables(0).Rows(i).Item("CID")
                Dim xDISABTYPE As Object = MyDt.Tables(0).Rows(i).Item("DISABTYPE")
                Dim xTDate As Object = MyDt.Tables(0).Rows(i).Item("D_UPDATE")

                ' CID plus DISABTYPE identifies a local row; only the first match is compared
                ' below.
                Dim dtMasterCheck As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID,D_UPDATE", " m_disability ", " WHERE CID = '" & xCID & "' AND DISABTYPE = '" & xDISABTYPE & "'  ")

                If dtMasterCheck.Tables(0).Rows.Count > 0 Then
                    ' A local row whose D_UPDATE is equal or newer is left untouched and the
                    ' source row is skipped.
                    If dtMasterCheck.Tables(0).Rows(0).Item("D_UPDATE") < xTDate Then
                        ' Delete then insert acts as the update, so all fields come from the
                        ' source row.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_disability ", " WHERE CID = '" & xCID & "' AND DISABTYPE = '" & xDISABTYPE & "' ")
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_disability (HOSPCODE,DISABID,PID,DISABTYPE,DISABCAUSE,DIAGCODE,DATE_DETECT,DATE_DISAB,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)" _
                                                               , "'" & ModVariable.vHcode & "','" & MyDt.Tables(0).Rows(i).Item("DISABID") & "'," _
                                                               & "'" & MyDt.Tables(0).Rows(i).Item("PID") & "'," _
                                                               & "'" & MyDt.Tables(0).Rows(i).Item("DISABTYPE") & "'," _
                                                               & "'" & MyDt.Tables(0).Rows(i).Item("DISABCAUSE") & "'," _
                                                               & "'" & MyDt.Tables(0).Rows(i).Item("DIAGCODE") & "'," _
                                                               & "'" & MyDt.Tables(0).Rows(i).Item("DATE_DETECT") & "'," _
                                                               & "'" & MyDt.Tables(0).Rows(i).Item("DATE_DISAB") & "'," _
                                                               & "'" & MyDt.Tables(0).Rows(i).Item("D_UPDATE") & "'," _
                                                               & "'" & MyDt.Tables(0).Rows(i).Item("CID") & "'," _
                                                               & "'" & vUSERID & "'," _
                                                               & "'2'," _
                                                               & "'3','0' " _
                                                               & "")
                    End If
                Else
                    ' New rows take HOSPCODE from ModVariable.vHcode, USER_REC from vUSERID, and
                    ' fixed STATUS_AF '2', MYDATA '3' and FILE_ID '0'.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_disability (HOSPCODE,DISABID,PID,DISABTYPE,DISABCAUSE,DIAGCODE,DATE_DETECT,DATE_DISAB,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)" _
                                                         , "'" & ModVariable.vHcode & "','" & MyDt.Tables(0).Rows(i).Item("DISABID") & "'," _
                                                         & "'" & MyDt.Tables(0).Rows(i).Item("PID") & "'," _
                                                         & "'" & MyDt.Tables(0).Rows(i).Item("DISABTYPE") & "'," _
                                                         & "'" & MyDt.Tables(0).Rows(i).Item("DISABCAUSE") & "'," _
                                                         & "'" & MyDt.Tables(0).Rows(i).Item("DIAGCODE") & "'," _
                                                         & "'" & MyDt.Tables(0).Rows(i).Item("DATE_DETECT") & "'," _
                                                         & "'" & MyDt.Tables(0).Rows(i).Item("DATE_DISAB") & "'," _
                                                         & "'" & MyDt.Tables(0).Rows(i).Item("D_UPDATE") & "'," _
                                                         & "'" & MyDt.Tables(0).Rows(i).Item("CID") & "'," _
                                                         & "'" & vUSERID & "'," _
                                                         & "'2'," _
                                                         & "'3','0' " _
                                                         & "")
                End If
                ' The label counts rows processed, including skipped ones, not only those written.
                Label8.Text = "นำเข้าได้ " & CStr(i + 1) & " รายการ"
                Label8.Refresh()
                ' Percentage of rows done; with 3 of 8 rows, 300/8 = 37.5, which is rounded to 38
                ' when assigned to the Integer Value.
                ProgressBar1.Value = ((i + 1) * 100) / MyDt.Tables(0).Rows.Count
                ProgressBar1.Refresh()
            Next
        End If

        ' Restores the cursor set at the start; an exception above would leave the wait cursor
        ' showing.
        Cursor.Current = Cursors.Default
    End Sub
#End Region
#End Region

End Class
