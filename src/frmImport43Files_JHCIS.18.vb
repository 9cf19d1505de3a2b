' Copies family-planning records for women from a source database into the local m_women table
' over a window of update times. WOMEN reads the latest local import time and a stored SELECT
' script, and may override the window with the picked dates. It then loads matching source rows
' and inserts each new PID or replaces an existing one only when the source row is newer.
' WomenSqlValue escapes every value placed into the generated SQL.
Imports FenvaTro.ClsBusiness2
Imports MySql.Data.MySqlClient

Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns the value into text (Nothing becomes an empty string) and escapes it so it can sit
    ''' inside a single-quoted SQL literal.
    ''' </summary>
    Private Function WomenSqlValue(ByVal value As Object) As String
        Return MySqlHelper.EscapeString(value & "")
    End Function

    Private Sub WOMEN()
        Cursor.Current = Cursors.WaitCursor
        Dim Dsql As String

        Dim Dsql1 As DataSet
        Dim Dw As DataSet

        Dim SqlS As String
        Dim SqlF As String
        Dim SqlW As String
        Dim SqlU As String
        Dim cLoop As Integer = 0
        Dim vD_UPDATE1 As String = ""
        Dim vD_UPDATE2 As String = tmpUpdateTime

        ' Only rows with FILE_ID '0' count here, which are the rows this method inserts, so each
        ' run starts from the day of the previous import's newest record.
        Dw = Lc_Business.SELECT_TABLE("D_UPDATE", " m_women ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If Dw.Tables(0).Rows.Count > 0 Then
            ' Keeps the date part and resets the time, e.g. 20240315123045 becomes 20240315000000.
            vD_UPDATE1 = Dw.Tables(0).Rows(0).Item("D_UPDATE").ToString().Substring(0, 8) & "000000"
        Else
            vD_UPDATE1 = "00000000000000"
        End If

        SqlS = ""
        SqlF = ""
        SqlW = ""
        SqlU = ""

        ' The vImport43 flag picks which script table supplies the select list, source, filter and
        ' update-time expression for WOMEN.
        If vImport43 = "1" Then
            Dsql1 = Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'WOMEN' ")
        Else
            Dsql1 = Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'WOMEN' ")
        End If

        If Dsql1.Tables(0).Rows.Count > 0 Then
            SqlS = CStr(Dsql1.Tables(0).Rows(0).Item("SQL1"))
            SqlF = CStr(Dsql1.Tables(0).Rows(0).Item("SQl2"))
            SqlW = CStr(Dsql1.Tables(0).Rows(0).Item("SQl3"))
            SqlU = CStr(Dsql1.Tables(0).Rows(0).Item("D_UPDATE"))
        End If

        If chkDate.Checked = True Then
            ' Subtracts 543 from the picker year and rebuilds the 14-digit string, e.g. 25670315
            ' becomes 20240315000000; the end date gets 999999 so the whole last day passes the
            ' strict less-than test.
            vD_UPDATE1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            vD_UPDATE2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If

        ' The bounds are compared as strings, so the half-open window only works when both sides
        ' use the same 14-digit form.
        Dsql = "" : Dsql = " SELECT " & SqlS & " FROM " & SqlF & " WHERE " & SqlW & " AND ((" & SqlU & ") >= '" & vD_UPDATE1 & "'" & " AND (" & SqlU & ") < '" & vD_UPDATE2 & "')  "
        ' Reads from the source through Lc_Business2, while m_women is read and written through
        ' Lc_Business and Lc_BusinessEntity.
        Dsql1 = Lc_Business2.SELECT_SQL(Dsql)

        If Dsql1.Tables(0).Rows.Count > 0 Then
            Dim vPID As Object
            Dim vD_UPDATE As Object
            For i As Integer = 0 To Dsql1.Tables(0).Rows.Count - 1
                vPID = Dsql1.Tables(0).Rows(i).Item("PID")
                vD_UPDATE = Dsql1.Tables(0).Rows(i).Item("D_UPDATE")
                Dw = Lc_Business.SELECT_TABLE("PID,D_UPDATE", "m_women", " WHERE PID = '" & WomenSqlValue(vPID) & "' ")
                If Dw.Tables(0).Rows.Count > 0 Then
                    ' An equal or newer local row is left untouched and only counted.
                    If Dw.Tables(0).Rows(0).Item("D_UPDATE") < vD_UPDATE Then
                        ' Replaces the row by deleting and reinserting it, with STATUS_AF '2' and
                        ' FILE_ID '0'.
                        Lc_BusinessEntity.Delete_table("m_women", " WHERE PID = '" & WomenSqlValue(vPID) & "' ")
                        Lc_BusinessEntity.Insertm_table("m_women (HOSPCODE,PID,FPTYPE,NOFPCAUSE,TOTALSON,NUMBERSON,ABORTION,STILLBIRTH,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "'" & WomenSqlValue(vHcode) & "','" & WomenSqlValue(Dsql1.Tables(0).Rows(i).Item("PID")) & "'," & "'" & WomenSqlValue(Dsql1.Tables(0).Rows(i).Item("FPTYPE")) & "'," & "'" & WomenSqlValue(Dsql1.Tables(0).Rows(i).Item("NOFPCAUSE")) & "'," & "'" & WomenSqlValue(Dsql1.Tables(0).Rows(i).Item("TOTALSON")) & "'," & "'" & WomenSqlValue(Dsql1.Tables(0).Rows(i).Item("NUMBERSON")) & "'," & "'" & WomenSqlValue(Dsql1.Tables(0).Rows(i).Item("ABORTION")) & "'," & "'" & WomenSqlValue(Dsql1.Tables(0).Rows(i).Item("STILLBIRTH")) & "'," & "'" & WomenSqlValue(Dsql1.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & "'" & WomenSqlValue(vUSERID) & "'," & "'2'," & "'0' " & "")
                    End If
                Else
                    Lc_BusinessEntity.Insertm_table("m_women (HOSPCODE,PID,FPTYPE,NOFPCAUSE,TOTALSON,NUMBERSON,ABORTION,STILLBIRTH,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "'" & WomenSqlValue(vHcode) & "','" & WomenSqlValue(Dsql1.Tables(0).Rows(i).Item("PID")) & "'," & "'" & WomenSqlValue(Dsql1.Tables(0).Rows(i).Item("FPTYPE")) & "'," & "'" & WomenSqlValue(Dsql1.Tables(0).Rows(i).Item("NOFPCAUSE")) & "'," & "'" & WomenSqlValue(Dsql1.Tables(0).Rows(i).Item("TOTALSON")) & "'," & "'" & WomenSqlValue(Dsql1.Tables(0).Rows(i).Item("NUMBERSON")) & "'," & "'" & WomenSqlValue(Dsql1.Tables(0).Rows(i).Item("ABORTION")) & "'," & "'" & WomenSqlValue(Dsql1.Tables(0).Rows(i).Item("STILLBIRTH")) & "'," & "'" & WomenSqlValue(Dsql1.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & "'" & WomenSqlValue(vUSERID) & "'," & "'2'," & "'0' " & "")
                End If

                cLoop = cLoop + 1
                Label8.Text = "นำเข้าได้ " & cLoop & " รายการ" : Label8.Refresh()
                ' For example, the 3rd of 4 rows gives 100*3/4 = 75.
                ProgressBar1.Value = CInt((100 * (i + 1)) / (Dsql1.Tables(0).Rows.Count)) : ProgressBar1.Refresh()

            Next
        End If
        Cursor.Current = Cursors.Default
    End Sub

End Class
