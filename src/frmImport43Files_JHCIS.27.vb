' Copies nutrition records from a second data source into the local m_nutrition table. NUTRITION
' first finds a lower time bound from the newest m_nutrition row this import wrote. It then loads
' a stored query script and runs it for rows in a time window. Each fetched row is inserted, or
' replaces the local row with the same PID and DATE_SERV when its D_UPDATE is newer. SqlText
' escapes every source value placed inside the quoted SQL literals.
Imports System.Data.OleDb
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Printing
Imports System.Security
Imports System.Security.Cryptography
Imports MySql.Data.MySqlClient
Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns Nothing or DBNull into an empty string, and escapes any other value with MySqlHelper
    ''' so it can sit between single quotes.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse value Is DBNull.Value Then
            Return ""
        End If
        Return MySqlHelper.EscapeString(CStr(value))
    End Function

    Private Sub NUTRITION(ByVal Str As String)

        Cursor.Current = Cursors.WaitCursor

        Dim Dt1, Dt2, D2 As DataSet
        Dim SQL, tmpWhere, TableName, tmpField, tmpD_Update As String
        Dim tmpCount As Integer = 0
        Dim FileID As String
        Dim tmpWhere2 As String = ""
        ' The upper bound of the window defaults to tmpUpdateTime unless a manual date range is
        ' chosen below.
        Dim tmpD_Update2 As String = tmpUpdateTime


        ' Inserted rows carry FILE_ID '0' and IMPORT_TYPE equal to FileID, so this query finds the
        ' last row written by this same import. When vImport43 is "1", the type is ignored.
        ' Otherwise Str "1" or "2" picks that type, and any other value picks type 3.
        If ModVariable.vImport43 = "1" Then
            D2 = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_nutrition ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        Else
            If Str = "1" Then
                D2 = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_nutrition ", " WHERE IFNULL(FILE_ID,'') = '0' AND IMPORT_TYPE = '1' ORDER BY D_UPDATE DESC LIMIT 1 ")
            ElseIf Str = "2" Then
                D2 = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_nutrition ", " WHERE IFNULL(FILE_ID,'') = '0' AND IMPORT_TYPE = '2' ORDER BY D_UPDATE DESC LIMIT 1 ")
            Else
                D2 = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_nutrition ", " WHERE IFNULL(FILE_ID,'') = '0' AND IMPORT_TYPE = '3' ORDER BY D_UPDATE DESC LIMIT 1 ")
            End If
        End If

        If D2.Tables(0).Rows.Count > 0 Then
            ' Keeps only the first eight characters (the day part) and appends six zeros, so the
            ' next run starts again at midnight of the last imported day.
            tmpWhere2 = D2.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            ' With no earlier import, a bound of all zeros lets every source row through.
            tmpWhere2 = "00000000000000"
        End If

        tmpField = ""
        TableName = ""
        tmpWhere = ""
        SQL = ""
        tmpD_Update = ""
        FileID = ""

        ' The script row is read from l_script_43_p1 when vImport43 is "1". Otherwise it comes
        ' from l_script_43_p2 under NUTRITION, NUTRITION2 or NUTRITION3. FileID stays empty in the
        ' first case.
        If ModVariable.vImport43 = "1" Then
            Dt2 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'NUTRITION' ")
        Else
            If Str = "1" Then
                FileID = "1"
                Dt2 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'NUTRITION' ")
            ElseIf Str = "2" Then
                FileID = "2"
                Dt2 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'NUTRITION2' ")
            Else
                FileID = "3"
                Dt2 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'NUTRITION3' ")
            End If
        End If


        ' The script columns supply the field list (SQL1), the source table (SQl2), a filter
        ' (SQl3), a trailing clause (SQl4) and the expression for the update time (D_UPDATE).
        If Dt2.Tables(0).Rows.Count > 0 Then
            tmpField = Dt2.Tables(0).Rows(0)("SQL1")
            TableName = Dt2.Tables(0).Rows(0)("SQl2")
            tmpWhere = Dt2.Tables(0).Rows(0)("SQl3")
            SQL = Dt2.Tables(0).Rows(0)("SQl4")
            tmpD_Update = Dt2.Tables(0).Rows(0)("D_UPDATE")
        End If

        If chkDate.Checked Then
            ' Subtracts 543 from the four-digit year the picker formats. The start date gets
            ' 000000 and the end date 999999, so both whole days fall inside the range.
            tmpWhere2 = CStr(CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            tmpD_Update2 = CStr(CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If

        ' The 14-digit timestamps compare as strings. The start is inclusive and the end is
        ' exclusive.
        Dt1 = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & tmpField & " FROM " & TableName & " WHERE " & tmpWhere & " AND ((" & tmpD_Update & ") >= '" & tmpWhere2 & "' AND (" & tmpD_Update & ") < '" & tmpD_Update2 & "') " & SQL & " ")
        If Dt1.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To Dt1.Tables(0).Rows.Count - 1
                Dim vPID = Dt1.Tables(0).Rows(i)("PID")
                Dim vD_ServDate = Dt1.Tables(0).Rows(i)("DATE_SERV")
                Dim vD_Update = Dt1.Tables(0).Rows(i)("D_UPDATE")
                ' Looks for an existing local record with the same PID and DATE_SERV.
                Dim D As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", " m_nutrition ", " WHERE PID = '" & SqlText(vPID) & "' AND DATE_SERV = '" & SqlText(vD_ServDate) & "'  ")
                Dim vValues As String = "'" & SqlText(vHcode) & "','" & SqlText(Dt1.Tables(0).Rows(i)("PID")) & "'," & "'" & SqlText(Dt1.Tables(0).Rows(i)("SEQ")) & "'," & "'" & SqlText(Dt1.Tables(0).Rows(i)("DATE_SERV")) & "'," & "'" & SqlText(Dt1.Tables(0).Rows(i)("NUTRITIONPLACE")) & "'," & "'" & SqlText(Dt1.Tables(0).Rows(i)("WEIGHT")) & "'," & "'" & SqlText(Dt1.Tables(0).Rows(i)("HEIGHT")) & "'," & "'" & SqlText(Dt1.Tables(0).Rows(i)("HEADCIRCUM")) & "'," & "'" & SqlText(Dt1.Tables(0).Rows(i)("CHILDDEVELOP")) & "'," & "'" & SqlText(Dt1.Tables(0).Rows(i)("FOOD")) & "'," & "'" & SqlText(Dt1.Tables(0).Rows(i)("BOTTLE")) & "'," & "'" & SqlText(Dt1.Tables(0).Rows(i)("PROVIDER")) & "'," & "'" & SqlText(Dt1.Tables(0).Rows(i)("D_UPDATE")) & "'," & "'" & SqlText(vUSERID) & "'," & "'2'," & "'0','" & FileID & "' " & ""
                If D.Tables(0).Rows.Count > 0 Then

                    ' An older local copy is deleted and rewritten. An equal or newer one is left
                    ' untouched.
                    If D.Tables(0).Rows(0)("D_UPDATE") < vD_Update Then
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_nutrition ", " WHERE PID = '" & SqlText(vPID) & "' AND DATE_SERV = '" & SqlText(vD_ServDate) & "' ")
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_nutrition (HOSPCODE,PID,SEQ,DATE_SERV,NUTRITIONPLACE,WEIGHT,HEIGHT,HEADCIRCUM,CHILDDEVELOP,FOOD,BOTTLE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID,IMPORT_TYPE)", vValues)
                    End If
                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_nutrition (HOSPCODE,PID,SEQ,DATE_SERV,NUTRITIONPLACE,WEIGHT,HEIGHT,HEADCIRCUM,CHILDDEVELOP,FOOD,BOTTLE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID,IMPORT_TYPE)", vValues)
                End If

                ' Every fetched row is counted, including rows skipped because the local copy was
                ' not older.
                tmpCount += 1
                Label8.Text = "นำเข้าได้ " & CStr(tmpCount) & " รายการ"
                Label8.Refresh()
                ' Uses i + 1, so the last row sets the bar to exactly 100.
                ProgressBar1.Value = CInt(((i + 1) * 100) / Dt1.Tables(0).Rows.Count)
                ProgressBar1.Refresh()

            Next
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default


    End Sub
End Class
