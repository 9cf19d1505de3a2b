' Copies newborn records from a PostgreSQL source, reached through an ODBC DSN built from the
' form's connection fields, into the local m_newborn table, importing only rows changed since the
' last run. NEWBORN first finds the newest local D_UPDATE among rows stamped FILE_ID '0' and reads
' the source column list, table, trailing clause and date expression from the NEWBORN script row.
' It then builds a ranged or full SELECT and fills a DataSet. Each fetched row is inserted, or
' replaces an older local row with the same CID. Rows this routine writes carry FILE_ID '0', so
' the next run starts from the newest row it imported.
Imports System.Data.Odbc

Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form


#Region "newborn"
    Private Sub NEWBORN()
        Cursor.Current = Cursors.WaitCursor
        Dim Dsco As OdbcConnection
        Cursor.Current = Cursors.WaitCursor
        Dim ds1 As DataSet


        Dim tSQL1, tSQL2, tSQL3 As String
        Dim iCount As Integer = 0
        Dim tLastUpdate As String = ""
        ' Upper bound of the date range when the date checkbox is off; it comes from the
        ' form-level tmpUpdateTime.
        Dim tdUpdate As String = tmpUpdateTime

        ' Takes the first eight characters of the newest stamp and reshapes them as yyyy-MM-dd;
        ' for example "20240315103000" becomes "2024-03-15". When no FILE_ID '0' row exists, the
        ' fourteen-zero sentinel marks a first full import.
        ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", "m_newborn", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If ds1.Tables(0).Rows.Count > 0 Then
            tLastUpdate = ds1.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 4) & "-" & ds1.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(4, 2) & "-" & ds1.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(6, 2)
        Else
            tLastUpdate = "00000000000000"
        End If
        tSQL3 = ""
        tSQL2 = ""
        tSQL1 = ""
        Dim tDate As String = ""
        ' SQL1 is the column list, SQl2 the source FROM target, SQl3 an optional trailing clause,
        ' and D_UPDATE the source expression compared against the range. If no NEWBORN row exists,
        ' all four stay empty and the SELECT built below has no columns.
        ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'NEWBORN' ")
        If ds1.Tables(0).Rows.Count > 0 Then
            tSQL1 = ds1.Tables(0).Rows(0).Item("SQL1")
            tSQL2 = ds1.Tables(0).Rows(0).Item("SQl2")
            tSQL3 = ds1.Tables(0).Rows(0).Item("SQl3")
            tDate = ds1.Tables(0).Rows(0).Item("D_UPDATE")
        End If
        ' A checked box replaces both bounds with the pickers and subtracts 543 from each year;
        ' for example, a picker year of 2567 becomes 2024. Because tLastUpdate is then no longer
        ' the sentinel, the ranged query is always used.
        If chkDate.Checked Then
            tLastUpdate = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
            tdUpdate = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
        End If

        Dsco = New OdbcConnection
        Dim DAOco As OdbcDataAdapter
        Dim DScommand As DataSet
        Dim imin As Integer
        ' The same string feeds the explicit connection and the data adapter, so all five text
        ' boxes must be filled before import.
        Dim t_SQL As String = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""
        Dim CMD As String
        Dim tYear As String = ""


        ' With the sentinel, SQl3 follows the FROM target directly; otherwise it follows the WHERE
        ' range. The stored clause must read correctly in both positions. The range is half-open:
        ' rows stamped exactly at tdUpdate wait for a later run.
        If tLastUpdate = "00000000000000" Then
            CMD = "SELECT " & tSQL1 & " FROM " & tSQL2 & " " & tSQL3 & " "
        Else
            CMD = "SELECT " & tSQL1 & " FROM " & tSQL2 & " WHERE (" & tDate & ") >= '" & tLastUpdate & "' AND (" & tDate & ") < '" & tdUpdate & "' " & tSQL3 & " "
        End If
        With Dsco

            If .State = ConnectionState.Open Then
                .Close()
            End If

            .ConnectionString = t_SQL
            .Open()
        End With
        DScommand = New DataSet
        ' The adapter is given the connection string, not Dsco, so Fill opens and closes its own
        ' connection.
        DAOco = New OdbcDataAdapter(CMD, t_SQL)
        DAOco.Fill(DScommand)
        Dsco.Close()

        ' Source rows must expose CID, D_UPDATE and every column named in the insert lists, or
        ' Item throws for that row.
        If DScommand.Tables(0).Rows.Count > 0 Then
            For imin = 0 To DScommand.Tables(0).Rows.Count - 1 Step 1
                Dim ds As DataSet
                Dim tCID As Object
                Dim tUpdate As Object
                tCID = DScommand.Tables(0).Rows(imin).Item("CID")
                tUpdate = DScommand.Tables(0).Rows(imin).Item("D_UPDATE")
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("CID,D_UPDATE", " m_newborn ", " WHERE CID = '" & tCID & "' ")
                If ds.Tables(0).Rows.Count > 0 Then
                    ' A local row is replaced only when its stamp is older than the source stamp.
                    ' An equal or newer local row is left untouched, but it is still counted
                    ' below.
                    If ds.Tables(0).Rows(0).Item("D_UPDATE") < tUpdate Then
                        ' Delete then insert keeps one row per CID. The two calls are separate, so
                        ' a failure between them leaves the CID absent until the next import.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_newborn ", " WHERE CID = '" & tCID & "' ")
                        ' Each value is quoted from the source row as text, and hospital code and
                        ' user come from vHcode and vUSERID. The constants '2', '3', '0' fill
                        ' STATUS_AF, MYDATA and FILE_ID. FILE_ID '0' is what the starting-point
                        ' query looks for.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_newborn (HOSPCODE,PID,MPID,GRAVIDA,GA,BDATE,BTIME,BPLACE,BHOSP,BIRTHNO,BTYPE,BDOCTOR,BWEIGHT,ASPHYXIA,VITK,TSH,TSHRESULT,D_UPDATE,CID,APGAR1,APGAR2,HEIGHT,HEADCIRCUM,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & vHcode & "','" & DScommand.Tables(0).Rows(imin).Item("PID") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("MPID") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("GRAVIDA") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("GA") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("BDATE") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("BTIME") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("BPLACE") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("BHOSP") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("BIRTHNO") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("BTYPE") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("BDOCTOR") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("BWEIGHT") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("ASPHYXIA") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("VITK") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("TSH") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("TSHRESULT") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("D_UPDATE") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("CID") & "'," &
                            "'" & DScommand.Tables(0).Rows(imin).Item("APGAR1") & "'," &
                            "'" & DScommand.Tables(0).Rows(imin).Item("APGAR2") & "'," &
                            "'" & DScommand.Tables(0).Rows(imin).Item("HEIGHT") & "'," &
                            "'" & DScommand.Tables(0).Rows(imin).Item("HEADCIRCUM") & "'," &
                           "'" & vUSERID & "'," &
                           "'2'," &
                           "'3'," &
                           "'0' " &
                           "")


                    End If
                Else

                    ' Same insert as the replacement branch, used when the CID is not yet present
                    ' locally.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_newborn (HOSPCODE,PID,MPID,GRAVIDA,GA,BDATE,BTIME,BPLACE,BHOSP,BIRTHNO,BTYPE,BDOCTOR,BWEIGHT,ASPHYXIA,VITK,TSH,TSHRESULT,D_UPDATE,CID,APGAR1,APGAR2,HEIGHT,HEADCIRCUM,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & vHcode & "','" & DScommand.Tables(0).Rows(imin).Item("PID") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("MPID") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("GRAVIDA") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("GA") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("BDATE") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("BTIME") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("BPLACE") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("BHOSP") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("BIRTHNO") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("BTYPE") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("BDOCTOR") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("BWEIGHT") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("ASPHYXIA") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("VITK") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("TSH") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("TSHRESULT") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("D_UPDATE") & "'," &
                           "'" & DScommand.Tables(0).Rows(imin).Item("CID") & "'," &
                            "'" & DScommand.Tables(0).Rows(imin).Item("APGAR1") & "'," &
                            "'" & DScommand.Tables(0).Rows(imin).Item("APGAR2") & "'," &
                            "'" & DScommand.Tables(0).Rows(imin).Item("HEIGHT") & "'," &
                            "'" & DScommand.Tables(0).Rows(imin).Item("HEADCIRCUM") & "'," &
                           "'" & vUSERID & "'," &
                           "'2'," &
                           "'3'," &
                           "'0' " &
                           "")
                End If

                ' Counts every processed source row, including skipped ones, so the label reports
                ' rows examined rather than rows written.
                iCount = iCount + 1
                Label8.Text = "นำเข้าได้ " & iCount & " รายการ"
                Label8.Refresh()
                ' The percentage uses the one-based position; with three rows the bar reads 33,
                ' 67, then 100 after CInt rounding, staying within the 0–100 range the bar
                ' expects.
                ProgressBar1.Value = CInt(((imin + 1) * 100) / DScommand.Tables(0).Rows.Count)
                ProgressBar1.Refresh()

            Next

        End If



        ' Restores the normal pointer only after the loop completes normally.
        Cursor.Current = Cursors.Default
    End Sub


#End Region

End Class
