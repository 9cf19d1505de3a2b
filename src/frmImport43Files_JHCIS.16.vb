' Pulls labor (delivery) records from a second data source into the local m_labor table. LABOR
' first derives a time window, either from the newest locally imported row or from the two date
' pickers. It then loads the select list, source, update expression and extra clause from
' l_script_43_p1 or l_script_43_p2, depending on ModVariable.vImport43. Each fetched row is
' inserted or replaced by PID and GRAVIDA, with a running count and progress bar on the form.
Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form

    Private Sub LABOR()

        Cursor.Current = Cursors.WaitCursor

        Dim rs, rs1, rs2 As DataSet
        Dim sql, sql2, sql3, sql4, sql5 As String
        Dim ii As Integer = 0
        Dim tmpUpdateTime1 As String = ""
        Dim tmpUpdateTime2 As String = tmpUpdateTime

        ' Rows with FILE_ID '0' are the ones this routine inserts, so this finds the latest
        ' timestamp from a previous import.
        rs = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", "m_labor", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If rs.Tables(0).Rows.Count > 0 Then
            ' Keeps only the first eight characters and restarts at midnight, so that whole day is
            ' fetched again. For example, "20240105143000" becomes "20240105000000".
            tmpUpdateTime1 = rs.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            tmpUpdateTime1 = "00000000000000"
        End If

        sql = ""
        sql2 = ""
        sql3 = ""
        sql4 = ""
        sql5 = ""
        ' Both branches read the same columns; only the script table differs. If no script row
        ' exists, all five strings stay empty.
        If ModVariable.vImport43 = "1" Then
            rs1 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'LABOR' ")
        Else
            rs1 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'LABOR' ")

        End If

        If rs1.Tables(0).Rows.Count > 0 Then
            sql = rs1.Tables(0).Rows(0).Item("SQL1")
            sql2 = rs1.Tables(0).Rows(0).Item("SQl2")
            sql3 = rs1.Tables(0).Rows(0).Item("SQl3")
            sql4 = rs1.Tables(0).Rows(0).Item("SQl4")
            ' sql5 is an SQL expression, not a value. It is placed in the WHERE clause as the
            ' source's update timestamp.
            sql5 = rs1.Tables(0).Rows(0).Item("D_UPDATE")
        End If

        If chkDate.Checked = True Then
            ' Subtracts 543 from the picker's year and pads the end of the range with 999999. For
            ' example, 2566-03-15 gives "20230315000000".
            tmpUpdateTime1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            tmpUpdateTime2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If

        If ModVariable.vImport43 = "1" Then
            ' The window is half-open: it includes the start and excludes the end. Mode "1" leaves
            ' out the SQl4 clause, and the other mode appends it.
            rs = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & sql & " FROM " & sql2 & " WHERE ((" & sql5 & ") >= '" & tmpUpdateTime1 & "' AND (" & sql5 & ") < '" & tmpUpdateTime2 & "')  ")
        Else
            rs = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & sql & " FROM " & sql2 & " WHERE ((" & sql5 & ") >= '" & tmpUpdateTime1 & "' AND (" & sql5 & ") < '" & tmpUpdateTime2 & "') " & sql4 & " ")
        End If

        If rs.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To rs.Tables(0).Rows.Count - 1
                Dim PID, GRAVIDA, D_UPDATE As Object
                PID = rs.Tables(0).Rows(i).Item("PID")
                GRAVIDA = rs.Tables(0).Rows(i).Item("GRAVIDA")
                D_UPDATE = rs.Tables(0).Rows(i).Item("D_UPDATE")
                ' A record is identified by the PID and GRAVIDA pair.
                rs2 = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", " m_labor ", " WHERE PID = '" & SqlText(PID) & "' AND GRAVIDA = '" & SqlText(GRAVIDA) & "' ")
                If rs2.Tables(0).Rows.Count > 0 Then
                    ' Replaces the row only when the incoming D_UPDATE is newer. Equal or older
                    ' rows are left unchanged.
                    If rs2.Tables(0).Rows(0).Item("D_UPDATE") < D_UPDATE Then
                        ' Replacement is a delete followed by an insert, not an update.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_labor ", " WHERE PID = '" & SqlText(PID) & "' AND GRAVIDA = '" & SqlText(GRAVIDA) & "' ")
                        ' Every imported row gets FILE_ID '0', STATUS_AF '2', and the current
                        ' hospital code and user. This makes it count for the next run's starting
                        ' point.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_labor (HOSPCODE,PID,GRAVIDA,LMP,EDC,BDATE,BRESULT,BPLACE,BHOSP,BTYPE,BDOCTOR,LBORN,SBORN,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "'" + ModVariable.vHcode & "','" & SqlText(rs.Tables(0).Rows(i).Item("PID")) & "'," & "'" & SqlText(rs.Tables(0).Rows(i).Item("GRAVIDA")) & "'," & "'" & SqlText(rs.Tables(0).Rows(i).Item("LMP")) & "'," & "'" & SqlText(rs.Tables(0).Rows(i).Item("EDC")) & "'," & "'" & SqlText(rs.Tables(0).Rows(i).Item("BDATE")) & "'," & "'" & SqlText(rs.Tables(0).Rows(i).Item("BRESULT")) & "'," & "'" & SqlText(rs.Tables(0).Rows(i).Item("BPLACE")) & "'," & "'" & SqlText(rs.Tables(0).Rows(i).Item("BHOSP")) & "'," & "'" & SqlText(rs.Tables(0).Rows(i).Item("BTYPE")) & "'," & "'" & SqlText(rs.Tables(0).Rows(i).Item("BDOCTOR")) & "'," & "'" & SqlText(rs.Tables(0).Rows(i).Item("LBORN")) & "'," & "'" & SqlText(rs.Tables(0).Rows(i).Item("SBORN")) & "'," & "'" & SqlText(rs.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & "'" & ModVariable.vUSERID & "'," & "'2'," & "'0' " & "")
                    End If
                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_labor (HOSPCODE,PID,GRAVIDA,LMP,EDC,BDATE,BRESULT,BPLACE,BHOSP,BTYPE,BDOCTOR,LBORN,SBORN,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "'" + ModVariable.vHcode & "','" & SqlText(rs.Tables(0).Rows(i).Item("PID")) & "'," & "'" & SqlText(rs.Tables(0).Rows(i).Item("GRAVIDA")) & "'," & "'" & SqlText(rs.Tables(0).Rows(i).Item("LMP")) & "'," & "'" & SqlText(rs.Tables(0).Rows(i).Item("EDC")) & "'," & "'" & SqlText(rs.Tables(0).Rows(i).Item("BDATE")) & "'," & "'" & SqlText(rs.Tables(0).Rows(i).Item("BRESULT")) & "'," & "'" & SqlText(rs.Tables(0).Rows(i).Item("BPLACE")) & "'," & "'" & SqlText(rs.Tables(0).Rows(i).Item("BHOSP")) & "'," & "'" & SqlText(rs.Tables(0).Rows(i).Item("BTYPE")) & "'," & "'" & SqlText(rs.Tables(0).Rows(i).Item("BDOCTOR")) & "'," & "'" & SqlText(rs.Tables(0).Rows(i).Item("LBORN")) & "'," & "'" & SqlText(rs.Tables(0).Rows(i).Item("SBORN")) & "'," & "'" & SqlText(rs.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & "'" & ModVariable.vUSERID & "'," & "'2'," & "'0' " & "")
                End If
                ' Counts every fetched row, including those skipped because the local copy was not
                ' older.
                ii = ii + 1
                Label8.Text = "นำเข้าได้ " & ii & " รายการ"
                Label8.Refresh()

                ' Converts position to a percentage, reaching 100 on the last row. For example,
                ' row 3 of 8 gives 300/8 = 37.5, and CInt rounds that to 38.
                ProgressBar1.Value = CInt(((i + 1) * 100) / rs.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next
        End If

        Cursor.Current = Cursors.Default

    End Sub

End Class
