' Pulls labor records from a PostgreSQL source over ODBC and merges them into the local m_labor
' table. The source column list, table, trailing clause and date expression come from the LABOR
' row of l_script_43_p3. The start of the date window is the latest local row with FILE_ID '0', or
' the two date pickers when chkDate is ticked. Each source row is matched on CID and GRAVIDA: new
' pairs are inserted, and existing pairs are replaced only when the source D_UPDATE is later. Rows
' written here get FILE_ID '0', so the next run starts from the newest imported D_UPDATE.
Imports System.Data.Odbc
Partial Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form


    Private Sub LABOR()
        Cursor.Current = Cursors.WaitCursor
        Dim cmd As OdbcConnection
        Dim da As OdbcDataAdapter
        Dim ds, dst, dsc As DataSet
        Dim strSQL1, strSQL2, strSQL3, strSQL4 As String
        Dim NUM As Integer = 0
        Dim tmpUPDATESTATUSTime As String = ""
        Dim tmpUpdateToTime As String = tmpUpdateTime
        ' Takes the newest D_UPDATE among rows stamped FILE_ID '0', which are the rows this
        ' routine writes.
        dsc = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", "m_labor", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        Dim dsChk As DataSet
        Dim i As Integer
        If dsc.Tables(0).Rows.Count > 0 Then
            ' Reshapes the stored value from its first eight characters, so "20230115..." becomes
            ' "2023-01-15", to compare against the source date expression.
            tmpUPDATESTATUSTime = dsc.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 4) & "-" & dsc.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(4, 2) & "-" & dsc.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(6, 2)
        Else
            ' With no prior import, this value means no date filter, so the whole source is pulled
            ' unless chkDate overrides it below.
            tmpUPDATESTATUSTime = "00000000000000"
        End If
        strSQL4 = ""
        strSQL1 = ""
        strSQL2 = ""
        strSQL3 = ""
        ' Gets the query pieces: SQL1 is the column list, SQl2 the source table, SQl3 an optional
        ' trailing clause (empty when null) and D_UPDATE the expression compared against the
        ' window. If no row exists, all four stay empty.
        dst = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'LABOR' ")
        If dst.Tables(0).Rows.Count > 0 Then
            strSQL4 = dst.Tables(0).Rows(0).Item("SQL1")
            strSQL1 = dst.Tables(0).Rows(0).Item("SQl2")
            strSQL2 = dst.Tables(0).Rows(0).Item("SQl3")
            strSQL3 = dst.Tables(0).Rows(0).Item("D_UPDATE")
        End If
        If chkDate.Checked = True Then
            ' Subtracts 543 from the picker's year, so a picker year of 2566 becomes "2023-" plus
            ' month and day.
            tmpUPDATESTATUSTime = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
            tmpUpdateToTime = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
        End If
        cmd = New OdbcConnection
        ds = New DataSet
        Dim strConnection As String = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""
        Dim strSQL As String
        strSQL = ""
        ' Example with dates: SELECT cols FROM src WHERE (expr) >= '2023-01-15' AND (expr) <
        ' '2023-02-01' followed by the trailing clause. The upper bound is exclusive.
        If tmpUPDATESTATUSTime = "00000000000000" Then
            strSQL = "SELECT " & strSQL4 & " FROM " & strSQL1 & " " & strSQL2 & " "
        Else
            strSQL = "SELECT " & strSQL4 & " FROM " & strSQL1 & " WHERE (" & strSQL3 & ") >= '" & tmpUPDATESTATUSTime & "' AND (" & strSQL3 & ") < '" & tmpUpdateToTime & "' " & strSQL2 & " "
        End If


        With cmd
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = strConnection
            .Open()
        End With
        ' The adapter is built from the connection string, not from cmd, so Fill opens and closes
        ' its own connection. Without a table name, the results land in Tables(0).
        da = New OdbcDataAdapter(strSQL, strConnection)
        da.Fill(ds)
        cmd.Close()
        If ds.Tables(0).Rows.Count > 0 Then
            For i = 0 To ds.Tables(0).Rows.Count - 1
                Dim tmpid, tmpgravida, tmpDUPDATE As Object
                tmpid = ds.Tables(0).Rows(i).Item("CID")
                tmpgravida = ds.Tables(0).Rows(i).Item("GRAVIDA")
                tmpDUPDATE = ds.Tables(0).Rows(i).Item("D_UPDATE")
                ' The source query must return CID, GRAVIDA and D_UPDATE columns, plus the other
                ' fields read below. If more than one local row matches, only the first is
                ' checked.
                dsChk = ClsBusiness.Lc_Business.SELECT_TABLE("CID,D_UPDATE", " m_labor ", " WHERE CID = '" & SqlText(tmpid) & "' AND GRAVIDA = '" & SqlText(tmpgravida) & "' ")

                If dsChk.Tables(0).Rows.Count > 0 Then
                    ' A local row that is equal or newer is left untouched. The comparison is
                    ' late-bound on the raw column values.
                    If dsChk.Tables(0).Rows(0).Item("D_UPDATE") < tmpDUPDATE Then
                        ' Delete-then-insert replaces every local row for this CID and GRAVIDA
                        ' with one new row.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_labor ", " WHERE CID = '" & SqlText(tmpid) & "' AND GRAVIDA = '" & SqlText(tmpgravida) & "' ")
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_labor (HOSPCODE,PID,GRAVIDA,LMP,EDC,BDATE,BRESULT,BPLACE,BHOSP,BTYPE,BDOCTOR,LBORN,SBORN,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", _
                                                        "'" & vHcode & "','" & SqlText(ds.Tables(0).Rows(i).Item("PID")) & "'," _
                                                        & "'" & SqlText(ds.Tables(0).Rows(i).Item("GRAVIDA")) & "'," _
                                                        & "'" & SqlText(ds.Tables(0).Rows(i).Item("LMP")) & "'," _
                                                        & "'" & SqlText(ds.Tables(0).Rows(i).Item("EDC")) & "'," _
                                                        & "'" & SqlText(ds.Tables(0).Rows(i).Item("BDATE")) & "'," _
                                                        & "'" & SqlText(ds.Tables(0).Rows(i).Item("BRESULT")) & "'," _
                                                        & "'" & SqlText(ds.Tables(0).Rows(i).Item("BPLACE")) & "'," _
                                                        & "'" & SqlText(ds.Tables(0).Rows(i).Item("BHOSP")) & "'," _
                                                        & "'" & SqlText(ds.Tables(0).Rows(i).Item("BTYPE")) & "'," _
                                                        & "'" & SqlText(ds.Tables(0).Rows(i).Item("BDOCTOR")) & "'," _
                                                        & "'" & SqlText(ds.Tables(0).Rows(i).Item("LBORN")) & "'," _
                                                        & "'" & SqlText(ds.Tables(0).Rows(i).Item("SBORN")) & "'," _
                                                        & "'" & SqlText(ds.Tables(0).Rows(i).Item("D_UPDATE")) & "'," _
                                                        & "'" & SqlText(ds.Tables(0).Rows(i).Item("CID")) & "'," _
                                                        & "'" & vUSERID & "'," _
                                                        & "'2'," _
                                                        & "'3','0' " _
                                                        & "")

                    End If

                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_labor (HOSPCODE,PID,GRAVIDA,LMP,EDC,BDATE,BRESULT,BPLACE,BHOSP,BTYPE,BDOCTOR,LBORN,SBORN,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", _
                                                        "'" & vHcode & "','" & SqlText(ds.Tables(0).Rows(i).Item("PID")) & "'," _
                                                        & "'" & SqlText(ds.Tables(0).Rows(i).Item("GRAVIDA")) & "'," _
                                                        & "'" & SqlText(ds.Tables(0).Rows(i).Item("LMP")) & "'," _
                                                        & "'" & SqlText(ds.Tables(0).Rows(i).Item("EDC")) & "'," _
                                                        & "'" & SqlText(ds.Tables(0).Rows(i).Item("BDATE")) & "'," _
                                                        & "'" & SqlText(ds.Tables(0).Rows(i).Item("BRESULT")) & "'," _
                                                        & "'" & SqlText(ds.Tables(0).Rows(i).Item("BPLACE")) & "'," _
                                                        & "'" & SqlText(ds.Tables(0).Rows(i).Item("BHOSP")) & "'," _
                                                        & "'" & SqlText(ds.Tables(0).Rows(i).Item("BTYPE")) & "'," _
                                                        & "'" & SqlText(ds.Tables(0).Rows(i).Item("BDOCTOR")) & "'," _
                                                        & "'" & SqlText(ds.Tables(0).Rows(i).Item("LBORN")) & "'," _
                                                        & "'" & SqlText(ds.Tables(0).Rows(i).Item("SBORN")) & "'," _
                                                        & "'" & SqlText(ds.Tables(0).Rows(i).Item("D_UPDATE")) & "'," _
                                                        & "'" & SqlText(ds.Tables(0).Rows(i).Item("CID")) & "'," _
                                                        & "'" & vUSERID & "'," _
                                                        & "'2'," _
                                                        & "'3','0' " _
                                                        & "")
                End If
                ' Counts every source row processed, including rows skipped because the local copy
                ' was not older.
                NUM = NUM + 1
                Label8.Text = "นำเข้าได้ " & NUM & " รายการ"
                Label8.Refresh()
                ' Percent done. With 3 rows, the values are 33.3, 66.7 and 100, which are rounded
                ' to whole numbers when assigned.
                ProgressBar1.Value = ((i + 1) * 100) / ds.Tables(0).Rows.Count
                ProgressBar1.Refresh()
            Next
        End If
        ' Restores the cursor only on normal completion.
        Cursor.Current = Cursors.Default
    End Sub

End Class
