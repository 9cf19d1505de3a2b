' Pulls postnatal and newborn-care rows from a source database into the local m_postnatal and
' m_newborncare tables. Each import first finds its starting timestamp, either from the newest
' local row stamped FILE_ID '0' or from the two date pickers. It then loads the SELECT fragments
' stored for that file in l_script_43_p1 or l_script_43_p2, chosen by vImport43, and builds the
' source query from them. Each returned row is merged by key: it is inserted when missing, or
' deleted and reinserted when the local copy is older. Progress is shown in Label8 and
' ProgressBar1, and every value is quoted through SqlValue.
Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Makes a value fit inside a single-quoted SQL literal; Nothing and DBNull both become an
    ''' empty string, so a missing source column is stored as '' rather than NULL.
    ''' </summary>
    Private Shared Function SqlValue(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        ' Backslashes are doubled and single quotes are doubled, so a\b'c becomes a\\b''c and
        ' stays one literal.
        Return CStr(value).Replace("\", "\\").Replace("'", "''")
    End Function

#Region "POSTNATAL"
    ''' <summary>
    ''' Imports postnatal visits keyed by PID plus PPCARE; it reads the shared tmpUpdateTime,
    ''' vImport43, vHcode and vUSERID, which must be set before it runs.
    ''' </summary>
    Private Sub POSTNATAL()
        Cursor.Current = Cursors.WaitCursor

        Dim dsImport, rs_l_script, dtImportLog As DataSet
        Dim SQL1, SQl2, SQl3, D_UPDATE As String

        Dim count As Integer = 0

        'Check Updatetime
        Dim Updatetime As String = ""
        Dim tmpUpdateTimeTO As String = tmpUpdateTime

        ' Only rows this import wrote carry FILE_ID '0', so the newest of them marks how far the
        ' last run got.
        dtImportLog = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_postnatal ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If dtImportLog.Tables(0).Rows.Count > 0 Then
            ' Keeps only the first eight characters, the yyyyMMdd part, and zeroes the time, so
            ' the whole of that last day is scanned again; rows already present are then caught by
            ' the key check below rather than duplicated.
            Updatetime = dtImportLog.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            ' With no earlier import, fourteen zeros sorts below any 14-digit timestamp, so every
            ' source row passes the lower bound.
            Updatetime = "00000000000000"  'Start Old Import
        End If

        SQL1 = "" : SQl2 = "" : SQl3 = "" : D_UPDATE = ""
        ' The fetched fields become the query parts: SQL1 is the select list, SQl2 the FROM text,
        ' SQl3 an extra condition and D_UPDATE the expression that is range-tested. If no script
        ' row exists, all of them stay empty strings.
        If vImport43 = "1" Then
            rs_l_script = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'POSTNATAL' ")
        Else
            rs_l_script = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'POSTNATAL' ")
        End If
        If rs_l_script.Tables(0).Rows.Count > 0 Then
            SQL1 = rs_l_script.Tables(0).Rows(0)("SQL1")
            SQl2 = rs_l_script.Tables(0).Rows(0)("SQl2")
            SQl3 = rs_l_script.Tables(0).Rows(0)("SQl3")
            D_UPDATE = rs_l_script.Tables(0).Rows(0)("D_UPDATE")
        End If

        ' A checked date box replaces both bounds, overriding the start taken from the log and the
        ' end taken from tmpUpdateTime.
        If chkDate.Checked = True Then
            ' Subtracts 543 from the four-digit year the picker formats, the offset between Thai
            ' Buddhist-era and Gregorian years, so a formatted year of 2600 becomes 2057 before
            ' the month and day are appended.
            Updatetime = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            ' The end bound gets "999999" as its time part. Because the range test uses <, this
            ' still admits every real time of day on the end date.
            tmpUpdateTimeTO = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If

        If vImport43 = "1" Then
            ' Both bounds are compared as strings, so the source expression must yield
            ' 14-character yyyyMMddHHmmss text for the order to match chronological order.
            dsImport = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & SQL1 & _
                                                      " FROM " & SQl2 & _
                                                      " WHERE " & SQl3 & " AND ((" & D_UPDATE & ") >= '" & Updatetime & "' AND (" & D_UPDATE & ") < '" & tmpUpdateTimeTO & "')  ")
        Else
            ' With any vImport43 value other than "1", SQl3 is not applied and only the date range
            ' filters rows.
            dsImport = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & SQL1 & _
                                                      " FROM " & SQl2 & _
                                                      " WHERE  ((" & D_UPDATE & ") >= '" & Updatetime & "' AND (" & D_UPDATE & ") < '" & tmpUpdateTimeTO & "')  ")
        End If

        If dsImport.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dsImport.Tables(0).Rows.Count - 1
                Dim PID As Object
                Dim PPCARE As Object
                Dim D_tmpUPDATE As Object
                PID = dsImport.Tables(0).Rows(i)("PID")
                PPCARE = dsImport.Tables(0).Rows(i)("PPCARE")
                D_tmpUPDATE = dsImport.Tables(0).Rows(i)("D_UPDATE")

                Dim dt As DataSet
                ' PID together with PPCARE identifies a visit locally; only the first matching
                ' row's D_UPDATE is compared.
                dt = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", " m_postnatal ", " WHERE PID = '" & SqlValue(PID) & "' AND PPCARE = '" & SqlValue(PPCARE) & "' ")
                If dt.Tables(0).Rows.Count > 0 Then 'Check Update
                    ' Both operands are Objects, so the comparison is late-bound. A local row that
                    ' is equal or newer is left untouched, and re-reading the same day changes
                    ' nothing.
                    If dt.Tables(0).Rows(0)("D_UPDATE") < D_tmpUPDATE Then
                        ' An update is done as a delete followed by a fresh insert, so every
                        ' column is replaced by the source row's values.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_postnatal ", " WHERE PID = '" & SqlValue(PID) & "' AND PPCARE = '" & SqlValue(PPCARE) & "' ")
                        ' HOSPCODE comes from the local vHcode, not from the source. FILE_ID '0'
                        ' is what the start-time query looks for, so these rows advance the next
                        ' run's starting point.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_postnatal (HOSPCODE,PID,SEQ,GRAVIDA,BDATE,PPCARE,PPPLACE," & _
                                                                    "PPRESULT,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                                                    "'" & SqlValue(vHcode) & "','" & SqlValue(dsImport.Tables(0).Rows(i)("PID")) & "'," & _
                                                                    "'" & SqlValue(dsImport.Tables(0).Rows(i)("SEQ")) & "'," & _
                                                                    "'" & SqlValue(dsImport.Tables(0).Rows(i)("GRAVIDA")) & "'," & _
                                                                    "'" & SqlValue(dsImport.Tables(0).Rows(i)("BDATE")) & "'," & _
                                                                    "'" & SqlValue(dsImport.Tables(0).Rows(i)("PPCARE")) & "'," & _
                                                                    "'" & SqlValue(dsImport.Tables(0).Rows(i)("PPPLACE")) & "'," & _
                                                                    "'" & SqlValue(dsImport.Tables(0).Rows(i)("PPRESULT")) & "'," & _
                                                                    "'" & SqlValue(dsImport.Tables(0).Rows(i)("PROVIDER")) & "'," & _
                                                                    "'" & SqlValue(dsImport.Tables(0).Rows(i)("D_UPDATE")) & "'," & _
                                                                    "'" & SqlValue(vUSERID) & "'," & _
                                                                    "'" & "2" & "'," & _
                                                                    "'" & "0" & "' " & _
                                                                    "")
                    End If
                Else
                    ' A visit with no local match is inserted with the same column layout and
                    ' stamps as the replacement path.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_postnatal (HOSPCODE,PID,SEQ,GRAVIDA,BDATE,PPCARE,PPPLACE," & _
                                                                "PPRESULT,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                                                "'" & SqlValue(vHcode) & "','" & SqlValue(dsImport.Tables(0).Rows(i)("PID")) & "'," & _
                                                                "'" & SqlValue(dsImport.Tables(0).Rows(i)("SEQ")) & "'," & _
                                                                "'" & SqlValue(dsImport.Tables(0).Rows(i)("GRAVIDA")) & "'," & _
                                                                "'" & SqlValue(dsImport.Tables(0).Rows(i)("BDATE")) & "'," & _
                                                                "'" & SqlValue(dsImport.Tables(0).Rows(i)("PPCARE")) & "'," & _
                                                                "'" & SqlValue(dsImport.Tables(0).Rows(i)("PPPLACE")) & "'," & _
                                                                "'" & SqlValue(dsImport.Tables(0).Rows(i)("PPRESULT")) & "'," & _
                                                                "'" & SqlValue(dsImport.Tables(0).Rows(i)("PROVIDER")) & "'," & _
                                                                "'" & SqlValue(dsImport.Tables(0).Rows(i)("D_UPDATE")) & "'," & _
                                                                "'" & SqlValue(vUSERID) & "'," & _
                                                                "'" & "2" & "'," & _
                                                                "'" & "0" & "' " & _
                                                                "")
                End If
                ' The count goes up for every source row, including ones skipped because the local
                ' copy was newer, so the label shows rows processed rather than rows written.
                count = count + 1
                Label8.Text = "นำเข้าได้ " & count & " รายการ"
                Label8.Refresh()
                ' / gives a Double that is rounded into the Integer property. With three rows the
                ' bar reads 33, 67, then 100, and the last row always reaches 100.
                ProgressBar1.Value = ((i + 1) * 100) / dsImport.Tables(0).Rows.Count
                ' The loop runs on the UI thread, so explicit Refresh calls are what repaint the
                ' label and bar between rows.
                ProgressBar1.Refresh()
            Next
        End If

        Cursor.Current = Cursors.Default
    End Sub
#End Region

#Region "NEWBORNCARE"
    ''' <summary>
    ''' Imports newborn-care visits keyed by PID plus BCARE, following the same start-time, script
    ''' and merge steps as POSTNATAL.
    ''' </summary>
    Private Sub NEWBORNCARE()
        Cursor.Current = Cursors.WaitCursor

        Dim dsImport, rs_l_script, dtImportLog As DataSet
        Dim SQL1, SQl2, SQl3, SQl4, D_UPDATE As String

        Dim count As Integer = 0

        'Check Updatetime
        Dim Updatetime As String = ""
        Dim tmpUpdateTimeTO As String = tmpUpdateTime

        ' Reads its own table's FILE_ID '0' rows, so each file type resumes independently of the
        ' other.
        dtImportLog = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_newborncare ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If dtImportLog.Tables(0).Rows.Count > 0 Then
            Updatetime = dtImportLog.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            Updatetime = "00000000000000"  'Start Old Import
        End If

        SQL1 = "" : SQl2 = "" : SQl3 = "" : SQl4 = "" : D_UPDATE = ""
        If vImport43 = "1" Then
            ' SQl3 is read but not used in the query here; SQl4 takes its place.
            rs_l_script = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'NEWBORNCARE' ")
        Else
            rs_l_script = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'NEWBORNCARE' ")
        End If
        If rs_l_script.Tables(0).Rows.Count > 0 Then
            SQL1 = rs_l_script.Tables(0).Rows(0)("SQL1")
            SQl2 = rs_l_script.Tables(0).Rows(0)("SQl2")
            SQl3 = rs_l_script.Tables(0).Rows(0)("SQl3")
            SQl4 = rs_l_script.Tables(0).Rows(0)("SQl4")
            D_UPDATE = rs_l_script.Tables(0).Rows(0)("D_UPDATE")
        End If

        If chkDate.Checked = True Then
            Updatetime = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            tmpUpdateTimeTO = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If

        ' There is no vImport43 branch: SQl4 is appended verbatim right after the closing
        ' date-range parenthesis, so it must be empty or begin with its own keyword such as AND.
        dsImport = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & SQL1 & _
                                                      " FROM " & SQl2 & _
                                                      " WHERE ((" & D_UPDATE & ") >= '" & Updatetime & "' AND (" & D_UPDATE & ") < '" & tmpUpdateTimeTO & "')  " & _
                                                                                             SQl4 & "")
        If dsImport.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dsImport.Tables(0).Rows.Count - 1
                Dim PID As Object
                Dim BCARE As Object
                Dim D_tmpUPDATE As Object
                PID = dsImport.Tables(0).Rows(i)("PID")
                BCARE = dsImport.Tables(0).Rows(i)("BCARE")
                D_tmpUPDATE = dsImport.Tables(0).Rows(i)("D_UPDATE")

                Dim dt As DataSet
                ' Matching is on PID and BCARE; one child can have several care visits, each with
                ' a different BCARE.
                dt = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", " m_newborncare ", " WHERE PID = '" & SqlValue(PID) & "' AND BCARE = '" & SqlValue(BCARE) & "' ")
                If dt.Tables(0).Rows.Count > 0 Then 'Check Update
                    ' As in POSTNATAL, only a strictly newer source D_UPDATE replaces the local
                    ' row.
                    If dt.Tables(0).Rows(0)("D_UPDATE") < D_tmpUPDATE Then
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_newborncare ", " WHERE PID = '" & SqlValue(PID) & "' AND BCARE = '" & SqlValue(BCARE) & "' ")
                        ' Column order here differs from m_postnatal: BDATE comes before BCARE and
                        ' FOOD is included, so the value list must follow this column list
                        ' position by position.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_newborncare (HOSPCODE,PID,SEQ,BDATE,BCARE,BCPLACE," & _
                                                                    "BCARERESULT,FOOD,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                                                    "'" & SqlValue(vHcode) & "','" & SqlValue(dsImport.Tables(0).Rows(i)("PID")) & "'," & _
                                                                    "'" & SqlValue(dsImport.Tables(0).Rows(i)("SEQ")) & "'," & _
                                                                    "'" & SqlValue(dsImport.Tables(0).Rows(i)("BDATE")) & "'," & _
                                                                    "'" & SqlValue(dsImport.Tables(0).Rows(i)("BCARE")) & "'," & _
                                                                    "'" & SqlValue(dsImport.Tables(0).Rows(i)("BCPLACE")) & "'," & _
                                                                    "'" & SqlValue(dsImport.Tables(0).Rows(i)("BCARERESULT")) & "'," & _
                                                                    "'" & SqlValue(dsImport.Tables(0).Rows(i)("FOOD")) & "'," & _
                                                                    "'" & SqlValue(dsImport.Tables(0).Rows(i)("PROVIDER")) & "'," & _
                                                                    "'" & SqlValue(dsImport.Tables(0).Rows(i)("D_UPDATE")) & "'," & _
                                                                    "'" & SqlValue(vUSERID) & "'," & _
                                                                    "'" & "2" & "'," & _
                                                                    "'" & "0" & "' " & _
                                                                    "")
                    End If
                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_newborncare (HOSPCODE,PID,SEQ,BDATE,BCARE,BCPLACE," & _
                                                                "BCARERESULT,FOOD,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                                                "'" & SqlValue(vHcode) & "','" & SqlValue(dsImport.Tables(0).Rows(i)("PID")) & "'," & _
                                                                "'" & SqlValue(dsImport.Tables(0).Rows(i)("SEQ")) & "'," & _
                                                                "'" & SqlValue(dsImport.Tables(0).Rows(i)("BDATE")) & "'," & _
                                                                "'" & SqlValue(dsImport.Tables(0).Rows(i)("BCARE")) & "'," & _
                                                                "'" & SqlValue(dsImport.Tables(0).Rows(i)("BCPLACE")) & "'," & _
                                                                "'" & SqlValue(dsImport.Tables(0).Rows(i)("BCARERESULT")) & "'," & _
                                                                "'" & SqlValue(dsImport.Tables(0).Rows(i)("FOOD")) & "'," & _
                                                                "'" & SqlValue(dsImport.Tables(0).Rows(i)("PROVIDER")) & "'," & _
                                                                "'" & SqlValue(dsImport.Tables(0).Rows(i)("D_UPDATE")) & "'," & _
                                                                "'" & SqlValue(vUSERID) & "'," & _
                                                                "'" & "2" & "'," & _
                                                                "'" & "0" & "' " & _
                                                                "")
                End If

                ' Counting and progress reset at zero for each call, so Label8 reflects only this
                ' file's rows.
                count = count + 1
                Label8.Text = "นำเข้าได้ " & count & " รายการ"
                Label8.Refresh()
                ProgressBar1.Value = ((i + 1) * 100) / dsImport.Tables(0).Rows.Count
                ProgressBar1.Refresh()
            Next
        End If

        ' The cursor is restored only when the method reaches its end normally.
        Cursor.Current = Cursors.Default
    End Sub
#End Region

End Class
