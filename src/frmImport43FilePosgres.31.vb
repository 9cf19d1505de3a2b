' Pulls newborn-care rows from a PostgreSQL source over ODBC into the local m_newborncare table
' for a date window. The local table supplies the newest imported D_UPDATE as the window start,
' and a script row in l_script_43_p3 supplies the column list, source table, date column and extra
' filter. The source query is built from these parts. Each fetched row is then merged by CID and
' BCARE, while a label and progress bar report the count as rows are processed.
Imports System.Data.Odbc

Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

    Private Sub NEWBORNCARE()
        Cursor.Current = Cursors.WaitCursor

        Dim iCount As Integer = 0

        Dim tmpDupdate As String = ""
        ' Upper bound of the window, taken from the form's field. The query treats it as
        ' exclusive.
        Dim tmpUpdateTime As String = Me.tmpUpdateTime
        ' Only rows with FILE_ID '0' count here, and this method inserts its own rows with FILE_ID
        ' '0', so the next run starts from the newest row it imported.
        Dim Dt11 As DataSet = Lc_Business.SELECT_TABLE("D_UPDATE", "m_newborncare", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If Dt11.Tables(0).Rows.Count > 0 Then
            ' Reformats the first eight characters of the stored D_UPDATE into yyyy-MM-dd, so that
            ' value needs at least eight characters.
            tmpDupdate = Dt11.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 4) & "-" & Dt11.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(4, 2) & "-" & Dt11.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(6, 2)
        Else
            ' Used as the lower bound when nothing has been imported yet.
            tmpDupdate = "00000000000000"
        End If

        Dim tableName As String = ""
        Dim linkdb As String = ""
        Dim wherestr As String = ""
        Dim Field_ID As String = ""

        ' SQL1 is the select list, SQl2 the source table, SQl3 an optional extra clause appended
        ' after the date range, and D_UPDATE the name of the date column to filter on.
        Dim Dt1 As DataSet = Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'NEWBORNCARE' ")
        If Dt1.Tables(0).Rows.Count > 0 Then
            tableName = Dt1.Tables(0).Rows(0).Item("SQL1")
            linkdb = Dt1.Tables(0).Rows(0).Item("SQl2")
            wherestr = Dt1.Tables(0).Rows(0).Item("SQl3")
            Field_ID = Dt1.Tables(0).Rows(0).Item("D_UPDATE")
        End If

        ' A checked date box overrides both bounds with the two pickers.
        If chkDate.Checked = True Then
            ' The picker year is reduced by 543 before use. For example, a picker date of
            ' 2566-03-15 gives 2023-03-15.
            tmpDupdate = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & _
            DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & _
            DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)

            tmpUpdateTime = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & _
            DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & _
            DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)

        End If

        Dim DBX As New OdbcConnection
        Dim DsX As New DataSet

        ' Every part of the ODBC connection string comes straight from the form's text boxes.
        Dim linkdbx As String = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""

        ' Rows are selected where the date column is at or after the start and before the end.
        ' With start 2023-01-01 and end 2023-02-01, a row dated 2023-01-31 is included and one
        ' dated 2023-02-01 is not.
        Dim newSQL1 As String = "SELECT " & tableName & " FROM " & linkdb & " WHERE (" & Field_ID & ") >= '" & tmpDupdate & "' AND (" & Field_ID & ") < '" & tmpUpdateTime & "' " & wherestr & " "

        With DBX
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = linkdbx
            .Open()
        End With

        ' The adapter is built from the connection string, so it opens and closes its own
        ' connection while filling.
        Dim DaX As New OdbcDataAdapter(newSQL1, linkdbx)
        DaX.Fill(DsX)
        DBX.Close()

        If DsX.Tables(0).Rows.Count > 0 Then

            For i As Integer = 0 To DsX.Tables(0).Rows.Count - 1
                Dim tmpCID As Object = DsX.Tables(0).Rows(i).Item("CID")
                Dim tmpCode As Object = DsX.Tables(0).Rows(i).Item("BCARE")
                Dim tmpDupdates As Object = DsX.Tables(0).Rows(i).Item("D_UPDATE")
                ' A local record is identified by the CID and BCARE pair, with single quotes
                ' doubled before they go into the SQL text.
                Dim Dtup As DataSet = Lc_Business.SELECT_TABLE("CID,D_UPDATE", " m_newborncare ", " WHERE CID = '" & Replace(tmpCID & "", "'", "''") & "' AND BCARE = '" & Replace(tmpCode & "", "'", "''") & "' ")
                If Dtup.Tables(0).Rows.Count > 0 Then
                    ' An existing record is replaced only when its stored D_UPDATE is older than
                    ' the incoming one. An equal or newer local record is kept unchanged.
                    If Dtup.Tables(0).Rows(0).Item("D_UPDATE") < tmpDupdates Then

                        ' Replacement is a delete followed by an insert. If the insert fails, the
                        ' old record is already gone.
                        Lc_BusinessEntity.Delete_table(" m_newborncare ", " WHERE CID = '" & Replace(tmpCID & "", "'", "''") & "' AND BCARE = '" & Replace(tmpCode & "", "'", "''") & "' ")
                        ' The last four values record the current user, STATUS_AF '2', MYDATA '3'
                        ' and FILE_ID '0'. HOSPCODE comes from ModVariable.vHcode, not from the
                        ' source row.
                        Lc_BusinessEntity.Insertm_table("m_newborncare (HOSPCODE,PID,SEQ,BDATE,BCARE,BCPLACE,BCARERESULT,FOOD,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & ModVariable.vHcode & "','" & Replace(DsX.Tables(0).Rows(i).Item("PID") & "", "'", "''") & "'," & _
                                              "'" & Replace(DsX.Tables(0).Rows(i).Item("SEQ") & "", "'", "''") & "'," & _
                                              "'" & Replace(DsX.Tables(0).Rows(i).Item("BDATE") & "", "'", "''") & "'," & _
                                              "'" & Replace(DsX.Tables(0).Rows(i).Item("BCARE") & "", "'", "''") & "'," & _
                                              "'" & Replace(DsX.Tables(0).Rows(i).Item("BCPLACE") & "", "'", "''") & "'," & _
                                              "'" & Replace(DsX.Tables(0).Rows(i).Item("BCARERESULT") & "", "'", "''") & "'," & _
                                              "'" & Replace(DsX.Tables(0).Rows(i).Item("FOOD") & "", "'", "''") & "'," & _
                                              "'" & Replace(DsX.Tables(0).Rows(i).Item("PROVIDER") & "", "'", "''") & "'," & _
                                              "'" & Replace(DsX.Tables(0).Rows(i).Item("D_UPDATE") & "", "'", "''") & "'," & _
                                              "'" & Replace(DsX.Tables(0).Rows(i).Item("CID") & "", "'", "''") & "'," & _
                                              "'" & vUSERID & "'," & _
                                              "'2'," & _
                                              "'3','0' " & "")
                    End If
                Else
                    Lc_BusinessEntity.Insertm_table("m_newborncare (HOSPCODE,PID,SEQ,BDATE,BCARE,BCPLACE,BCARERESULT,FOOD,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & ModVariable.vHcode & "','" & Replace(DsX.Tables(0).Rows(i).Item("PID") & "", "'", "''") & "'," & _
                                             "'" & Replace(DsX.Tables(0).Rows(i).Item("SEQ") & "", "'", "''") & "'," & _
                                             "'" & Replace(DsX.Tables(0).Rows(i).Item("BDATE") & "", "'", "''") & "'," & _
                                             "'" & Replace(DsX.Tables(0).Rows(i).Item("BCARE") & "", "'", "''") & "'," & _
                                             "'" & Replace(DsX.Tables(0).Rows(i).Item("BCPLACE") & "", "'", "''") & "'," & _
                                             "'" & Replace(DsX.Tables(0).Rows(i).Item("BCARERESULT") & "", "'", "''") & "'," & _
                                             "'" & Replace(DsX.Tables(0).Rows(i).Item("FOOD") & "", "'", "''") & "'," & _
                                             "'" & Replace(DsX.Tables(0).Rows(i).Item("PROVIDER") & "", "'", "''") & "'," & _
                                             "'" & Replace(DsX.Tables(0).Rows(i).Item("D_UPDATE") & "", "'", "''") & "'," & _
                                             "'" & Replace(DsX.Tables(0).Rows(i).Item("CID") & "", "'", "''") & "'," & _
                                             "'" & vUSERID & "'," & _
                                             "'2'," & _
                                             "'3','0' " & "")

                End If
                ' The counter grows for every fetched row, including rows skipped because the
                ' local copy was not older.
                iCount += 1
                Label8.Text = "นำเข้าได้ " & iCount & " รายการ"
                Label8.Refresh()
                ' Gives the percentage of rows done. With 3 rows, the bar reads 33 after the first
                ' row, 67 after the second and 100 after the last.
                ProgressBar1.Value = (((i + 1) * 100) / DsX.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next

        End If

        ' The wait cursor is restored only when the method runs to the end.
        Cursor.Current = Cursors.Default
    End Sub

End Class
