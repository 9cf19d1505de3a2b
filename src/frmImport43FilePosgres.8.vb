' Imports chronic-disease records from a PostgreSQL source over ODBC into the local m_chronic
' table. The import window starts at the newest D_UPDATE that an earlier import stored locally, or
' at a date picked on the form. The select list, source table and extra clauses are read from a
' script row. Each fetched row then either replaces an older local row with the same CID and
' CHRONIC, or is inserted if no such row exists, while a label and progress bar track the rows.
Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

    Private Sub CHRONIC()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim objcommand As System.Data.Odbc.OdbcConnection
        Dim vNum As Integer = 0
        Dim vSTR, vSTR_D As String
        Dim Ds As DataSet
        Dim tmp_d_update As String
        Dim DBLocal As DataSet
        Dim vDate As String
        vDate = ""
        tmp_d_update = tmpUpdateTime
        ' Only rows with FILE_ID '0' count here, and null FILE_ID is excluded because IFNULL turns
        ' it into ''. Those are the rows this routine inserts, so each run resumes from the last
        ' imported D_UPDATE.
        DBLocal = Lc_Business.SELECT_TABLE("D_UPDATE", " m_chronic ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If DBLocal.Tables(0).Rows.Count > 0 Then
            ' Turns a compact stamp into an ISO date, e.g. "20240115103000" becomes "2024-01-15",
            ' so it can be compared with the source's update expression.
            vDate = DBLocal.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 4) & "-" & DBLocal.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(4, 2) & "-" & DBLocal.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(6, 2)
        Else
            vDate = "00000000000000"
        End If
        Dim vDBF_SQL1, vDBF_TABLE, vDBF_SQL2 As String
        Dim vDBF_UPDATE As String

        vDBF_SQL1 = ""
        vDBF_TABLE = ""
        vDBF_SQL2 = ""
        vDBF_UPDATE = ""
        Dim dsFILE_SQL As DataSet
        ' The script row gives the select list (SQL1), source table (SQl2), a trailing clause
        ' (SQl3, null read as '') and the update-column expression (D_UPDATE). If no row matches,
        ' all four stay empty.
        dsFILE_SQL = Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'CHRONIC' ")
        If dsFILE_SQL.Tables(0).Rows.Count > 0 Then
            vDBF_SQL1 = CStr(dsFILE_SQL.Tables(0).Rows(0).Item("SQL1"))
            vDBF_TABLE = CStr(dsFILE_SQL.Tables(0).Rows(0).Item("SQl2"))
            vDBF_SQL2 = CStr(dsFILE_SQL.Tables(0).Rows(0).Item("SQl3"))
            vDBF_UPDATE = CStr(dsFILE_SQL.Tables(0).Rows(0).Item("D_UPDATE"))
        End If
        ' Picked dates override both bounds. The year drops by 543, e.g. 2567-01-15 becomes
        ' "2024-01-15".
        If chkDate.Checked = True Then
            vDate = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
            tmp_d_update = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
        End If

        objcommand = New System.Data.Odbc.OdbcConnection

        Ds = New DataSet

        vSTR_D = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""

        ' Half-open window: rows at the start date are included and rows at the end value are not,
        ' so back-to-back runs don't fetch the same boundary rows twice.
        vSTR = "SELECT " & vDBF_SQL1 & " FROM " & vDBF_TABLE & " WHERE (" & vDBF_UPDATE & ") >= '" & vDate & "' AND (" & vDBF_UPDATE & ") < '" & tmp_d_update & "' " & vDBF_SQL2 & " "
        With objcommand
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = vSTR_D
            .Open()
        End With

        Dim adpt As System.Data.Odbc.OdbcDataAdapter
        ' Fill runs the query over a connection the adapter makes from the same connection string.
        adpt = New System.Data.Odbc.OdbcDataAdapter(vSTR, vSTR_D)
        adpt.Fill(Ds)
        objcommand.Close()


        ' The script's select list must return columns named CID, CHRONIC, D_UPDATE, PID,
        ' DATE_DIAG, HOSP_DX, HOSP_RX, DATE_DISCH and TYPEDISCH, because they are read by name
        ' below.
        If Ds.Tables(0).Rows.Count > 0 Then
            Dim CID As Object
            Dim vChronic As Object
            Dim D_UPDATE As Object
            For i As Integer = 0 To Ds.Tables(0).Rows.Count - 1
                CID = Ds.Tables(0).Rows(i)("CID")
                vChronic = Ds.Tables(0).Rows(i)("CHRONIC")
                D_UPDATE = Ds.Tables(0).Rows(i)("D_UPDATE")
                ' CID together with CHRONIC is the key that decides between replacing a row and
                ' inserting a new one.
                DBLocal = Lc_Business.SELECT_TABLE("CID,D_UPDATE", "m_chronic ", " WHERE CID = '" & SqlText(CID) & "' AND CHRONIC = '" & SqlText(vChronic) & "' ")
                If DBLocal.Tables(0).Rows.Count > 0 Then
                    ' A row is replaced only when the source is strictly newer. Equal or newer
                    ' local rows are left alone.
                    If DBLocal.Tables(0).Rows(0)("D_UPDATE") < D_UPDATE Then
                        Call Lc_BusinessEntity.Delete_table("m_chronic ", " WHERE CID = '" & SqlText(CID) & "' AND CHRONIC = '" & SqlText(vChronic) & "' ")
                        ' Deletes then re-inserts rather than updating. The fixed values set
                        ' STATUS_AF '2', MYDATA '3' and FILE_ID '0', and FILE_ID '0' is what the
                        ' start-date lookup reads on the next run.
                        Call Lc_BusinessEntity.Insertm_table("m_chronic (HOSPCODE,PID,DATE_DIAG,CHRONIC,HOSP_DX,HOSP_RX,DATE_DISCH,TYPEDISCH,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & ModVariable.vHcode & "','" & SqlText(Ds.Tables(0).Rows(i)("PID")) & "'," & _
                                                                   "'" & SqlText(Ds.Tables(0).Rows(i)("DATE_DIAG")) & "'," & _
                                                                   "'" & SqlText(Ds.Tables(0).Rows(i)("CHRONIC")) & "'," & _
                                                                   "'" & SqlText(Ds.Tables(0).Rows(i)("HOSP_DX")) & "'," & _
                                                                   "'" & SqlText(Ds.Tables(0).Rows(i)("HOSP_RX")) & "'," & _
                                                                   "'" & SqlText(Ds.Tables(0).Rows(i)("DATE_DISCH")) & "'," & _
                                                                   "'" & SqlText(Ds.Tables(0).Rows(i)("TYPEDISCH")) & "'," & _
                                                                   "'" & SqlText(Ds.Tables(0).Rows(i)("D_UPDATE")) & "'," & _
                                                                   "'" & SqlText(Ds.Tables(0).Rows(i)("CID")) & "'," & _
                                                                   "'" & ModVariable.vUSERID & "'," & _
                                                                   "'2'," & _
                                                                   "'3','0' " & _
                                                                    "")

                    End If
                Else
                    Call Lc_BusinessEntity.Insertm_table("m_chronic (HOSPCODE,PID,DATE_DIAG,CHRONIC,HOSP_DX,HOSP_RX,DATE_DISCH,TYPEDISCH,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & ModVariable.vHcode & "','" & SqlText(Ds.Tables(0).Rows(i)("PID")) & "'," & _
                                                                   "'" & SqlText(Ds.Tables(0).Rows(i)("DATE_DIAG")) & "'," & _
                                                                   "'" & SqlText(Ds.Tables(0).Rows(i)("CHRONIC")) & "'," & _
                                                                   "'" & SqlText(Ds.Tables(0).Rows(i)("HOSP_DX")) & "'," & _
                                                                   "'" & SqlText(Ds.Tables(0).Rows(i)("HOSP_RX")) & "'," & _
                                                                   "'" & SqlText(Ds.Tables(0).Rows(i)("DATE_DISCH")) & "'," & _
                                                                   "'" & SqlText(Ds.Tables(0).Rows(i)("TYPEDISCH")) & "'," & _
                                                                   "'" & SqlText(Ds.Tables(0).Rows(i)("D_UPDATE")) & "'," & _
                                                                   "'" & SqlText(Ds.Tables(0).Rows(i)("CID")) & "'," & _
                                                                   "'" & ModVariable.vUSERID & "'," & _
                                                                   "'2'," & _
                                                                   "'3','0' " & _
                                                                    "")
                End If

                ' Every fetched row is counted, including ones skipped because the local copy was
                ' not older.
                vNum += 1
                Label8.Text = "นำเข้าได้ " & vNum & " รายการ"
                Label8.Refresh()
                ' Percent of rows done, e.g. the 5th of 8 rows gives CInt(500/8) = 62 with
                ' banker's rounding.
                ProgressBar1.Value = CInt(((i + 1) * 100) / Ds.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next i


        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Null and DBNull become an empty string, so null source fields are stored as ''. Other values
    ''' are escaped by MySQL rules before being placed inside quoted literals in the local
    ''' statements.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(CStr(value))
    End Function
End Class
