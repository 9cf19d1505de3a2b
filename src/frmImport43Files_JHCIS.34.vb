' Pulls dental records from an external source database into the local m_dental table, importing
' only rows whose update stamp falls within a time window. The query itself is not fixed: its
' column list, FROM clause, extra filter, trailing clause and update-stamp expression are read
' from a script table, chosen by vImport43. Each source row is matched to a local row by SEQ and
' PID. It is inserted if no local row exists, or replaces the local row when the source stamp is
' newer. A label and progress bar on the form report the running count.
Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form

    Private Sub DENTAL()
        '====DENTAL

        Cursor.Current = Cursors.WaitCursor

        Dim Rs42 As DataSet
        Dim SQL1 As String, SQL2 As String, SQL3 As String, SQL4 As String, c_d_update As String
        Dim cnt As Integer = 0, maxD_Update As String = ""
        ' A local copy of the form's upper bound, so the date-picker override below does not
        ' change the form field.
        Dim tmpUpdateTime As String = Me.tmpUpdateTime

        Dim Rs4 As DataSet
        Dim Rs As DataSet
        ' Only rows with FILE_ID '0' set the starting point; those are the rows this import writes
        ' (see the insert values). The newest stamp becomes the lower bound of the next run.
        Rs4 = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_dental ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If Rs4.Tables(0).Rows.Count > 0 Then
            ' Keeps the first eight characters (the day part) and zeroes the time, so the last
            ' imported day is read again in full. Rows already stored are filtered out by the
            ' stamp comparison in the loop.
            maxD_Update = Rs4.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            ' With no earlier import, a lower bound of fourteen zeros lets any source stamp at or
            ' after it qualify.
            maxD_Update = "00000000000000"
        End If

        SQL1 = "" : SQL2 = "" : SQL3 = "" : SQL4 = "" : c_d_update = ""

        ' Script set p1 carries a filter in SQL3 that is added to the WHERE clause. Set p2 is read
        ' the same way, but its SQL3 goes unused in the query below.
        If vImport43 = "1" Then
            Rs42 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'DENTAL' ")
        Else
            Rs42 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'DENTAL' ")
        End If
        ' With no script row, all five fragments stay as the empty strings set above.
        If Rs42.Tables(0).Rows.Count > 0 Then
            SQL1 = Rs42.Tables(0).Rows(0).Item("SQL1")
            SQL2 = Rs42.Tables(0).Rows(0).Item("SQl2")
            SQL3 = Rs42.Tables(0).Rows(0).Item("SQl3")
            SQL4 = Rs42.Tables(0).Rows(0).Item("SQl4")
            c_d_update = Rs42.Tables(0).Rows(0).Item("D_UPDATE")
        End If
        ' A ticked chkDate replaces both bounds with the picked days. The picker's four-digit year
        ' minus 543 is joined to its month and day.
        If chkDate.Checked = True Then
            maxD_Update = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            ' The suffix "999999" is larger than any six-digit hhmmss value. The strict less-than
            ' below therefore still admits every time on the end day.
            tmpUpdateTime = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If

        If vImport43 = "1" Then
            ' The window is half-open: at or after the lower bound and before the upper bound.
            ' c_d_update is the source expression compared against it, and SQL4 is appended after
            ' the WHERE clause.
            Rs = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & SQL1 & " FROM " & SQL2 & " WHERE " & SQL3 & " AND ((" & c_d_update & ") >= '" & maxD_Update & "' AND (" & c_d_update & ") < '" & tmpUpdateTime & "') " & SQL4 & "  ")
        Else

            Rs = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & SQL1 & " FROM " & SQL2 & " WHERE ((" & c_d_update & ") >= '" & maxD_Update & "' AND (" & c_d_update & ") < '" & tmpUpdateTime & "') " & SQL4 & "  ")
        End If
        If Rs.Tables(0).Rows.Count > 0 Then

            Dim i As Integer

            For i = 0 To Rs.Tables(0).Rows.Count - 1
                Dim c_SEQ, c_PID, c_D_UPDATE2
                ' The source query must return SEQ, PID, D_UPDATE and every column named in the
                ' inserts, or the Item lookups fail.
                c_SEQ = Rs.Tables(0).Rows(i).Item("SEQ")
                c_PID = Rs.Tables(0).Rows(i).Item("PID")
                c_D_UPDATE2 = Rs.Tables(0).Rows(i).Item("D_UPDATE")

                ' SEQ plus PID is the key used to match a local row to a source row.
                Dim Rs2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", "m_dental", " WHERE SEQ = '" & c_SEQ & "' AND PID = '" & c_PID & "' ")
                If Rs2.Tables(0).Rows.Count > 0 Then
                    ' A local row with a stamp equal to or newer than the source row is left
                    ' untouched. Only an older one is deleted and rewritten from the source
                    ' values.
                    If Rs2.Tables(0).Rows(0).Item("D_UPDATE") < c_D_UPDATE2 Then
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_dental", " WHERE SEQ = '" & c_SEQ & "' AND PID = '" & c_PID & "' ")
                        ' Source columns PERMANENT_PERMANENT, PERMANENT_PROSTHESIS and
                        ' PROSTHESIS_PROSTHESIS go into the target columns named PERMANENT_PERMA,
                        ' PERMANENT_PROST and PROSTHESIS_PROST. STATUS_AF is written as '2' and
                        ' FILE_ID as '0'.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_dental (HOSPCODE,PID,SEQ,DATE_SERV,DENTTYPE,SERVPLACE,PTEETH,PCARIES,PFILLING,PEXTRACT,DTEETH,DCARIES,DFILLING,DEXTRACT,NEED_FLUORIDE,NEED_SCALING,NEED_SEALANT,NEED_PFILLING,NEED_DFILLING,NEED_PEXTRACT,NEED_DEXTRACT,NPROSTHESIS,PERMANENT_PERMA,PERMANENT_PROST,PROSTHESIS_PROST,GUM,SCHOOLTYPE,CLASS,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "'" & vHcode & "','" & Rs.Tables(0).Rows(i).Item("PID") & "'," & "'" & Rs.Tables(0).Rows(i).Item("SEQ") & "'," & "'" & Rs.Tables(0).Rows(i).Item("DATE_SERV") & "'," & "'" & Rs.Tables(0).Rows(i).Item("DENTTYPE") & "'," & "'" & Rs.Tables(0).Rows(i).Item("SERVPLACE") & "'," & "'" & Rs.Tables(0).Rows(i).Item("PTEETH") & "'," & "'" & Rs.Tables(0).Rows(i).Item("PCARIES") & "'," & "'" & Rs.Tables(0).Rows(i).Item("PFILLING") & "'," & "'" & Rs.Tables(0).Rows(i).Item("PEXTRACT") & "'," & "'" & Rs.Tables(0).Rows(i).Item("DTEETH") & "'," & "'" & Rs.Tables(0).Rows(i).Item("DCARIES") & "'," & "'" & Rs.Tables(0).Rows(i).Item("DFILLING") & "'," & "'" & Rs.Tables(0).Rows(i).Item("DEXTRACT") & "'," & "'" & Rs.Tables(0).Rows(i).Item("NEED_FLUORIDE") & "'," & "'" & Rs.Tables(0).Rows(i).Item("NEED_SCALING") & "'," & "'" & Rs.Tables(0).Rows(i).Item("NEED_SEALANT") & "'," & "'" & Rs.Tables(0).Rows(i).Item("NEED_PFILLING") & "'," & "'" & Rs.Tables(0).Rows(i).Item("NEED_DFILLING") & "'," & "'" & Rs.Tables(0).Rows(i).Item("NEED_PEXTRACT") & "'," & "'" & Rs.Tables(0).Rows(i).Item("NEED_DEXTRACT") & "'," & "'" & Rs.Tables(0).Rows(i).Item("NPROSTHESIS") & "'," & "'" & Rs.Tables(0).Rows(i).Item("PERMANENT_PERMANENT") & "'," & "'" & Rs.Tables(0).Rows(i).Item("PERMANENT_PROSTHESIS") & "'," & "'" & Rs.Tables(0).Rows(i).Item("PROSTHESIS_PROSTHESIS") & "'," & "'" & Rs.Tables(0).Rows(i).Item("GUM") & "'," & "'" & Rs.Tables(0).Rows(i).Item("SCHOOLTYPE") & "'," & "'" & Rs.Tables(0).Rows(i).Item("CLASS") & "'," & "'" & Rs.Tables(0).Rows(i).Item("PROVIDER") & "'," & "'" & Rs.Tables(0).Rows(i).Item("D_UPDATE") & "'," & "'" & vUSERID & "'," & "'2'," & "'0' " & "")
                    End If
                Else
                    ' Same column mapping and fixed values as the replacement insert, used when no
                    ' local row has this SEQ and PID.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_dental (HOSPCODE,PID,SEQ,DATE_SERV,DENTTYPE,SERVPLACE,PTEETH,PCARIES,PFILLING,PEXTRACT,DTEETH,DCARIES,DFILLING,DEXTRACT,NEED_FLUORIDE,NEED_SCALING,NEED_SEALANT,NEED_PFILLING,NEED_DFILLING,NEED_PEXTRACT,NEED_DEXTRACT,NPROSTHESIS,PERMANENT_PERMA,PERMANENT_PROST,PROSTHESIS_PROST,GUM,SCHOOLTYPE,CLASS,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "'" & vHcode & "','" & Rs.Tables(0).Rows(i).Item("PID") & "'," & "'" & Rs.Tables(0).Rows(i).Item("SEQ") & "'," & "'" & Rs.Tables(0).Rows(i).Item("DATE_SERV") & "'," & "'" & Rs.Tables(0).Rows(i).Item("DENTTYPE") & "'," & "'" & Rs.Tables(0).Rows(i).Item("SERVPLACE") & "'," & "'" & Rs.Tables(0).Rows(i).Item("PTEETH") & "'," & "'" & Rs.Tables(0).Rows(i).Item("PCARIES") & "'," & "'" & Rs.Tables(0).Rows(i).Item("PFILLING") & "'," & "'" & Rs.Tables(0).Rows(i).Item("PEXTRACT") & "'," & "'" & Rs.Tables(0).Rows(i).Item("DTEETH") & "'," & "'" & Rs.Tables(0).Rows(i).Item("DCARIES") & "'," & "'" & Rs.Tables(0).Rows(i).Item("DFILLING") & "'," & "'" & Rs.Tables(0).Rows(i).Item("DEXTRACT") & "'," & "'" & Rs.Tables(0).Rows(i).Item("NEED_FLUORIDE") & "'," & "'" & Rs.Tables(0).Rows(i).Item("NEED_SCALING") & "'," & "'" & Rs.Tables(0).Rows(i).Item("NEED_SEALANT") & "'," & "'" & Rs.Tables(0).Rows(i).Item("NEED_PFILLING") & "'," & "'" & Rs.Tables(0).Rows(i).Item("NEED_DFILLING") & "'," & "'" & Rs.Tables(0).Rows(i).Item("NEED_PEXTRACT") & "'," & "'" & Rs.Tables(0).Rows(i).Item("NEED_DEXTRACT") & "'," & "'" & Rs.Tables(0).Rows(i).Item("NPROSTHESIS") & "'," & "'" & Rs.Tables(0).Rows(i).Item("PERMANENT_PERMANENT") & "'," & "'" & Rs.Tables(0).Rows(i).Item("PERMANENT_PROSTHESIS") & "'," & "'" & Rs.Tables(0).Rows(i).Item("PROSTHESIS_PROSTHESIS") & "'," & "'" & Rs.Tables(0).Rows(i).Item("GUM") & "'," & "'" & Rs.Tables(0).Rows(i).Item("SCHOOLTYPE") & "'," & "'" & Rs.Tables(0).Rows(i).Item("CLASS") & "'," & "'" & Rs.Tables(0).Rows(i).Item("PROVIDER") & "'," & "'" & Rs.Tables(0).Rows(i).Item("D_UPDATE") & "'," & "'" & vUSERID & "'," & "'2'," & "'0' " & "")
                End If
                ' Counts every source row visited, including the ones skipped because the local
                ' copy was not older.
                cnt += 1
                Label8.Text = "นำเข้าได้ " & cnt & " รายการ"
                Label8.Refresh()
                ' Percentage of rows done; for example, with 4 rows, the first pass sets 25 and
                ' the last sets 100.
                ProgressBar1.Value = CInt(((i + 1) * 100) / Rs.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next
        End If

        Cursor.Current = Cursors.Default
    End Sub

End Class
