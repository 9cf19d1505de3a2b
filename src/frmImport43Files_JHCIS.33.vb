' Copies chronic follow-up rows from a source query into the local m_chronicfu table. CHRONICFU
' loads a query template from l_script_43_p1 or l_script_43_p2, chosen by vImport43. It then runs
' that template through ClsBusiness2, limited to a D_UPDATE window. The window starts on the day
' of the newest local row with FILE_ID '0' and ends at tmpUpdateTime, unless chkDate supplies a
' picker range. Each returned row is inserted, or replaces the local row with the same SEQ when
' the source D_UPDATE is newer, and progress is shown on Label8 and ProgressBar1.
Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form

    Private Sub CHRONICFU()
        Cursor.Current = Cursors.WaitCursor
        Dim i As Integer = 0
        Dim DateUpdate As String = ""
        Dim DateUpdate2 As String = tmpUpdateTime

        Dim QUpdateTime As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", "  m_chronicfu ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If QUpdateTime.Tables(0).Rows.Count > 0 Then
            ' Only the first eight characters (yyyyMMdd) of the latest imported D_UPDATE are kept
            ' and padded with 000000, so the next run starts at the beginning of that day and
            ' re-reads rows from it.
            DateUpdate = QUpdateTime.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            DateUpdate = "00000000000000"
        End If

        Dim QMSTHOS As DataSet
        Dim QSQL As DataSet
        Dim SqlSELECT As String = ""
        Dim SQL1 As String = ""
        Dim SQl2 As String = ""
        Dim SQl3 As String = ""
        Dim SQl4 As String = ""
        Dim TFilen As String = ""
        If vImport43 = "1" Then
            ' vImport43 also decides, further down, whether the SQl3 column is used as a filter.
            QMSTHOS = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'CHRONICFU' ")
        Else
            QMSTHOS = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'CHRONICFU' ")
        End If

        If QMSTHOS.Tables(0).Rows.Count > 0 Then
            SQL1 = QMSTHOS.Tables(0).Rows(0)("SQL1")
            SQl2 = QMSTHOS.Tables(0).Rows(0)("SQl2")
            SQl3 = QMSTHOS.Tables(0).Rows(0)("SQl3")
            SQl4 = QMSTHOS.Tables(0).Rows(0)("SQl4")
            ' TFilen holds the script's D_UPDATE column, which is used as the column or expression
            ' compared against the window bounds, not as a timestamp value.
            TFilen = QMSTHOS.Tables(0).Rows(0)("D_UPDATE")
        End If

        If chkDate.Checked Then
            ' The picker year is reduced by 543 before formatting, for example 2567 becomes 2024,
            ' and then MMdd and 000000 are appended to give a 14-character bound.
            DateUpdate = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            ' The upper bound is padded with 999999 so that the end day stays inside the window
            ' under the strict < comparison below.
            DateUpdate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If

        If vImport43 = "1" Then
            ' SQl3 is joined with AND, so it must be a complete condition on its own, and SQl4 is
            ' appended after the window as a trailing clause.
            QSQL = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & SQL1 & " FROM " & SQl2 & " WHERE " & SQl3 & " AND ((" & TFilen & ") >= '" & DateUpdate & "' AND (" & TFilen & ") < '" & DateUpdate2 & "') " & SQl4 & "  ")
        Else
            ' Here the SQl3 column is not used at all.
            QSQL = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & SQL1 & " FROM " & SQl2 & " WHERE ((" & TFilen & ") >= '" & DateUpdate & "' AND (" & TFilen & ") < '" & DateUpdate2 & "') " & SQl4 & "  ")
        End If

        If QSQL.Tables(0).Rows.Count > 0 Then
            For s As Integer = 0 To QSQL.Tables(0).Rows.Count - 1
                ' The source query must return SEQ, D_UPDATE and every column named in the inserts
                ' below.
                Dim TSEQ As Object = QSQL.Tables(0).Rows(s)("SEQ")
                Dim tD_UPDATE As Object = QSQL.Tables(0).Rows(s)("D_UPDATE")
                Dim QCheckds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ,D_UPDATE", " m_chronicfu", " WHERE SEQ = '" & TSEQ & "' ")
                If QCheckds.Tables(0).Rows.Count > 0 Then
                    ' The local row is replaced only when it is strictly older; an equal or newer
                    ' local row is left as it is, but it is still counted in the progress.
                    If QCheckds.Tables(0).Rows(0)("D_UPDATE") < tD_UPDATE Then
                        ' The existing row is deleted and then inserted again rather than updated
                        ' in place.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_chronicfu", " WHERE SEQ = '" & TSEQ & "' ")
                        ' FILE_ID '0' marks these rows as the ones the start-date lookup at the
                        ' top of CHRONICFU reads, so each import moves the default window forward.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("  m_chronicfu " & _
                            "(HOSPCODE,PID,SEQ,DATE_SERV,WEIGHT,HEIGHT,WAIST_CM,SBP,DBP,FOOT,RETINA,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                              "'" & vHcode & "','" & QSQL.Tables(0).Rows(s)("PID") & "'," & _
                                    "'" & QSQL.Tables(0).Rows(s)("SEQ") & "'," & _
                                     "'" & QSQL.Tables(0).Rows(s)("DATE_SERV") & "'," & _
                                     "'" & QSQL.Tables(0).Rows(s)("WEIGHT") & "'," & _
                                      "'" & QSQL.Tables(0).Rows(s)("HEIGHT") & "'," & _
                                      "'" & QSQL.Tables(0).Rows(s)("WAIST_CM") & "'," & _
                                       "'" & QSQL.Tables(0).Rows(s)("SBP") & "'," & _
                                        "'" & QSQL.Tables(0).Rows(s)("DBP") & "'," & _
                                         "'" & QSQL.Tables(0).Rows(s)("FOOT") & "'," & _
                                          "'" & QSQL.Tables(0).Rows(s)("RETINA") & "'," & _
                                          "'" & QSQL.Tables(0).Rows(s)("PROVIDER") & "'," & _
                                          "'" & QSQL.Tables(0).Rows(s)("D_UPDATE") & "'," & _
                                          "'" & vUSERID & "'," & _
                                          "'2'," & _
                                          "'0' " & _
                                          "")
                    End If
                Else
                    ' No local row has this SEQ, so it is inserted with the same values and flags
                    ' as a replacement.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("  m_chronicfu " & _
            "(HOSPCODE,PID,SEQ,DATE_SERV,WEIGHT,HEIGHT,WAIST_CM,SBP,DBP,FOOT,RETINA,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
              "'" & vHcode & "','" & QSQL.Tables(0).Rows(s)("PID") & "'," & _
                    "'" & QSQL.Tables(0).Rows(s)("SEQ") & "'," & _
                     "'" & QSQL.Tables(0).Rows(s)("DATE_SERV") & "'," & _
                     "'" & QSQL.Tables(0).Rows(s)("WEIGHT") & "'," & _
                      "'" & QSQL.Tables(0).Rows(s)("HEIGHT") & "'," & _
                      "'" & QSQL.Tables(0).Rows(s)("WAIST_CM") & "'," & _
                       "'" & QSQL.Tables(0).Rows(s)("SBP") & "'," & _
                        "'" & QSQL.Tables(0).Rows(s)("DBP") & "'," & _
                         "'" & QSQL.Tables(0).Rows(s)("FOOT") & "'," & _
                          "'" & QSQL.Tables(0).Rows(s)("RETINA") & "'," & _
                          "'" & QSQL.Tables(0).Rows(s)("PROVIDER") & "'," & _
                          "'" & QSQL.Tables(0).Rows(s)("D_UPDATE") & "'," & _
                          "'" & vUSERID & "'," & _
                          "'2'," & _
                          "'0' " & _
                          "")
                End If

                i += 1
                ' i counts every source row processed, including rows that were skipped because
                ' the local copy was newer.
                Label8.Text = "นำเข้าได้ " & i & " รายการ"
                Label8.Refresh()
                ' The percentage is taken after each row: for example, after row 3 of 4 it is
                ' (3)*100/4 = 75, and the last row always gives 100.
                ProgressBar1.Value = ((s + 1) * 100 / QSQL.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next
        End If
        Cursor.Current = Cursors.Default
    End Sub
End Class
