' The DEATH routine copies death records from a source database into the local m_death table for a
' time window. It reads the query pieces (column list, source table, extra conditions, timestamp
' expression) from a script table picked by vImport43. The window starts at the newest previously
' imported D_UPDATE, or comes from two date pickers. Each source row is then upserted by PID, and
' a local row is replaced only when the source copy is newer. tmpUpdateTime, vImport43, vHcode and
' vUSERID are read here but set elsewhere, and Label8 and ProgressBar1 report progress while rows
' are written.
Imports ThaiIDCard
Imports System
Imports System.IO.Compression
Imports ZipForge2003

Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form

    Private Sub DEATH()
        Cursor.Current = Cursors.WaitCursor

        Dim s, s1, ss As DataSet
        Dim i As Integer
        Dim cou As Integer = 0


        Dim pName As String
        pName = ""
        Dim vUpdate As String


        vUpdate = tmpUpdateTime

        ' The lower bound comes from the newest m_death row with FILE_ID '0', which is the value
        ' every insert below writes. Only its first eight characters, the day part, are kept and
        ' "000000" is appended, so the next run starts at midnight of that day and re-reads the
        ' rest of it; the D_UPDATE check in the loop stops those repeats from duplicating data.
        ss = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", "m_death", "  WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If ss.Tables(0).Rows.Count > 0 Then
            pName = ss.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            ' With no earlier import, a bound of fourteen zeros sorts below any timestamp string,
            ' so everything under the upper bound qualifies.
            pName = "00000000000000"
        End If


        Dim selcol As String = ""
        Dim stable As String = ""
        Dim sCondition As String = ""
        Dim sCondition2 As String = ""

        Dim vdxupdate As String = ""

        ' Mode "1" takes its script from l_script_43_p1 and uses only the window as its filter.
        ' Any other value uses l_script_43_p2 and also wraps its SQl3 and SQl4 fragments around
        ' the window.
        If vImport43 = "1" Then
            s1 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'DEATH' ")
        Else
            s1 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'DEATH' ")
        End If
        If s1.Tables(0).Rows.Count > 0 Then
            selcol = s1.Tables(0).Rows(0).Item("SQL1")
            stable = s1.Tables(0).Rows(0).Item("SQl2")
            sCondition = s1.Tables(0).Rows(0).Item("SQl3")
            sCondition2 = s1.Tables(0).Rows(0).Item("SQl4")
            ' vdxupdate is an SQL expression, not a value. It is placed in parentheses in the
            ' WHERE clause and yields the timestamp compared against the window.
            vdxupdate = s1.Tables(0).Rows(0).Item("D_UPDATE")
        End If
        If chkDate.Checked = True Then
            ' When chkDate is ticked, both bounds are overridden. 543 is subtracted from the
            ' formatted four-digit year, which is the Buddhist-era offset, so year Y becomes Y
            ' minus 543. The start gets "000000" and the end gets "999999", so any time on the end
            ' day still sorts below the exclusive upper bound.
            pName = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            vUpdate = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If

        If vImport43 = "1" Then
            ' The window is half-open: at least pName and below vUpdate. Both are compared as
            ' strings against the fourteen-character timestamps.
            s = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & selcol & " FROM " & stable & " WHERE  ((" & vdxupdate & ") >= '" & pName & "' AND (" & vdxupdate & ") < '" & vUpdate & "')  ")
        Else
            s = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & selcol & " FROM " & stable & " WHERE " & sCondition & " AND  ((" & vdxupdate & ") >= '" & pName & "' AND (" & vdxupdate & ") < '" & vUpdate & "') " & sCondition2 & "  ")

        End If

        If s.Tables(0).Rows.Count > 0 Then
            Dim pid As Object
            Dim stDate As Object
            Dim Update_m_table As DataSet
            For i = 0 To s.Tables(0).Rows.Count - 1

                pid = s.Tables(0).Rows(i).Item("PID")
                stDate = s.Tables(0).Rows(i).Item("D_UPDATE")
                ' PID is treated as the key of m_death, and only the first matching row is
                ' examined.
                Update_m_table = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", " m_death ", " WHERE PID = '" & pid & "' ")
                If Update_m_table.Tables(0).Rows.Count > 0 Then

                    ' A source row whose D_UPDATE is equal to or older than the local one is
                    ' skipped. It is still counted in cou below.
                    If Update_m_table.Tables(0).Rows(0).Item("D_UPDATE") < stDate Then

                        ' The record is replaced by a delete followed by an insert. Source fields
                        ' are copied as they are, while HOSPCODE comes from vHcode, USER_REC from
                        ' vUSERID, STATUS_AF is '2' and FILE_ID is '0'. The FILE_ID value is what
                        ' the starting-bound query at the top looks for.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_death ", " WHERE PID = '" & pid & "'  ")
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_death (HOSPCODE,PID,HOSPDEATH,AN,SEQ,DDEATH,CDEATH_A,CDEATH_B,CDEATH_C,CDEATH_D,ODISEASE,CDEATH,PREGDEATH,PDEATH,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                                                          "'" & vHcode & "','" & s.Tables(0).Rows(i).Item("PID") & "'," & _
                                                                          "'" & s.Tables(0).Rows(i).Item("HOSPDEATH") & "'," & _
                                                                          "'" & s.Tables(0).Rows(i).Item("AN") & "'," & _
                                                                          "'" & s.Tables(0).Rows(i).Item("SEQ") & "'," & _
                                                                          "'" & s.Tables(0).Rows(i).Item("DDEATH") & "'," & _
                                                                          "'" & s.Tables(0).Rows(i).Item("CDEATH_A") & "'," & _
                                                                          "'" & s.Tables(0).Rows(i).Item("CDEATH_B") & "'," & _
                                                                          "'" & s.Tables(0).Rows(i).Item("CDEATH_C") & "'," & _
                                                                          "'" & s.Tables(0).Rows(i).Item("CDEATH_D") & "'," & _
                                                                          "'" & s.Tables(0).Rows(i).Item("ODISEASE") & "'," & _
                                                                          "'" & s.Tables(0).Rows(i).Item("CDEATH") & "'," & _
                                                                          "'" & s.Tables(0).Rows(i).Item("PREGDEATH") & "'," & _
                                                                          "'" & s.Tables(0).Rows(i).Item("PDEATH") & "'," & _
                                                                          "'" & s.Tables(0).Rows(i).Item("PROVIDER") & "'," & _
                                                                          "'" & s.Tables(0).Rows(i).Item("D_UPDATE") & "'," & _
                                                                          "'" & vUSERID & "'," & _
                                                                          "'2'," & _
                                                                          "'0' " & _
                                                                          "")

                    End If

                Else

                    ' No local row exists for this PID, so the source row is inserted with the
                    ' same column mapping as the replace branch.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_death (HOSPCODE,PID,HOSPDEATH,AN,SEQ,DDEATH,CDEATH_A,CDEATH_B,CDEATH_C,CDEATH_D,ODISEASE,CDEATH,PREGDEATH,PDEATH,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                                                          "'" & vHcode & "','" & s.Tables(0).Rows(i).Item("PID") & "'," & _
                                                                          "'" & s.Tables(0).Rows(i).Item("HOSPDEATH") & "'," & _
                                                                          "'" & s.Tables(0).Rows(i).Item("AN") & "'," & _
                                                                          "'" & s.Tables(0).Rows(i).Item("SEQ") & "'," & _
                                                                          "'" & s.Tables(0).Rows(i).Item("DDEATH") & "'," & _
                                                                          "'" & s.Tables(0).Rows(i).Item("CDEATH_A") & "'," & _
                                                                          "'" & s.Tables(0).Rows(i).Item("CDEATH_B") & "'," & _
                                                                          "'" & s.Tables(0).Rows(i).Item("CDEATH_C") & "'," & _
                                                                          "'" & s.Tables(0).Rows(i).Item("CDEATH_D") & "'," & _
                                                                          "'" & s.Tables(0).Rows(i).Item("ODISEASE") & "'," & _
                                                                          "'" & s.Tables(0).Rows(i).Item("CDEATH") & "'," & _
                                                                          "'" & s.Tables(0).Rows(i).Item("PREGDEATH") & "'," & _
                                                                          "'" & s.Tables(0).Rows(i).Item("PDEATH") & "'," & _
                                                                          "'" & s.Tables(0).Rows(i).Item("PROVIDER") & "'," & _
                                                                          "'" & s.Tables(0).Rows(i).Item("D_UPDATE") & "'," & _
                                                                          "'" & vUSERID & "'," & _
                                                                          "'2'," & _
                                                                          "'0' " & _
                                                                          "")

                End If

                ' cou counts every processed source row, including rows skipped because the local
                ' copy was as new or newer.
                cou = cou + 1
                Label8.Text = "นำเข้าได้ " & cou & " รายการ"
                ' The loop runs on the UI thread, so Refresh forces the label and bar to repaint
                ' before the next row.
                Label8.Refresh()
                ' Percent done: for the 3rd of 8 rows, (2+1)*100/8 = 37.5. Assigning that to the
                ' Integer Value rounds it to 38, and the last row gives exactly 100.
                ProgressBar1.Value = ((i + 1) * 100) / (s.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next i


        End If

        ' The wait cursor set at entry is restored only after all rows are written.
        Cursor.Current = Cursors.Default
    End Sub


End Class
