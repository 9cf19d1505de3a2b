' Copies insurance-card rows from a source database into the local m_card table, keyed by PID. The
' CARD routine first picks a start timestamp from the newest m_card row tagged FILE_ID '0'. It
' then loads the select list, source table, filter and timestamp expression from a stored script
' row, and runs the built query through the second business layer. Each returned row is inserted,
' replaces an older local copy, or is skipped. The progress label and bar are updated as each row
' is handled.
Imports ICSharpCode.SharpZipLib
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core

Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form

    '*******************************************************************************************************************
    '***************************************************นำเข้าข้อมูล***************************************************
    Private Sub CARD()

        Cursor.Current = Cursors.WaitCursor

        Dim dtQ, dtQ1 As DataSet
        Dim fullfeild As String
        Dim fulltable As String
        Dim wherestr As String
        Dim colmax As String

        Dim intNewDTU As Integer = 0
        Dim TMPLASTUPDATE As String = ""
        ' Upper bound of the import window when no date range is chosen.
        Dim T_TMPLASTUPDATE As String = tmpUpdateTime

        Dim dtQMAX As DataSet

        Dim j As Integer
        ' Escapes backslashes and doubles single quotes so a value can sit inside a quoted SQL
        ' literal; appending an empty string turns a missing value into text first.
        Dim sqlText As Func(Of Object, String) = Function(v) Replace(Replace(CStr(v & ""), "\", "\\"), "'", "''")

        '--เทียบตามเดือนปี
        dtQMAX = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_card ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If dtQMAX.Tables(0).Rows.Count > 0 Then
            ' Keeps only the first eight characters (the day part) and zeroes the time, so the
            ' whole day of the last import is read again; for example 12345678901234 becomes
            ' 12345678000000.
            TMPLASTUPDATE = dtQMAX.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            ' With no earlier import the lower bound is all zeros, so every source row at or after
            ' it qualifies.
            TMPLASTUPDATE = "00000000000000"
        End If

        fullfeild = ""
        fulltable = ""
        wherestr = ""
        colmax = ""

        '---นำเข้า
        If vImport43 = "1" Then
            dtQ = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'CARD' ")
        Else
            dtQ = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'CARD' ")
        End If

        If dtQ.Tables(0).Rows.Count > 0 Then
            fullfeild = dtQ.Tables(0).Rows(0)("SQL1")
            fulltable = dtQ.Tables(0).Rows(0)("SQl2")
            wherestr = dtQ.Tables(0).Rows(0)("SQl3")
            ' The script's D_UPDATE column holds the source expression compared against the
            ' window, not a timestamp of its own.
            colmax = dtQ.Tables(0).Rows(0)("D_UPDATE")

        End If

        If chkDate.Checked = True Then '--เลือกนำเข้าเป็นช่วง
            ' The pickers give Buddhist-era years, so 543 is subtracted to get the Gregorian year;
            ' a picker year of 2600 becomes 2057. The end bound gets 999999 as its time so the
            ' strict less-than below still takes in the whole last day.
            TMPLASTUPDATE = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            T_TMPLASTUPDATE = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If

        If vImport43 = "1" Then
            ' Only the p1 script adds its stored filter ahead of the date window; the p2 branch
            ' filters on the window alone.
            dtQ1 = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & fullfeild & " FROM " & fulltable & " WHERE " & wherestr & " AND ((" & colmax & ") >= '" & TMPLASTUPDATE & "' AND (" & colmax & ") < '" & T_TMPLASTUPDATE & "')  ")

        Else
            dtQ1 = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & fullfeild & " FROM " & fulltable & " WHERE ((" & colmax & ") >= '" & TMPLASTUPDATE & "' AND (" & colmax & ") < '" & T_TMPLASTUPDATE & "')  ")
        End If

        If dtQ1.Tables(0).Rows.Count > 0 Then


            For j = 0 To dtQ1.Tables(0).Rows.Count - 1

                Dim pid As Object = dtQ1.Tables(0).Rows(j)("PID")
                Dim d_update As Object = dtQ1.Tables(0).Rows(j)("D_UPDATE")

                Dim obj As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", "m_card", " WHERE PID = '" & sqlText(pid) & "' ")
                If obj.Tables(0).Rows.Count > 0 Then
                    ' A local row is replaced only when its D_UPDATE is older than the source's;
                    ' equal or newer local rows are left as they are.
                    If obj.Tables(0).Rows(0)("D_UPDATE") < d_update Then
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_card", " WHERE PID = '" & sqlText(pid) & "' ")
                        ' New rows are written with STATUS_AF '2' and FILE_ID '0', and FILE_ID '0'
                        ' is what the next run reads to choose its start timestamp.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_card (HOSPCODE,PID,INSTYPE_OLD,INSTYPE_NEW,INSID,STARTDATE,EXPIREDATE,MAIN,SUB,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "'" & ModVariable.vHcode & "','" & sqlText(dtQ1.Tables(0).Rows(j)("PID")) & "'," & "'" & sqlText(dtQ1.Tables(0).Rows(j)("INSTYPE_OLD")) & "'," & "'" & sqlText(dtQ1.Tables(0).Rows(j)("INSTYPE_NEW")) & "'," & "'" & sqlText(dtQ1.Tables(0).Rows(j)("INSID")) & "'," & "'" & sqlText(dtQ1.Tables(0).Rows(j)("STARTDATE")) & "'," & "'" & sqlText(dtQ1.Tables(0).Rows(j)("EXPIREDATE")) & "'," & "'" & sqlText(dtQ1.Tables(0).Rows(j)("MAIN")) & "'," & "'" & sqlText(dtQ1.Tables(0).Rows(j)("SUB")) & "'," & "'" & sqlText(dtQ1.Tables(0).Rows(j)("D_UPDATE")) & "'," & "'" & vUSERID & "'," & "'2'," & "'0' " & "")
                    End If
                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_card (HOSPCODE,PID,INSTYPE_OLD,INSTYPE_NEW,INSID,STARTDATE,EXPIREDATE,MAIN,SUB,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "'" & ModVariable.vHcode & "','" & sqlText(dtQ1.Tables(0).Rows(j)("PID")) & "'," & "'" & sqlText(dtQ1.Tables(0).Rows(j)("INSTYPE_OLD")) & "'," & "'" & sqlText(dtQ1.Tables(0).Rows(j)("INSTYPE_NEW")) & "'," & "'" & sqlText(dtQ1.Tables(0).Rows(j)("INSID")) & "'," & "'" & sqlText(dtQ1.Tables(0).Rows(j)("STARTDATE")) & "'," & "'" & sqlText(dtQ1.Tables(0).Rows(j)("EXPIREDATE")) & "'," & "'" & sqlText(dtQ1.Tables(0).Rows(j)("MAIN")) & "'," & "'" & sqlText(dtQ1.Tables(0).Rows(j)("SUB")) & "'," & "'" & sqlText(dtQ1.Tables(0).Rows(j)("D_UPDATE")) & "'," & "'" & vUSERID & "'," & "'2'," & "'0' " & "")

                End If

                ' The count goes up for every source row, skipped ones included.
                intNewDTU = intNewDTU + 1
                Label8.Text = "นำเข้าได้ " & intNewDTU & " รายการ"
                Label8.Refresh()
                ' The row number is scaled to a percentage; for row 1 of 3 the result is 33.33,
                ' which becomes 33 in the bar, and the last row always gives 100.
                ProgressBar1.Value = ((j + 1) * 100) / dtQ1.Tables(0).Rows.Count
                ProgressBar1.Refresh()

            Next '------------------------------------------------------------------------------------------------------------------
        End If


        Cursor.Current = Cursors.Default
    End Sub
    '-----------------------------------------------------------------------------


End Class
