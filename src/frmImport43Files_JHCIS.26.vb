' Copies family-planning (FP) and antenatal (ANC) records from a second data source into the local
' m_fp and m_anc tables, for this form's import screen. Each routine first sets a time window. By
' default it runs from midnight of the newest D_UPDATE already stored with FILE_ID '0' up to
' tmpUpdateTime. When chkDate is ticked, the two date pickers set the window instead. The SELECT
' columns, FROM clause, WHERE clause and timestamp expression come from a row of l_script_43_p1 or
' l_script_43_p2, picked by ModVariable.vImport43. Each fetched row is then inserted, or replaces
' a stored row with the same key and an older D_UPDATE, while Label8 and ProgressBar1 show
' progress.
Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form


    Private Sub FP()
        ' The wait cursor is set through Cursor.Current and is restored at the end of the routine.
        Cursor.Current = Cursors.WaitCursor
        Dim dsx As DataSet
        Dim dsc As DataSet
        Dim ds As DataSet
        Dim tTable As String
        Dim tMain As String
        Dim tLeft As String
        Dim tWhere As String
        Dim tCheck As String

        Dim tFirstDate, tEndDate As String

        Dim i As Integer
        Dim ncount As Integer = 0
        Dim PID As Object
        Dim FPTYPE As Object
        Dim DATE_SERV As Object
        Dim xD_Update As Object
        Dim CHK_DB As DataSet


        '-------------------------------------
        '*************** หัวข้อ FP

        tFirstDate = ""

        ' The upper bound defaults to tmpUpdateTime, which is shared form state. The query
        ' compares it as text with "<", so it must use the same digit layout as the source
        ' timestamp expression.
        tEndDate = tmpUpdateTime

        ' Only rows with FILE_ID '0' count as earlier imports, and every row inserted below gets
        ' FILE_ID '0'. Each run therefore resumes from the newest record the previous run stored.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_fp ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If ds.Tables(0).Rows.Count > 0 Then
            ' The stored timestamp is cut to its first eight characters and padded with zeros,
            ' moving the start back to midnight of that day. For example, 20240315143000 becomes
            ' 20240315000000, so that day's records are fetched again and handled by the timestamp
            ' comparison in the loop.
            tFirstDate = ds.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            ' With no earlier import, a start of fourteen zeros lets any timestamp pass the ">="
            ' test.
            tFirstDate = "00000000000000"
        End If

        tTable = ""
        tLeft = ""
        tWhere = ""

        '----------------------------------------------------------------------
        tCheck = ""
        tMain = ""
        ' Script table p1 or p2 is chosen by vImport43. FP reads the row named 'FP' from either
        ' table.
        If ModVariable.vImport43 = "1" Then
            dsc = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'FP' ")
        Else
            dsc = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'FP' ")
        End If

        ' Without a script row, the four fragments keep the empty strings assigned above.
        If dsc.Tables(0).Rows.Count > 0 Then
            tTable = dsc.Tables(0).Rows(0).Item("SQL1")
            tLeft = dsc.Tables(0).Rows(0).Item("SQl2")
            tWhere = dsc.Tables(0).Rows(0).Item("SQl3")
            tCheck = dsc.Tables(0).Rows(0).Item("SQl4")
            tMain = dsc.Tables(0).Rows(0).Item("D_UPDATE")
        End If

        If chkDate.Checked Then
            ' The user's dates override both bounds. The year is the first four characters of the
            ' picker's yyyyMMdd text, minus 543. For example, a picker that formats its year as
            ' 2567 gives 2024MMDD000000. The end bound gets 999999 appended so the chosen last day
            ' is included under the strict "<".
            tFirstDate = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            tEndDate = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If

        '----------------------------------------------------------------------
        dsx = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & tTable & " FROM " & tLeft & " WHERE " _
                                      & tWhere & " AND ((" & tMain & ") >= '" & tFirstDate & "' AND (" & tMain & ") < '" & tEndDate & "') " & tCheck & " ")
        ' tCheck (SQl4) is appended after the date condition. Only FP uses it; ANC does not read
        ' SQl4.
        If dsx.Tables(0).Rows.Count > 0 Then
            For i = 0 To dsx.Tables(0).Rows.Count - 1

                PID = dsx.Tables(0).Rows(i).Item("PID")
                FPTYPE = dsx.Tables(0).Rows(i).Item("FPTYPE")
                DATE_SERV = dsx.Tables(0).Rows(i).Item("DATE_SERV")
                xD_Update = dsx.Tables(0).Rows(i).Item("D_UPDATE")

                ' A stored record is matched on PID, FPTYPE and DATE_SERV. Each value is passed
                ' through SqlText before it goes into the WHERE clause.
                CHK_DB = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", "m_fp", " WHERE PID = '" & SqlText(PID) & "' AND FPTYPE = '" & SqlText(FPTYPE) & "' AND DATE_SERV = '" & SqlText(DATE_SERV) & "' ")
                If CHK_DB.Tables(0).Rows.Count > 0 Then
                    ' The stored row is replaced only when its D_UPDATE compares lower than the
                    ' incoming one. With an equal or newer stored value, nothing is written, so
                    ' reruns over the same day leave rows alone.
                    If CHK_DB.Tables(0).Rows(0).Item("D_UPDATE") < xD_Update Then
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_fp", " WHERE PID = '" & SqlText(PID) & "' AND FPTYPE = '" & SqlText(FPTYPE) & "' AND DATE_SERV = '" & SqlText(DATE_SERV) & "' ")
                        ' Replacement deletes every row matching the key, then inserts a single
                        ' fresh row. HOSPCODE comes from vHcode and USER_REC from vUSERID.
                        ' STATUS_AF is fixed at '2', and FILE_ID at '0' so the next run's start
                        ' date sees this row.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_fp (HOSPCODE,PID,SEQ,DATE_SERV,FPTYPE,FPPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                              "'" & ModVariable.vHcode & "','" & SqlText(dsx.Tables(0).Rows(i).Item("PID")) & "'," _
                                              & "'" & SqlText(dsx.Tables(0).Rows(i).Item("SEQ")) & "'," _
                                              & "'" & SqlText(dsx.Tables(0).Rows(i).Item("DATE_SERV")) & "'," _
                                              & "'" & SqlText(dsx.Tables(0).Rows(i).Item("FPTYPE")) & "'," _
                                              & "'" & SqlText(dsx.Tables(0).Rows(i).Item("FPPLACE")) & "'," _
                                              & "'" & SqlText(dsx.Tables(0).Rows(i).Item("PROVIDER")) & "'," _
                                              & "'" & SqlText(dsx.Tables(0).Rows(i).Item("D_UPDATE")) & "'," _
                                              & "'" & ModVariable.vUSERID & "'," _
                                              & "'2'," _
                                              & "'0' " _
                                              & "")
                    End If
                Else
                    ' With no stored match, the row is inserted with the same column list and
                    ' constants as the replacement branch.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_fp (HOSPCODE,PID,SEQ,DATE_SERV,FPTYPE,FPPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                              "'" & ModVariable.vHcode & "','" & SqlText(dsx.Tables(0).Rows(i).Item("PID")) & "'," _
                                             & "'" & SqlText(dsx.Tables(0).Rows(i).Item("SEQ")) & "'," _
                                             & "'" & SqlText(dsx.Tables(0).Rows(i).Item("DATE_SERV")) & "'," _
                                             & "'" & SqlText(dsx.Tables(0).Rows(i).Item("FPTYPE")) & "'," _
                                             & "'" & SqlText(dsx.Tables(0).Rows(i).Item("FPPLACE")) & "'," _
                                             & "'" & SqlText(dsx.Tables(0).Rows(i).Item("PROVIDER")) & "'," _
                                             & "'" & SqlText(dsx.Tables(0).Rows(i).Item("D_UPDATE")) & "'," _
                                             & "'" & ModVariable.vUSERID & "'," _
                                             & "'2'," _
                                             & "'0' " _
                                             & "")
                End If

                ' The counter also rises for rows skipped as not newer, so the label counts rows
                ' processed, not rows written.
                ncount = ncount + 1
                Label8.Text = "นำเข้าได้ " & ncount & " รายการ"
                Label8.Refresh()
                ' Progress is the share of rows done. With 3 rows, the values are 33.3, 66.7 and
                ' 100, and each is converted to the bar's integer Value. The last row always
                ' reaches 100.
                ProgressBar1.Value = ((i + 1) * 100) / dsx.Tables(0).Rows.Count
                ProgressBar1.Refresh()
            Next
        End If

        ' Restores the normal cursor, but only on the normal path.
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Str matters only when vImport43 is not "1". "1" selects script 'ANC' with IMPORT_TYPE '1',
    ''' and any other value selects 'ANC2' with IMPORT_TYPE '2'.
    ''' </summary>
    Private Sub ANC(ByVal Str As String)
        Cursor.Current = Cursors.WaitCursor
        Dim dsx As DataSet
        Dim dsc As DataSet
        Dim ds As DataSet
        Dim tTable As String
        Dim tMain As String
        Dim tLeft As String
        Dim tWhere As String

        Dim tFirstDate, tEndDate As String

        Dim i As Integer
        Dim ncount As Integer = 0
        Dim PID As Object
        Dim GRAVIDA As Object
        Dim DATE_SERV As Object
        Dim xD_Update As Object
        Dim CHK_DB As DataSet


        Dim vExport43 As String
        '-------------------------------------
        '**************** หัวข้อ ANC
        tFirstDate = ""

        tEndDate = tmpUpdateTime

        ' The resume point is found separately for each IMPORT_TYPE under p2. This keeps the two
        ' ANC feeds from moving each other's start date. Under p1, every FILE_ID '0' row counts.
        If ModVariable.vImport43 = "1" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_anc ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        Else
            If Str = "1" Then
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_anc ", " WHERE IFNULL(FILE_ID,'') = '0' AND IMPORT_TYPE = '1' ORDER BY D_UPDATE DESC LIMIT 1 ")
            Else
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_anc ", " WHERE IFNULL(FILE_ID,'') = '0' AND IMPORT_TYPE = '2' ORDER BY D_UPDATE DESC LIMIT 1 ")
            End If

        End If

        If ds.Tables(0).Rows.Count > 0 Then
            ' As in FP, the start moves back to midnight of the newest stored day, or to fourteen
            ' zeros when nothing is stored.
            tFirstDate = ds.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            tFirstDate = "00000000000000"
        End If

        tTable = ""
        tLeft = ""
        tWhere = ""

        '----------------------------------------------------------------------
        tMain = ""
        ' vExport43 becomes the IMPORT_TYPE of inserted rows. Under p1 it stays empty, so those
        ' rows get an empty IMPORT_TYPE.
        vExport43 = ""
        If ModVariable.vImport43 = "1" Then
            dsc = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'ANC' ")
        Else
            If Str = "1" Then
                vExport43 = "1"
                dsc = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'ANC' ")
            Else
                vExport43 = "2"
                dsc = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'ANC2' ")
            End If
        End If

        ' Only SQL1, SQl2, SQl3 and D_UPDATE are read here, and the query below adds no extra
        ' check fragment.
        If dsc.Tables(0).Rows.Count > 0 Then
            tTable = dsc.Tables(0).Rows(0).Item("SQL1")
            tLeft = dsc.Tables(0).Rows(0).Item("SQl2")
            tWhere = dsc.Tables(0).Rows(0).Item("SQl3")
            tMain = dsc.Tables(0).Rows(0).Item("D_UPDATE")
        End If

        ' The date override works as in FP: the year is shifted down by 543, and 000000 or 999999
        ' is appended.
        If chkDate.Checked Then
            tFirstDate = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            tEndDate = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If

        '----------------------------------------------------------------------
        dsx = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & tTable & " FROM " & tLeft & " WHERE " _
                                      & tWhere & " AND ((" & tMain & ") >= '" & tFirstDate & "' AND (" & tMain & ") < '" & tEndDate & "')  ")

        If dsx.Tables(0).Rows.Count > 0 Then
            For i = 0 To dsx.Tables(0).Rows.Count - 1

                PID = dsx.Tables(0).Rows(i).Item("PID")
                GRAVIDA = dsx.Tables(0).Rows(i).Item("GRAVIDA")
                DATE_SERV = dsx.Tables(0).Rows(i).Item("DATE_SERV")
                xD_Update = dsx.Tables(0).Rows(i).Item("D_UPDATE")

                ' An ANC record is matched on PID, GRAVIDA and DATE_SERV rather than FPTYPE.
                CHK_DB = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", "m_anc", " WHERE PID= '" & SqlText(PID) & "' AND GRAVIDA = '" & SqlText(GRAVIDA) & "' AND DATE_SERV = '" & SqlText(DATE_SERV) & "' ")
                If CHK_DB.Tables(0).Rows.Count > 0 Then
                    ' The stored row is replaced only when the incoming D_UPDATE is newer. Ties
                    ' and older incoming rows are skipped.
                    If CHK_DB.Tables(0).Rows(0).Item("D_UPDATE") < xD_Update Then
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_anc", " WHERE PID = '" & SqlText(PID) & "' AND GRAVIDA = '" & SqlText(GRAVIDA) & "' AND DATE_SERV = '" & SqlText(DATE_SERV) & "' ")
                        ' The row is rewritten with STATUS_AF '2', FILE_ID '0' and IMPORT_TYPE
                        ' from vExport43. That IMPORT_TYPE lets the next run's start-date query
                        ' find it under the matching Str.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_anc (HOSPCODE,PID,SEQ,DATE_SERV,GRAVIDA,ANCNO,GA,ANCRESULT,ANCPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID,IMPORT_TYPE)", _
                                             "'" & ModVariable.vHcode & "','" & SqlText(dsx.Tables(0).Rows(i).Item("PID")) & "'," _
                                             & "'" & SqlText(dsx.Tables(0).Rows(i).Item("SEQ")) & "'," _
                                             & "'" & SqlText(dsx.Tables(0).Rows(i).Item("DATE_SERV")) & "'," _
                                             & "'" & SqlText(dsx.Tables(0).Rows(i).Item("GRAVIDA")) & "'," _
                                             & "'" & SqlText(dsx.Tables(0).Rows(i).Item("ANCNO")) & "'," _
                                             & "'" & SqlText(dsx.Tables(0).Rows(i).Item("GA")) & "'," _
                                             & "'" & SqlText(dsx.Tables(0).Rows(i).Item("ANCRESULT")) & "'," _
                                             & "'" & SqlText(dsx.Tables(0).Rows(i).Item("ANCPLACE")) & "'," _
                                             & "'" & SqlText(dsx.Tables(0).Rows(i).Item("PROVIDER")) & "'," _
                                             & "'" & SqlText(dsx.Tables(0).Rows(i).Item("D_UPDATE")) & "'," _
                                             & "'" & ModVariable.vUSERID & "'," _
                                             & "'2'," _
                                             & "'0','" & vExport43 & "' " _
                                             & "")

                    End If
                Else
                    ' The insert for a new key matches the replacement insert, including
                    ' IMPORT_TYPE.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_anc (HOSPCODE,PID,SEQ,DATE_SERV,GRAVIDA,ANCNO,GA,ANCRESULT,ANCPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID,IMPORT_TYPE)", _
                                            "'" & ModVariable.vHcode & "','" & SqlText(dsx.Tables(0).Rows(i).Item("PID")) & "'," _
                                               & "'" & SqlText(dsx.Tables(0).Rows(i).Item("SEQ")) & "'," _
                                               & "'" & SqlText(dsx.Tables(0).Rows(i).Item("DATE_SERV")) & "'," _
                                               & "'" & SqlText(dsx.Tables(0).Rows(i).Item("GRAVIDA")) & "'," _
                                               & "'" & SqlText(dsx.Tables(0).Rows(i).Item("ANCNO")) & "'," _
                                               & "'" & SqlText(dsx.Tables(0).Rows(i).Item("GA")) & "'," _
                                               & "'" & SqlText(dsx.Tables(0).Rows(i).Item("ANCRESULT")) & "'," _
                                               & "'" & SqlText(dsx.Tables(0).Rows(i).Item("ANCPLACE")) & "'," _
                                               & "'" & SqlText(dsx.Tables(0).Rows(i).Item("PROVIDER")) & "'," _
                                               & "'" & SqlText(dsx.Tables(0).Rows(i).Item("D_UPDATE")) & "'," _
                                               & "'" & ModVariable.vUSERID & "'," _
                                               & "'2'," _
                                               & "'0','" & vExport43 & "' " _
                                               & "")
                End If


                ' The count and progress bar work as in FP. Skipped rows still count, and the bar
                ' reaches 100 on the last row.
                ncount = ncount + 1
                Label8.Text = "นำเข้าได้ " & ncount & " รายการ"
                Label8.Refresh()
                ProgressBar1.Value = ((i + 1) * 100) / dsx.Tables(0).Rows.Count
                ProgressBar1.Refresh()

            Next

        End If

        Cursor.Current = Cursors.Default
    End Sub
End Class
