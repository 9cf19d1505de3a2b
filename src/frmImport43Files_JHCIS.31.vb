' Pulls two kinds of records, SPECIALPP and COMMUNITY_SERVICE rows, from a source database reached
' through ClsBusiness2 into the local m_specialpp and m_community_service tables reached through
' ClsBusiness and ClsBusinessEntity. Both methods follow the same path. Each derives a lower time
' bound from the newest locally imported row, reads a stored query script for its file name, runs
' that script against the source over a time window, then inserts or replaces each returned row.
' The script table choice, the window's upper bound, the host code and the user id come from the
' form-level values vImport43, tmpUpdateTime, vHcode and vUSERID, which must be set before either
' method runs. Progress is shown through Label8 and ProgressBar1 as rows are handled.
Imports System.IO.File
Imports MySql.Data.MySqlClient
Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Imports SPECIALPP rows. A row is matched on PID, SEQ and PPSPECIAL, replaced only when the
    ''' source D_UPDATE is later than the local one, and inserted when no match exists.
    ''' </summary>
    Private Sub SPECIALPP()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim xdata As DataSet
        Dim xdata2 As DataSet
        Dim xdata3 As DataSet
        Dim dbTable As String
        Dim sqlW As String
        Dim sqlW2 As String
        Dim Updatetime1 As String
        Dim iRec As Integer = 0
        Dim Updatetime2 As String = ""
        ' The upper bound starts as the form-wide tmpUpdateTime and is overridden only when the
        ' date filter checkbox is ticked.
        Dim Updatetime As String = tmpUpdateTime

        ' Finds the latest D_UPDATE among rows this import wrote itself, marked by FILE_ID '0' as
        ' every insert below sets, so each run resumes from where the previous one reached.
        xdata3 = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_specialpp ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If xdata3.Tables(0).Rows.Count > 0 Then
            ' Keeps only the first eight characters, the day part, and resets the time to
            ' midnight. For example, "20240315142530" becomes "20240315000000", so the whole of
            ' that day is read again and rechecked by the D_UPDATE comparison further down.
            Updatetime2 = xdata3.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            ' With no prior import the lower bound is all zeros, which compares below any 14-digit
            ' timestamp, so the whole source is read.
            Updatetime2 = "00000000000000"
        End If

        sqlW = ""
        dbTable = ""
        sqlW2 = ""
        Updatetime1 = ""
        ' vImport43 chooses which script table supplies the query pieces: "1" uses l_script_43_p1
        ' and any other value uses l_script_43_p2.
        If vImport43 = "1" Then
            xdata = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'SPECIALPP' ")
        Else
            xdata = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'SPECIALPP' ")
        End If

        ' SQL1 holds the select list, SQl2 the source table, SQl3 an extra filter, and D_UPDATE
        ' the expression compared against the window bounds. All of them stay empty strings when
        ' no script row exists.
        If xdata.Tables(0).Rows.Count > 0 Then
            sqlW = xdata.Tables(0).Rows(0).Item("SQL1")
            dbTable = xdata.Tables(0).Rows(0).Item("SQl2")
            sqlW2 = xdata.Tables(0).Rows(0).Item("SQl3")
            Updatetime1 = xdata.Tables(0).Rows(0).Item("D_UPDATE")
        End If

        ' A ticked date filter replaces both bounds with the picker dates. The year is reduced by
        ' 543 and joined with month and day, so a picker showing 25670315 gives "20240315000000"
        ' as the start. An end day of 25670331 gives "20240331999999", so the exclusive upper
        ' bound still admits every time on the last day.
        If chkDate.Checked = True Then
            Updatetime2 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            Updatetime = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If
        ' The window includes its start and excludes its end. Only the non-"1" branch adds the
        ' script's SQl3 condition, joined by AND before the time range.
        If vImport43 = "1" Then
            xdata2 = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & sqlW & " FROM " & dbTable & " WHERE ((" & Updatetime1 & ") >= '" & SqlText(Updatetime2) & "' AND (" & Updatetime1 & ") < '" & SqlText(Updatetime) & "')  ")
        Else
            xdata2 = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & sqlW & " FROM " & dbTable & " WHERE " & sqlW2 & " AND  ((" & Updatetime1 & ") >= '" & SqlText(Updatetime2) & "' AND (" & Updatetime1 & ") < '" & SqlText(Updatetime) & "')  ")
        End If

        ' Every source row must expose PID, SEQ, PPSPECIAL, D_UPDATE and the other inserted
        ' columns, or the Item lookups throw.
        If xdata2.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To xdata2.Tables(0).Rows.Count - 1
                Dim PID As Object = xdata2.Tables(0).Rows(i).Item("PID")
                Dim SEQ As Object = xdata2.Tables(0).Rows(i).Item("SEQ")
                ' COMSERVICE here carries the PPSPECIAL value and forms the third part of the
                ' match key.
                Dim COMSERVICE As Object = xdata2.Tables(0).Rows(i).Item("PPSPECIAL")
                Dim D_UPDATEDATA As Object = xdata2.Tables(0).Rows(i).Item("D_UPDATE")

                ' xdata is reused for the per-row lookup. The script values were already copied
                ' into strings, so nothing later reads the script row from it.
                xdata = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", "m_specialpp", " WHERE PID = '" & SqlText(PID) & "' AND SEQ = '" & SqlText(SEQ) & "' AND PPSPECIAL = '" & SqlText(COMSERVICE) & "'")
                If xdata.Tables(0).Rows.Count > 0 Then
                    ' A replacement is done as a delete followed by an insert. A source row whose
                    ' D_UPDATE is equal to or older than the local one leaves the local row
                    ' untouched.
                    If xdata.Tables(0).Rows(0).Item("D_UPDATE") < D_UPDATEDATA Then
                        Call ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_specialpp", " WHERE PID = '" & SqlText(PID) & "'  AND SEQ = '" & SqlText(SEQ) & "' AND PPSPECIAL = '" & SqlText(COMSERVICE) & "' ")
                        ' Inserted rows get the current host code and user, STATUS_AF '2' and
                        ' FILE_ID '0'. The FILE_ID value is what the watermark query at the top
                        ' looks for on the next run.
                        Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)",
                                                                               "'" & vHcode & "','" & SqlText(xdata2.Tables(0).Rows(i).Item("PID")) & "'," &
                                                                               "'" & SqlText(xdata2.Tables(0).Rows(i).Item("SEQ")) & "'," &
                                                                               "'" & SqlText(xdata2.Tables(0).Rows(i).Item("DATE_SERV")) & "'," &
                                                                               "'" & SqlText(xdata2.Tables(0).Rows(i).Item("SERVPLACE")) & "'," &
                                                                               "'" & SqlText(xdata2.Tables(0).Rows(i).Item("PPSPECIAL")) & "'," &
                                                                               "'" & SqlText(xdata2.Tables(0).Rows(i).Item("PPSPLACE")) & "'," &
                                                                               "'" & SqlText(xdata2.Tables(0).Rows(i).Item("PROVIDER")) & "'," &
                                                                               "'" & SqlText(xdata2.Tables(0).Rows(i).Item("D_UPDATE")) & "'," &
                                                                               "'" & vUSERID & "'," &
                                                                               "'2'," &
                                                                               "'0' " _
                                                                               & "")
                    End If
                Else
                    Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)",
                                                                               "'" & vHcode & "','" & SqlText(xdata2.Tables(0).Rows(i).Item("PID")) & "'," &
                                                                               "'" & SqlText(xdata2.Tables(0).Rows(i).Item("SEQ")) & "'," &
                                                                               "'" & SqlText(xdata2.Tables(0).Rows(i).Item("DATE_SERV")) & "'," &
                                                                               "'" & SqlText(xdata2.Tables(0).Rows(i).Item("SERVPLACE")) & "'," &
                                                                               "'" & SqlText(xdata2.Tables(0).Rows(i).Item("PPSPECIAL")) & "'," &
                                                                               "'" & SqlText(xdata2.Tables(0).Rows(i).Item("PPSPLACE")) & "'," &
                                                                               "'" & SqlText(xdata2.Tables(0).Rows(i).Item("PROVIDER")) & "'," &
                                                                               "'" & SqlText(xdata2.Tables(0).Rows(i).Item("D_UPDATE")) & "'," &
                                                                               "'" & vUSERID & "'," &
                                                                               "'2'," &
                                                                               "'0' " _
                                                                               & "")

                End If

                ' iRec counts every source row visited, including rows skipped because the local
                ' copy was as new or newer. The label therefore reports rows processed, not rows
                ' written.
                iRec += 1
                Label8.Text = "นำเข้าได้ " & iRec & " รายการ"
                Label8.Refresh()
                ' The division yields a fraction that is rounded on assignment. With three rows
                ' the bar reads 33, 67 and then 100 on the last row, so it never exceeds 100.
                ProgressBar1.Value = (((i + 1) * 100) / xdata2.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Imports COMMUNITY_SERVICE rows using the same watermark, script lookup, time window and
    ''' replace-if-newer rules as SPECIALPP. It differs only in table, columns and match key.
    ''' </summary>
    Private Sub COMMUNITY_SERVICE()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim xdata As DataSet
        Dim xdata2 As DataSet
        Dim xdata3 As DataSet
        Dim dbTable As String
        Dim sqlW As String
        Dim sqlW2 As String
        Dim Updatetime1 As String
        Dim iRec As Integer = 0
        Dim Updatetime2 As String = ""
        Dim Updatetime As String = tmpUpdateTime

        ' Same watermark as in SPECIALPP, read from the m_community_service rows this import
        ' inserted.
        xdata3 = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_community_service ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If xdata3.Tables(0).Rows.Count > 0 Then
            Updatetime2 = xdata3.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            Updatetime2 = "00000000000000"
        End If

        sqlW = ""
        dbTable = ""
        sqlW2 = ""
        Updatetime1 = ""
        If vImport43 = "1" Then
            xdata = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'COMMUNITY_SERVICE' ")
        Else
            xdata = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'COMMUNITY_SERVICE' ")
        End If

        If xdata.Tables(0).Rows.Count > 0 Then
            sqlW = xdata.Tables(0).Rows(0).Item("SQL1")
            dbTable = xdata.Tables(0).Rows(0).Item("SQl2")
            sqlW2 = xdata.Tables(0).Rows(0).Item("SQl3")
            Updatetime1 = xdata.Tables(0).Rows(0).Item("D_UPDATE")
        End If

        If chkDate.Checked = True Then
            Updatetime2 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            Updatetime = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If
        If vImport43 = "1" Then
            xdata2 = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & sqlW & " FROM " & dbTable & " WHERE ((" & Updatetime1 & ") >= '" & SqlText(Updatetime2) & "' AND (" & Updatetime1 & ") < '" & SqlText(Updatetime) & "')  ")
        Else
            ' Apart from the file name and script row, the query is built the same way as in
            ' SPECIALPP, including the SQl3 filter on the non-"1" branch.
            xdata2 = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & sqlW & " FROM " & dbTable & " WHERE " & sqlW2 & " AND ((" & Updatetime1 & ") >= '" & SqlText(Updatetime2) & "' AND (" & Updatetime1 & ") < '" & SqlText(Updatetime) & "')  ")
        End If

        If xdata2.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To xdata2.Tables(0).Rows.Count - 1
                Dim PID As Object = xdata2.Tables(0).Rows(i).Item("PID")
                Dim SEQ As Object = xdata2.Tables(0).Rows(i).Item("SEQ")
                Dim COMSERVICE As Object = xdata2.Tables(0).Rows(i).Item("COMSERVICE")
                Dim D_UPDATEDATA As Object = xdata2.Tables(0).Rows(i).Item("D_UPDATE")

                ' Unlike SPECIALPP, existing rows are matched on SEQ and COMSERVICE only, without
                ' PID. A source row therefore replaces a local row with the same SEQ and
                ' COMSERVICE even when its PID differs.
                xdata = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", "m_community_service ", " WHERE SEQ = '" & SqlText(SEQ) & "' AND COMSERVICE = '" & SqlText(COMSERVICE) & "' ")
                If xdata.Tables(0).Rows.Count > 0 Then
                    If xdata.Tables(0).Rows(0).Item("D_UPDATE") < D_UPDATEDATA Then
                        ' The delete uses the same two-column key, so every local row sharing that
                        ' SEQ and COMSERVICE is removed before the single insert.
                        Call ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_community_service ", " WHERE SEQ = '" & SqlText(SEQ) & "' AND COMSERVICE = '" & SqlText(COMSERVICE) & "'  ")
                        ' Uses the same marker values as the SPECIALPP insert: STATUS_AF '2' and
                        ' FILE_ID '0'. These keep the rows visible to the watermark query at the
                        ' top of this method.
                        Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_community_service (HOSPCODE,PID,SEQ,DATE_SERV,COMSERVICE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)",
                                                                               "'" & vHcode & "','" & SqlText(xdata2.Tables(0).Rows(i).Item("PID")) & "'," &
                                                                               "'" & SqlText(xdata2.Tables(0).Rows(i).Item("SEQ")) & "'," &
                                                                               "'" & SqlText(xdata2.Tables(0).Rows(i).Item("DATE_SERV")) & "'," &
                                                                               "'" & SqlText(xdata2.Tables(0).Rows(i).Item("COMSERVICE")) & "'," &
                                                                               "'" & SqlText(xdata2.Tables(0).Rows(i).Item("PROVIDER")) & "'," &
                                                                               "'" & SqlText(xdata2.Tables(0).Rows(i).Item("D_UPDATE")) & "'," &
                                                                               "'" & vUSERID & "'," &
                                                                               "'2'," &
                                                                               "'0' " _
                                                                               & "")
                    End If
                Else
                    ' New keys go straight in with the same column list and marker values as a
                    ' replacement.
                    Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_community_service (HOSPCODE,PID,SEQ,DATE_SERV,COMSERVICE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)",
                                                                               "'" & vHcode & "','" & SqlText(xdata2.Tables(0).Rows(i).Item("PID")) & "'," &
                                                                               "'" & SqlText(xdata2.Tables(0).Rows(i).Item("SEQ")) & "'," &
                                                                               "'" & SqlText(xdata2.Tables(0).Rows(i).Item("DATE_SERV")) & "'," &
                                                                               "'" & SqlText(xdata2.Tables(0).Rows(i).Item("COMSERVICE")) & "'," &
                                                                               "'" & SqlText(xdata2.Tables(0).Rows(i).Item("PROVIDER")) & "'," &
                                                                               "'" & SqlText(xdata2.Tables(0).Rows(i).Item("D_UPDATE")) & "'," &
                                                                               "'" & vUSERID & "'," &
                                                                               "'2'," &
                                                                               "'0' " _
                                                                               & "")

                End If

                iRec += 1
                Label8.Text = "นำเข้าได้ " & iRec & " รายการ"
                Label8.Refresh()
                ' Same progress rounding as in SPECIALPP, so the last row always sets the bar to
                ' 100.
                ProgressBar1.Value = (((i + 1) * 100) / xdata2.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

End Class
