' Two routines copy death and chronic-disease records from a source database into the local
' m_death and m_chronic tables. Each one builds its source query from SQL fragments stored in a
' script table. It sets a date window that starts on the day of the newest row it wrote locally
' (FILE_ID '0'), or uses the two date pickers when chkDate is ticked, and then walks the result
' one row at a time. A row whose key is not yet stored locally is inserted, and a stored one is
' replaced only when the incoming D_UPDATE is later. Both routines use the form fields vHcode,
' vUSERID and tmpUpdateTime, and both drive the same progress label and bar.
Imports MySql.Data.MySqlClient
Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Imports death rows using the DEATH2 script from l_script_43_p2, and matches local rows on
    ''' PID alone.
    ''' </summary>
    Private Sub DEATH2()
        Cursor.Current = Cursors.WaitCursor
        Dim tmpcount As Integer = 0
        Dim tmpDateStart As String = ""

        ' The window's end defaults to the form field tmpUpdateTime and is replaced only when
        ' chkDate is ticked.
        Dim tmpDateEnd As String = tmpUpdateTime
        ' Finds the newest D_UPDATE among rows stamped FILE_ID '0', which is the stamp this
        ' routine writes. Rows with another or NULL FILE_ID do not move the start, because IFNULL
        ' turns NULL into an empty string that never equals '0'.
        Dim ds_MAX As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", "m_death", "  WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If ds_MAX.Tables(0).Rows.Count > 0 Then
            ' Keeps the first eight characters and appends midnight, so the window restarts at the
            ' start of that day. For example, 20240115143000 becomes 20240115000000. That day's
            ' rows are fetched again and fall to the newer-date check below. The value's text must
            ' be at least eight characters long, or Substring throws.
            tmpDateStart = ds_MAX.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            ' With no earlier import, fourteen zeros sort before any timestamp text of that form,
            ' so the window is open from the start.
            tmpDateStart = "00000000000000"
        End If


        Dim sql_1 As String = ""
        Dim sql_2 As String = ""
        Dim sql_3 As String = ""
        Dim sql_4 As String = ""
        Dim sql_Date As String = ""

        ' One script row supplies the select list (SQL1), the source (SQl2), the filter (SQl3), a
        ' trailing clause (SQl4) and the date expression (D_UPDATE). IFNULL turns a missing SQl3
        ' or SQl4 into an empty string. If no row matches, every piece stays empty.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'DEATH2' ")
        If ds.Tables(0).Rows.Count > 0 Then
            sql_1 = ds.Tables(0).Rows(0)("SQL1")
            sql_2 = ds.Tables(0).Rows(0)("SQl2")
            sql_3 = ds.Tables(0).Rows(0)("SQl3")
            sql_4 = ds.Tables(0).Rows(0)("SQl4")
            sql_Date = ds.Tables(0).Rows(0)("D_UPDATE")
        End If
        If chkDate.Checked = True Then
            ' Takes the picker's yyyyMMdd text and subtracts 543 from its year. Picker text
            ' 25670115 gives 2567 - 543 = 2024, so the start becomes 20240115000000. The end is
            ' padded with 999999, so the strict < in the query still keeps every time on the end
            ' day, up to 235959, inside the window.
            tmpDateStart = CStr(CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            tmpDateEnd = CStr(CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If
        ' The bounds are compared as text, so the date expression must yield text that sorts like
        ' yyyyMMddHHmmss. The select list must return PID, D_UPDATE and every column read below,
        ' because a missing column throws when it is read.
        Dim ds_script As DataSet = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & sql_1 & " FROM " & sql_2 & " WHERE " & sql_3 _
                                                           & " AND  ((" & sql_Date & ") >= '" & tmpDateStart & "' AND (" & sql_Date & ") < '" & tmpDateEnd & "') " _
                                                           & sql_4 & "  ")
        If ds_script.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds_script.Tables(0).Rows.Count - 1
                Dim Value As Object = ds_script.Tables(0).Rows(i)("PID")
                Dim tmp_DATEmodify As Object = ds_script.Tables(0).Rows(i)("D_UPDATE")

                ' Appending "" turns the cell into a string before escaping, and only PID is
                ' matched, so each person keeps one death row here.
                Dim sqlCheck As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", " m_death ", " WHERE PID = '" & MySqlHelper.EscapeString(Value & "") & "' ")
                If sqlCheck.Tables(0).Rows.Count > 0 Then
                    ' Only the first stored row is compared. When the stored date is equal or
                    ' newer, the incoming row is skipped. The comparison is late-bound on Object,
                    ' so it follows the runtime types of both values.
                    If sqlCheck.Tables(0).Rows(0)("D_UPDATE") < tmp_DATEmodify Then
                        ' Delete-then-insert acts as a replace. The delete removes every row with
                        ' this PID, not just the one that was compared.
                        Call ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_death ", " WHERE PID = '" & MySqlHelper.EscapeString(Value & "") & "'  ")
                        ' HOSPCODE comes from vHcode rather than the source row, and USER_REC
                        ' comes from vUSERID. STATUS_AF is '2', and FILE_ID '0' is the stamp the
                        ' start-of-window query reads on the next run. Each source value is
                        ' escaped and quoted in column order.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_death (HOSPCODE,PID,HOSPDEATH,AN,SEQ,DDEATH,CDEATH_A,CDEATH_B,CDEATH_C,CDEATH_D,ODISEASE,CDEATH,PREGDEATH,PDEATH,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                                        "'" & vHcode & "','" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("PID") & "") & "'," _
                                                        & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("HOSPDEATH") & "") & "'," _
                                                        & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("AN") & "") & "'," _
                                                        & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("SEQ") & "") & "'," _
                                                        & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("DDEATH") & "") & "'," _
                                                        & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("CDEATH_A") & "") & "'," _
                                                        & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("CDEATH_B") & "") & "'," _
                                                        & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("CDEATH_C") & "") & "'," _
                                                        & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("CDEATH_D") & "") & "'," _
                                                        & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("ODISEASE") & "") & "'," _
                                                        & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("CDEATH") & "") & "'," _
                                                        & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("PREGDEATH") & "") & "'," _
                                                        & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("PDEATH") & "") & "'," _
                                                        & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("PROVIDER") & "") & "'," _
                                                        & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("D_UPDATE") & "") & "'," _
                                                        & "'" & vUSERID & "'," _
                                                        & "'2'," _
                                                        & "'0' " _
                                                        & "")
                    End If
                Else
                    ' A PID with no stored row is inserted with the same columns and stamps as the
                    ' replace branch.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_death (HOSPCODE,PID,HOSPDEATH,AN,SEQ,DDEATH,CDEATH_A,CDEATH_B,CDEATH_C,CDEATH_D,ODISEASE,CDEATH,PREGDEATH,PDEATH,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                                       "'" & vHcode & "','" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("PID") & "") & "'," _
                                                       & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("HOSPDEATH") & "") & "'," _
                                                       & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("AN") & "") & "'," _
                                                       & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("SEQ") & "") & "'," _
                                                       & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("DDEATH") & "") & "'," _
                                                       & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("CDEATH_A") & "") & "'," _
                                                       & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("CDEATH_B") & "") & "'," _
                                                       & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("CDEATH_C") & "") & "'," _
                                                       & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("CDEATH_D") & "") & "'," _
                                                       & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("ODISEASE") & "") & "'," _
                                                       & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("CDEATH") & "") & "'," _
                                                       & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("PREGDEATH") & "") & "'," _
                                                       & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("PDEATH") & "") & "'," _
                                                       & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("PROVIDER") & "") & "'," _
                                                       & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("D_UPDATE") & "") & "'," _
                                                       & "'" & vUSERID & "'," _
                                                       & "'2'," _
                                                       & "'0' " _
                                                       & "")
                End If
                ' The counter rises for every fetched row, including rows skipped as not newer, so
                ' the label shows rows processed rather than rows written.
                tmpcount = tmpcount + 1
                Label8.Text = "นำเข้าได้ " & tmpcount & " รายการ"
                Label8.Refresh()
                ' The division gives a Double that is rounded into the Integer property. With 3
                ' rows the bar reads 33, 67 and then 100, so the last row always reaches 100.
                ProgressBar1.Value = ((i + 1) * 100) / ds_script.Tables(0).Rows.Count
                ProgressBar1.Refresh()
            Next
        End If
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Imports chronic-disease rows. Local rows are matched on PID together with the CHRONIC code,
    ''' and the script comes from l_script_43_p1 when vImport43 is "1", otherwise from
    ''' l_script_43_p2.
    ''' </summary>
    Private Sub CHRONIC()
        Cursor.Current = Cursors.WaitCursor
        Dim tmpcount As Integer = 0
        Dim tmpDateStart As String = ""

        Dim tmpDateEnd As String = tmpUpdateTime
        ' Uses the same day-of-newest-import start as the death routine, read from m_chronic rows
        ' stamped FILE_ID '0'.
        Dim ds_MAX As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_chronic ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If ds_MAX.Tables(0).Rows.Count > 0 Then
            tmpDateStart = ds_MAX.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            tmpDateStart = "00000000000000"
        End If
        Dim sql_1 As String = ""
        Dim sql_2 As String = ""
        Dim sql_3 As String = ""
        Dim sql_4 As String = ""
        Dim sql_Date As String = ""
        Dim ds As DataSet
        ' Only the exact text "1" selects the p1 script table; any other value, including an empty
        ' one, selects p2.
        If vImport43 = "1" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'CHRONIC' ")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'CHRONIC' ")
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            sql_1 = ds.Tables(0).Rows(0)("SQL1")
            sql_2 = ds.Tables(0).Rows(0)("SQl2")
            sql_3 = ds.Tables(0).Rows(0)("SQl3")
            sql_4 = ds.Tables(0).Rows(0)("SQl4")
            sql_Date = ds.Tables(0).Rows(0)("D_UPDATE")
        End If
        If chkDate.Checked = True Then
            tmpDateStart = CStr(CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            tmpDateEnd = CStr(CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If

        ' As in the death import, the bounds are compared as text, and the select list must return
        ' PID, CHRONIC, D_UPDATE and every column used in the insert.
        Dim ds_script As DataSet = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & sql_1 & " FROM " & sql_2 & " WHERE " & sql_3 & " AND ((" & sql_Date & ") >= '" & tmpDateStart & "' AND (" & sql_Date & ") < '" & tmpDateEnd & "') " & sql_4 & " ")
        If ds_script.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds_script.Tables(0).Rows.Count - 1
                Dim Value As Object = ds_script.Tables(0).Rows(i)("PID")
                ' CHRONIC is part of the lookup key, so a person can hold several chronic rows,
                ' each kept in step on its own.
                Dim VALUE2 As Object = ds_script.Tables(0).Rows(i)("CHRONIC")
                Dim tmp_DATEmodify As Object = ds_script.Tables(0).Rows(i)("D_UPDATE")

                ' Both parts of the key are escaped after appending "", so a null cell is matched
                ' as an empty string.
                Dim sqlCheck As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", " m_chronic ", " WHERE PID = '" & MySqlHelper.EscapeString(Value & "") & "' AND CHRONIC = '" & MySqlHelper.EscapeString(VALUE2 & "") & "' ")
                If sqlCheck.Tables(0).Rows.Count > 0 Then
                    ' Only the first stored row for this pair is compared, and an equal or newer
                    ' stored date skips the incoming row.
                    If sqlCheck.Tables(0).Rows(0)("D_UPDATE") < tmp_DATEmodify Then
                        ' The delete removes every row for this PID and CHRONIC pair before the
                        ' fresh copy is written.
                        Call ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_chronic ", " WHERE PID = '" & MySqlHelper.EscapeString(Value & "") & "' AND CHRONIC = '" & MySqlHelper.EscapeString(VALUE2 & "") & "' ")
                        ' HOSPCODE, USER_REC, STATUS_AF '2' and FILE_ID '0' are set the same way
                        ' as in the death import, and the source values are escaped in column
                        ' order.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_chronic (HOSPCODE,PID,DATE_DIAG,CHRONIC,HOSP_DX,HOSP_RX,DATE_DISCH,TYPEDISCH,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                                        "'" & vHcode & "','" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("PID") & "") & "'," _
                                                        & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("DATE_DIAG") & "") & "'," _
                                                        & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("CHRONIC") & "") & "'," _
                                                        & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("HOSP_DX") & "") & "'," _
                                                        & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("HOSP_RX") & "") & "'," _
                                                        & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("DATE_DISCH") & "") & "'," _
                                                        & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("TYPEDISCH") & "") & "'," _
                                                        & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("D_UPDATE") & "") & "'," _
                                                        & "'" & vUSERID & "'," _
                                                        & "'2'," _
                                                        & "'0' " _
                                                        & "")
                    End If
                Else
                    ' A new PID and CHRONIC pair is inserted with the same columns and stamps.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_chronic (HOSPCODE,PID,DATE_DIAG,CHRONIC,HOSP_DX,HOSP_RX,DATE_DISCH,TYPEDISCH,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                                    "'" & vHcode & "','" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("PID") & "") & "'," _
                                                    & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("DATE_DIAG") & "") & "'," _
                                                    & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("CHRONIC") & "") & "'," _
                                                    & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("HOSP_DX") & "") & "'," _
                                                    & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("HOSP_RX") & "") & "'," _
                                                    & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("DATE_DISCH") & "") & "'," _
                                                    & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("TYPEDISCH") & "") & "'," _
                                                    & "'" & MySqlHelper.EscapeString(ds_script.Tables(0).Rows(i)("D_UPDATE") & "") & "'," _
                                                    & "'" & vUSERID & "'," _
                                                    & "'2'," _
                                                    & "'0' " _
                                                    & "")
                End If
                ' Skipped rows are counted here too, and the bar uses the same rounding as in the
                ' death import.
                tmpcount = tmpcount + 1
                Label8.Text = "นำเข้าได้ " & tmpcount & " รายการ"
                Label8.Refresh()
                ProgressBar1.Value = ((i + 1) * 100) / ds_script.Tables(0).Rows.Count
                ProgressBar1.Refresh()
            Next
        End If
        Cursor.Current = Cursors.Default

    End Sub
End Class
