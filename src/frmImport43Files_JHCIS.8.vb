' Imports address records for the ADDRESS file into the local m_address table. ADDRESS picks a
' timestamp window, builds a SELECT from a stored script row and runs it through ClsBusiness2. For
' each result row, it either inserts the row or replaces the local row when the source D_UPDATE is
' greater. EscapeSqlText prepares every source value placed inside quoted SQL literals. The
' default lower bound comes from rows this routine itself wrote with FILE_ID '0', so repeated runs
' restart from the day of the last imported change.
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports MySql.Data
Imports MySql.Data.MySqlClient

Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form

#Region "ADDRESS"
    ''' <summary>
    ''' Runs on the UI thread and refreshes the label and progress bar row by row, so the form only
    ''' repaints through those explicit Refresh calls.
    ''' </summary>
    Private Sub ADDRESS()
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim sql2 As String
        Dim DsSql As DataSet
        Dim DsColumn As DataSet
        Dim DsColumnVB As DataSet
        Dim num As Integer = 0
        Dim i As Integer

        Dim str1 As String = ""
        Dim str2 As String = ""
        Dim str3 As String = ""
        Dim str4 As String = ""
        ' The upper bound defaults to tmpUpdateTime unless the date check box overrides it below.
        Dim mUpdateTime As String = tmpUpdateTime
        Dim pUpdateTime As String = ""

        Dim DsMAddress As DataSet

        ' Only rows stamped FILE_ID '0' count here, which matches the value every insert below
        ' writes.
        DsColumnVB = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_address ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If DsColumnVB.Tables(0).Rows.Count > 0 Then
            ' Keeps the first eight characters and zeroes the time, so the whole day of the latest
            ' import is read again. For example, 20240115103000 becomes 20240115000000.
            pUpdateTime = DsColumnVB.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            ' With no earlier import, an all-zero string is below any real timestamp, so every
            ' source row qualifies.
            pUpdateTime = "00000000000000"
        End If

        str1 = ""
        str2 = ""
        str3 = ""
        str4 = ""

        ' The setting selects which script table supplies the query. Both hold one row per
        ' FILENAME, and only the first matching row is used.
        If ModVariable.vImport43 = "1" Then
            DsColumn = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'ADDRESS' ")
        Else
            DsColumn = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'ADDRESS' ")
        End If
        If DsColumn.Tables(0).Rows.Count > 0 Then

            ' SQL1 is the column list, SQl2 the FROM clause, SQl3 the WHERE condition and D_UPDATE
            ' the expression compared against the window. If no row exists, all four stay empty.
            str1 = DsColumn.Tables(0).Rows(0).Item("SQL1")
            str2 = DsColumn.Tables(0).Rows(0).Item("SQl2")
            str3 = DsColumn.Tables(0).Rows(0).Item("SQl3")
            str4 = DsColumn.Tables(0).Rows(0).Item("D_UPDATE")

        End If
        If chkDate.Checked = True Then
            ' Subtracts 543 from each picker's year and pads the time, so a picker year of 2567
            ' with 0115 gives 20240115000000. The upper bound ends in 999999 so the whole last day
            ' falls below it.
            pUpdateTime = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            mUpdateTime = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If
        sql2 = ""
        ' The window is compared as strings, so both bounds and the source expression must share
        ' the fourteen-digit yyyyMMddHHmmss layout.
        sql2 = " SELECT " & str1 & _
                       " FROM " & str2 & _
                       " WHERE " & str3 & _
                       " AND ((" & str4 & ") >= '" & pUpdateTime & "' AND (" & str4 & ") < '" & mUpdateTime & "')  "
        DsSql = ClsBusiness2.Lc_Business2.SELECT_SQL(sql2)
        If DsSql.Tables(0).Rows.Count > 0 Then
            For i = 0 To DsSql.Tables(0).Rows.Count - 1
                Dim investigator_id As Object = DsSql.Tables(0).Rows(i).Item("PID")
                Dim case_number As Object = DsSql.Tables(0).Rows(i).Item("ADDRESSTYPE")
                Dim updated_on As Object = DsSql.Tables(0).Rows(i).Item("D_UPDATE")

                ' Looks up the local row by the PID and ADDRESSTYPE key held in investigator_id
                ' and case_number.
                DsMAddress = ClsBusiness.Lc_Business.SELECT_TABLE("PID,ADDRESSTYPE,D_UPDATE", "m_address", " WHERE PID = '" & EscapeSqlText(investigator_id) & "' AND ADDRESSTYPE = '" & EscapeSqlText(case_number) & "' ")
                ' An existing row is replaced by a delete and a full insert only when the source
                ' D_UPDATE is greater. Otherwise the row is left as it is.
                If DsMAddress.Tables(0).Rows.Count > 0 Then
                    '******* Update Data  *******
                    If DsMAddress.Tables(0).Rows(0).Item("D_UPDATE") < updated_on Then
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_address", " WHERE PID = '" & EscapeSqlText(investigator_id) & "' AND ADDRESSTYPE = '" & EscapeSqlText(case_number) & "' ")
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_address (HOSPCODE,PID,ADDRESSTYPE,HOUSE_ID,HOUSETYPE,ROOMNO,CONDO,HOUSENO,SOISUB,SOIMAIN,ROAD,VILLANAME,VILLAGE,TAMBON,AMPUR,CHANGWAT,TELEPHONE,MOBILE,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "'" & ModVariable.vHcode & "','" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("PID")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("ADDRESSTYPE")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("HOUSE_ID")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("HOUSETYPE")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("ROOMNO")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("CONDO")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("HOUSENO")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("SOISUB")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("SOIMAIN")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("ROAD")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("VILLANAME")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("VILLAGE")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("TAMBON")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("AMPUR")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("CHANGWAT")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("TELEPHONE")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("MOBILE")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & "'" & ModVariable.vUSERID & "'," & "'2'," & "'0' " & "")
                    End If
                Else
                    '******* Insert Data *******
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_address (HOSPCODE,PID,ADDRESSTYPE,HOUSE_ID,HOUSETYPE,ROOMNO,CONDO,HOUSENO,SOISUB,SOIMAIN,ROAD,VILLANAME,VILLAGE,TAMBON,AMPUR,CHANGWAT,TELEPHONE,MOBILE,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "'" & ModVariable.vHcode & "','" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("PID")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("ADDRESSTYPE")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("HOUSE_ID")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("HOUSETYPE")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("ROOMNO")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("CONDO")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("HOUSENO")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("SOISUB")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("SOIMAIN")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("ROAD")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("VILLANAME")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("VILLAGE")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("TAMBON")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("AMPUR")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("CHANGWAT")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("TELEPHONE")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("MOBILE")) & "'," & "'" & EscapeSqlText(DsSql.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & "'" & ModVariable.vUSERID & "'," & "'2'," & "'0' " & "")
                End If
                ' The count grows for every source row, including rows skipped because the local
                ' copy was not older.
                num = num + 1
                Label8.Text = "นำเข้าได้ " & num & " รายการ"
                Label8.Refresh()

                ' Integer conversion rounds the percentage. With 3 rows, the bar shows 33, 67 and
                ' then exactly 100 on the last row.
                ProgressBar1.Value = ((i + 1) * 100) / DsSql.Tables(0).Rows.Count
                ProgressBar1.Refresh()
            Next
        End If

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Returns an empty string for Nothing or DBNull, so a missing source value is stored as ''.
    ''' </summary>
    Private Shared Function EscapeSqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then
            Return ""
        End If
        ' MySqlHelper escapes quotes and backslashes so the text can sit inside a single-quoted
        ' literal.
        Return MySqlHelper.EscapeString(CStr(value))
    End Function
#End Region
End Class
