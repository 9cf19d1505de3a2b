' Pulls postnatal-care rows from a PostgreSQL source over ODBC and merges them into the local
' m_postnatal table. POSTNATAL builds the source query from a stored script row in l_script_43_p3.
' It filters that query with a date window taken either from the newest locally imported row or
' from the two date pickers. Each fetched row is matched locally on CID and PPCARE: unmatched rows
' are inserted, and matched rows are replaced only when the source D_UPDATE is later. A label and
' progress bar report progress after each row.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Data.Odbc
Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form


    Private Sub POSTNATAL()

        Cursor.Current = Cursors.WaitCursor
        Dim SQL As String = ""
        Dim SQLA As String = ""
        Dim SQLWHERE As String = ""
        Dim tmpCount As Integer = 0
        Dim tmpNotInDate As String = ""
        Dim SQLUPDATE As String = ""
        Dim FILED_UPDATE As String = ""

        ' Upper bound of the window; it stays tmpUpdateTime unless chkDate is checked.
        Dim D_UPDATE As String = tmpUpdateTime

        ' The latest D_UPDATE among rows with FILE_ID '0' sets the lower bound. The substrings
        ' expect text starting with yyyyMMdd digits, e.g. "20240115..." becomes "2024-01-15".
        Dim dsRC As DataSet = Lc_Business.SELECT_TABLE("D_UPDATE", "m_postnatal", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If dsRC.Tables(0).Rows.Count > 0 Then

            tmpNotInDate = dsRC.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 4) & "-" & dsRC.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(4, 2) & "-" & dsRC.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(6, 2)
        Else
            tmpNotInDate = "00000000000000"
        End If
        ' The script row gives the select list (SQL1), the FROM source (SQl2), an extra clause
        ' appended after the date filter (SQl3, empty when null) and the expression compared
        ' against the window (D_UPDATE).
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'POSTNATAL' ")
        If ds.Tables(0).Rows.Count > 0 Then
            SQL = ds.Tables(0).Rows(0).Item("SQL1")
            SQLA = ds.Tables(0).Rows(0).Item("SQl2")
            SQLWHERE = ds.Tables(0).Rows(0).Item("SQl3")
            SQLUPDATE = ds.Tables(0).Rows(0).Item("D_UPDATE")

        End If

        Dim bid As DataSet
        Dim objValUpdate As Object
        Dim objValCID As Object
        Dim objValPPCARE As Object

        If chkDate.Checked Then
            ' Both picker years have 543 subtracted, e.g. a picker showing 2567-03-05 yields
            ' "2024-03-05".
            tmpNotInDate = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
            D_UPDATE = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)

        End If
        Dim ConnODBC As New OdbcConnection
        Dim dtODBC As New DataSet
        FILED_UPDATE = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""

        ' The window is half-open: rows whose update expression is >= the lower bound and < the
        ' upper bound are fetched.
        SQL = "SELECT " & SQL & " FROM " & SQLA & " WHERE (" & SQLUPDATE & ") >= '" & tmpNotInDate & "' AND (" & SQLUPDATE & ") < '" & D_UPDATE & "' " & SQLWHERE & " "

        With ConnODBC
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = FILED_UPDATE
            .Open()
        End With

        ' The adapter is given the connection string, not ConnODBC, so Fill uses its own
        ' connection built from the same string.
        Dim da As New OdbcDataAdapter(SQL, FILED_UPDATE)
        da.Fill(dtODBC)
        ConnODBC.Close()

        If dtODBC.Tables(0).Rows.Count > 0 Then

            For i As Integer = 0 To dtODBC.Tables(0).Rows.Count - 1

                objValCID = dtODBC.Tables(0).Rows(i).Item("CID")
                objValPPCARE = dtODBC.Tables(0).Rows(i).Item("PPCARE")
                objValUpdate = dtODBC.Tables(0).Rows(i).Item("D_UPDATE")
                ' CID plus PPCARE identify an existing local record.
                bid = Lc_Business.SELECT_TABLE("CID,D_UPDATE", " m_postnatal ", " WHERE CID = '" & SqlText(objValCID) & "' AND PPCARE = '" & SqlText(objValPPCARE) & "' ")
                If bid.Tables(0).Rows.Count > 0 Then

                    ' Local rows with an equal or later D_UPDATE are left unchanged.
                    If bid.Tables(0).Rows(0).Item("D_UPDATE") < objValUpdate Then

                        Lc_BusinessEntity.Delete_table(" m_postnatal ", " WHERE CID = '" & SqlText(objValCID) & "' AND PPCARE = '" & SqlText(objValPPCARE) & "' ")
                        ' Replacement is a delete followed by a full insert. FILE_ID '0' makes the
                        ' imported row count toward the lower bound on the next run.
                        Lc_BusinessEntity.Insertm_table(" m_postnatal (HOSPCODE,PID,SEQ,GRAVIDA,BDATE,PPCARE,PPPLACE,PPRESULT,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & vHcode & "','" & SqlText(dtODBC.Tables(0).Rows(i).Item("PID")) & "'," & "'" & SqlText(dtODBC.Tables(0).Rows(i).Item("SEQ")) & "'," & "'" & SqlText(dtODBC.Tables(0).Rows(i).Item("GRAVIDA")) & "'," & "'" & SqlText(dtODBC.Tables(0).Rows(i).Item("BDATE")) & "'," & "'" & SqlText(dtODBC.Tables(0).Rows(i).Item("PPCARE")) & "'," & "'" & SqlText(dtODBC.Tables(0).Rows(i).Item("PPPLACE")) & "'," & "'" & SqlText(dtODBC.Tables(0).Rows(i).Item("PPRESULT")) & "'," & "'" & SqlText(dtODBC.Tables(0).Rows(i).Item("PROVIDER")) & "'," & "'" & SqlText(dtODBC.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & "'" & SqlText(dtODBC.Tables(0).Rows(i).Item("CID")) & "'," & "'" & vUSERID & "'," & "'2'," & "'3','0' " & "")
                    End If
                Else
                    Lc_BusinessEntity.Insertm_table(" m_postnatal (HOSPCODE,PID,SEQ,GRAVIDA,BDATE,PPCARE,PPPLACE,PPRESULT,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & vHcode & "','" & SqlText(dtODBC.Tables(0).Rows(i).Item("PID")) & "'," & "'" & SqlText(dtODBC.Tables(0).Rows(i).Item("SEQ")) & "'," & "'" & SqlText(dtODBC.Tables(0).Rows(i).Item("GRAVIDA")) & "'," & "'" & SqlText(dtODBC.Tables(0).Rows(i).Item("BDATE")) & "'," & "'" & SqlText(dtODBC.Tables(0).Rows(i).Item("PPCARE")) & "'," & "'" & SqlText(dtODBC.Tables(0).Rows(i).Item("PPPLACE")) & "'," & "'" & SqlText(dtODBC.Tables(0).Rows(i).Item("PPRESULT")) & "'," & "'" & SqlText(dtODBC.Tables(0).Rows(i).Item("PROVIDER")) & "'," & "'" & SqlText(dtODBC.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & "'" & SqlText(dtODBC.Tables(0).Rows(i).Item("CID")) & "'," & "'" & vUSERID & "'," & "'2'," & "'3','0' " & "")
                End If

                ' Counts every fetched row, including those skipped by the date comparison.
                tmpCount += 1

                Label8.Text = "นำเข้าได้ " & tmpCount & " รายการ"
                Label8.Refresh()

                ' Percentage of rows processed, rounded into the Integer Value, e.g. the 3rd of 8
                ' rows gives 37.5, stored as 38. The last row always gives 100.
                ProgressBar1.Value = ((i + 1) * 100) / dtODBC.Tables(0).Rows.Count
                ProgressBar1.Refresh()


            Next
        End If
        Cursor.Current = Cursors.Default

    End Sub
End Class
