' Copies village rows from an external database into the local m_village table through ClsBusiness
' and ClsBusinessEntity. The external database is reached through the ODBC data source PG, using
' the host, port, database and credentials typed into the form. The source query is not fixed in
' code: its field list, table and where clause come from the l_script_43_p3 row whose FILENAME is
' VILLAGE, so changing what is imported means changing that row. Each fetched row is matched to a
' local row by VID and the current ModVariable.vHcode. It is inserted when no match exists, and it
' replaces the match by delete-then-insert only when the incoming D_UPDATE is later.
Imports System.Data.Odbc

Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the UI thread under a wait cursor and reads the form's connection text boxes and
    ''' date pickers, so those controls must be filled before it is called.
    ''' </summary>
    Private Sub VILLAGE()
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim _odbc As OdbcConnection
        Dim oDbAdp As OdbcDataAdapter
        Dim oDS As DataSet

        Dim wDs As DataSet
        Dim iCount As Integer
        Dim sDate As String
        Dim tmpFieldlist, tmpTablename, tmpWhere As String
        Dim xVID, xD_UPDATE As Object
        ' Turns any value into SQL literal text: concatenating with "" makes Nothing or DBNull an
        ' empty string, and each single quote is doubled, so O'Neil becomes O''Neil and stays
        ' inside the quotes wrapped around it.
        Dim SqlValue As Func(Of Object, String) = Function(v) Replace("" & v, "'", "''")
        iCount = 0

        sDate = ""
        ' Starts from the form-level tmpUpdateTime and is overwritten by the second picker when
        ' chkDate is checked.
        Dim tmpUpdateTimes As String = tmpUpdateTime

        Dim tmpD_UPDATE As String = ""

        ' Finds the newest D_UPDATE among local villages whose FILE_ID is '0'; rows written by
        ' this method also get FILE_ID '0', so earlier imports feed this lookup.
        wDs = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_village ", " WHERE IFNULL(FILE_ID,'') = '0' " & _
                              "ORDER BY D_UPDATE DESC LIMIT 1 ")
        If wDs.Tables(0).Rows.Count > 0 Then
            ' Expects D_UPDATE to read as at least eight characters starting with yyyyMMdd, so
            ' 20240115093000 becomes 2024-01-15; a shorter value makes Substring throw.
            sDate = wDs.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 4) & "-" & _
                        wDs.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(4, 2) & "-" & _
                        wDs.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(6, 2)
        Else
            ' Fallback when no local village has FILE_ID '0'.
            sDate = "00000000000000"
        End If

        tmpFieldlist = ""
        tmpTablename = ""
        tmpWhere = ""
        tmpD_UPDATE = ""

        ' IFNULL turns a null where clause into an empty string, so assigning the Item to a String
        ' below does not meet DBNull; if no VILLAGE row exists, all four parts keep their empty
        ' defaults.
        wDs = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'VILLAGE' ")
        If wDs.Tables(0).Rows.Count > 0 Then
            tmpFieldlist = wDs.Tables(0).Rows(0).Item("SQL1")
            tmpTablename = wDs.Tables(0).Rows(0).Item("SQl2")
            tmpWhere = wDs.Tables(0).Rows(0).Item("SQl3")
            tmpD_UPDATE = wDs.Tables(0).Rows(0).Item("D_UPDATE")

        End If

        ' When checked, the two pickers replace both date bounds; each picker's year has 543
        ' subtracted and is rejoined as yyyy-MM-dd, so a picked 15 January 2567 gives 2024-01-15.
        If chkDate.Checked = True Then

            sDate = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & _
                     DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & _
                     DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
            tmpUpdateTimes = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & _
                             DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & _
                             DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
        End If

        _odbc = New OdbcConnection

        oDS = New DataSet

        ' Built directly from the text boxes; a data source named PG must be defined on the
        ' machine for Open and Fill to succeed.
        Dim csHos As String = "Dsn=PG;database=" & txtDatabaseName.Text & ";" & _
                              "server=" & txtHost.Text & ";" & _
                               "port=" & txtPort.Text & ";" & _
                              "uid=" & txtUserID.Text & ";" & _
                              "pwd=" & txtPassword.Text & ""

        Dim nSql As String = ""
        ' The stored where text is appended as is, so it must carry its own WHERE keyword; with an
        ' empty where clause every row of the source table is fetched.
        nSql = "SELECT " & tmpFieldlist & " FROM " & tmpTablename & " " & tmpWhere & " "

        With _odbc
            ' A connection string can only be assigned while the connection is closed, hence the
            ' close before setting it.
            If .State = ConnectionState.Open Then .Close()

            .ConnectionString = csHos
            .Open()
        End With

        ' The adapter is given csHos rather than _odbc, so it builds its own connection; Fill
        ' opens and closes that connection itself and puts the result in oDS.Tables(0).
        oDbAdp = New OdbcDataAdapter(nSql, csHos)

        oDbAdp.Fill(oDS)
        _odbc.Close()
        If oDS.Tables(0).Rows.Count > 0 Then
            ' The source query must return VID and D_UPDATE plus every column named in the inserts
            ' below, or Item throws for the missing name.
            For iRow = 0 To oDS.Tables(0).Rows.Count - 1

                xVID = oDS.Tables(0).Rows(iRow).Item("VID")
                xD_UPDATE = oDS.Tables(0).Rows(iRow).Item("D_UPDATE")

                ' Matching is per VID within the current hospital code, so the same VID stored
                ' under another HOSPCODE counts as absent and leads to an insert.
                wDs = ClsBusiness.Lc_Business.SELECT_TABLE("VID,D_UPDATE", "m_village ", " WHERE VID = '" & SqlValue(xVID) & "' AND HOSPCODE = '" & ModVariable.vHcode & "' ")

                If wDs.Tables(0).Rows.Count > 0 Then

                    ' Late-bound comparison of the two D_UPDATE values; when the local value is
                    ' equal or newer nothing is written, so rerunning the import over unchanged
                    ' data leaves m_village as it was.
                    If wDs.Tables(0).Rows(0).Item("D_UPDATE") < xD_UPDATE Then
                        ' The update is done as a delete followed by a full insert, so every
                        ' column of the local row takes the source value, not only the changed
                        ' ones.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_village ", " WHERE VID = '" & SqlValue(xVID) & "' AND HOSPCODE = '" & ModVariable.vHcode & "' ")

                        ' HOSPCODE comes from ModVariable.vHcode rather than the source row, and
                        ' USER_REC is ModVariable.vUSERID. The last three columns get the fixed
                        ' literals '2', '3' and '0'; that FILE_ID of '0' is what the newest-date
                        ' lookup above filters on. Every value, numbers included, is sent as a
                        ' quoted string.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_village  (HOSPCODE,VID,NTRADITIONAL,NMONK,NRELIGIONLEADER,NBROADCAST,NRADIO,NPCHC,NCLINIC,NDRUGSTORE,NCHILDCENTER,NPSCHOOL,NSSCHOOL,NTEMPLE,NRELIGIOUSPLACE,NMARKET,NSHOP,NFOODSHOP,NSTALL,NRAINTANK,NCHICKENFARM,NPIGFARM,WASTEWATER,GARBAGE,NFACTORY,LATITUDE,LONGITUDE,OUTDATE,NUMACTUALLY,RISKTYPE,NUMSTATELESS,NEXERCISECLUB,NOLDERLYCLUB,NDISABLECLUB,NNUMBERONECLUB,D_UPDATE,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "" & _
                                                "'" & ModVariable.vHcode & "','" & SqlValue(oDS.Tables(0).Rows(iRow).Item("VID")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NTRADITIONAL")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NMONK")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NRELIGIONLEADER")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NBROADCAST")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NRADIO")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NPCHC")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NCLINIC")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NDRUGSTORE")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NCHILDCENTER")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NPSCHOOL")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NSSCHOOL")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NTEMPLE")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NRELIGIOUSPLACE")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NMARKET")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NSHOP")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NFOODSHOP")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NSTALL")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NRAINTANK")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NCHICKENFARM")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NPIGFARM")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("WASTEWATER")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("GARBAGE")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NFACTORY")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("LATITUDE")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("LONGITUDE")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("OUTDATE")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NUMACTUALLY")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("RISKTYPE")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NUMSTATELESS")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NEXERCISECLUB")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NOLDERLYCLUB")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NDISABLECLUB")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NNUMBERONECLUB")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("D_UPDATE")) & "'," & _
                                                "'" & ModVariable.vUSERID & "'," & _
                                                "'2'," & _
                                                "'3','0' " & _
                                                "")
                    End If
                Else

                    ' Same column list and values as the replacing insert above; both must be
                    ' edited together when a column is added or renamed.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_village  (HOSPCODE,VID,NTRADITIONAL,NMONK,NRELIGIONLEADER,NBROADCAST,NRADIO,NPCHC,NCLINIC,NDRUGSTORE,NCHILDCENTER,NPSCHOOL,NSSCHOOL,NTEMPLE,NRELIGIOUSPLACE,NMARKET,NSHOP,NFOODSHOP,NSTALL,NRAINTANK,NCHICKENFARM,NPIGFARM,WASTEWATER,GARBAGE,NFACTORY,LATITUDE,LONGITUDE,OUTDATE,NUMACTUALLY,RISKTYPE,NUMSTATELESS,NEXERCISECLUB,NOLDERLYCLUB,NDISABLECLUB,NNUMBERONECLUB,D_UPDATE,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "" & _
                                                "'" & ModVariable.vHcode & "','" & SqlValue(oDS.Tables(0).Rows(iRow).Item("VID")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NTRADITIONAL")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NMONK")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NRELIGIONLEADER")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NBROADCAST")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NRADIO")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NPCHC")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NCLINIC")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NDRUGSTORE")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NCHILDCENTER")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NPSCHOOL")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NSSCHOOL")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NTEMPLE")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NRELIGIOUSPLACE")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NMARKET")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NSHOP")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NFOODSHOP")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NSTALL")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NRAINTANK")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NCHICKENFARM")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NPIGFARM")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("WASTEWATER")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("GARBAGE")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NFACTORY")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("LATITUDE")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("LONGITUDE")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("OUTDATE")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NUMACTUALLY")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("RISKTYPE")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NUMSTATELESS")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NEXERCISECLUB")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NOLDERLYCLUB")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NDISABLECLUB")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("NNUMBERONECLUB")) & "'," & _
                                                "'" & SqlValue(oDS.Tables(0).Rows(iRow).Item("D_UPDATE")) & "'," & _
                                                "'" & ModVariable.vUSERID & "'," & _
                                                "'2'," & _
                                                "'3','0' " & _
                                                "")
                End If
                ' Counts every source row processed, including rows skipped because the local copy
                ' was not older.
                iCount = iCount + 1
                ' Shows the running count in Thai; Refresh forces a repaint because the loop keeps
                ' the UI thread busy.
                Label8.Text = "นำเข้าได้ " & CStr(iCount) & " รายการ"
                Label8.Refresh()
                ' Percentage of rows done. With 3 rows the values are 33.33, 66.67 and 100, which
                ' the implicit conversion to the Integer Value rounds to 33, 67 and 100, so the
                ' last row always yields 100.
                ProgressBar1.Value = ((iRow + 1) * 100) / (oDS.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next iRow
        End If

        ' Restores the normal cursor once all rows are processed.
        Windows.Forms.Cursor.Current = Cursors.Default


    End Sub

End Class
