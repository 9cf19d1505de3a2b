' Copies vaccine service rows from a second data source into the local m_epi table. EPI first
' finds where the last import of the chosen type stopped, using the newest m_epi row it wrote. It
' then loads a stored SQL script and joins its pieces into one query on the source, limited to a
' start and end timestamp. Each returned row is matched to m_epi on PID, VACCINETYPE and
' DATE_SERV, then inserted, or replaced if newer. EpiSqlText escapes source values for the literal
' SQL, and the form values vImport43, tmpUpdateTime, vHcode and vUSERID plus the date controls
' steer the run.
Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form

#Region "Vacine"

    ''' <summary>
    ''' Appending "" turns Nothing or DBNull into an empty string. Doubling backslashes and single
    ''' quotes lets the value sit inside a single-quoted SQL literal.
    ''' </summary>
    Private Function EpiSqlText(ByVal value As Object) As String
        Return CStr(value & "").Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Str picks the import type, "1" to "6", and any other value is treated as "6". The start
    ''' timestamp is found first, then the script, then the source query, and only then are rows
    ''' written.
    ''' </summary>
    Private Sub EPI(ByVal Str As String)
        Cursor.Current = Cursors.WaitCursor
        Dim dsEPI As DataSet
        Dim ds As DataSet
        Dim dt As DataSet

        Dim rCount As Integer = 0
        Dim vTime As String = ""
        Dim MToon_time As String = tmpUpdateTime
        Dim ds1 As DataSet
        Dim i As Integer
        Dim PID As Object
        Dim VACCINETYPE As Object
        Dim DATE_SERV As Object
        Dim D_UPDATE As Object
        Dim time_start, time_end As Date

        ' Only rows with FILE_ID '0' are searched, which are the rows this method inserts. So the
        ' newest import of the selected IMPORT_TYPE becomes the start point for the next run.
        If vImport43 = "1" Then
            dt = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_epi ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        Else
            If Str = "1" Then
                dt = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_epi ", " WHERE IFNULL(FILE_ID,'') = '0' AND IMPORT_TYPE = '1' ORDER BY D_UPDATE DESC LIMIT 1 ")
            ElseIf Str = "2" Then
                dt = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_epi ", " WHERE IFNULL(FILE_ID,'') = '0' AND IMPORT_TYPE = '2' ORDER BY D_UPDATE DESC LIMIT 1 ")
            ElseIf Str = "3" Then
                dt = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_epi ", " WHERE IFNULL(FILE_ID,'') = '0' AND IMPORT_TYPE = '3' ORDER BY D_UPDATE DESC LIMIT 1 ")
            ElseIf Str = "4" Then
                dt = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_epi ", " WHERE IFNULL(FILE_ID,'') = '0' AND IMPORT_TYPE = '4' ORDER BY D_UPDATE DESC LIMIT 1 ")
            ElseIf Str = "5" Then
                dt = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_epi ", " WHERE IFNULL(FILE_ID,'') = '0' AND IMPORT_TYPE = '5' ORDER BY D_UPDATE DESC LIMIT 1 ")
            Else
                Str = "6"
                dt = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_epi ", " WHERE IFNULL(FILE_ID,'') = '0' AND IMPORT_TYPE = '6' ORDER BY D_UPDATE DESC LIMIT 1 ")
            End If

        End If
        ' The start is reset to the beginning of the last imported day, so that day is read again.
        ' For example, 20240115103000 becomes 20240115000000. The existing-row check below stops
        ' duplicates.
        If dt.Tables(0).Rows.Count > 0 Then
            vTime = dt.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            vTime = "00000000000000"
        End If


        Dim vSql1 As String = ""
        Dim vSql2 As String = ""
        Dim vSql3 As String = ""
        Dim vSql4 As String = ""
        Dim vDupdate As String = ""

        Dim FILE_ID As String = ""

        ' FILE_ID here is the import type number, written into the IMPORT_TYPE column of each
        ' inserted row, while the FILE_ID column always gets '0'.
        If vImport43 = "1" Then
            FILE_ID = "1"
            dsEPI = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'EPI' ")
        Else
            If Str = "1" Then
                dsEPI = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'EPI' ")
                FILE_ID = "1"
            ElseIf Str = "2" Then
                dsEPI = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'EPI2' ")
                FILE_ID = "2"
            ElseIf Str = "3" Then
                dsEPI = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'EPI3' ")
                FILE_ID = "3"
            ElseIf Str = "4" Then
                dsEPI = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'EPI4' ")
                FILE_ID = "4"
            ElseIf Str = "5" Then
                dsEPI = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'EPI5' ")
                FILE_ID = "5"
            Else
                Str = "6"
                dsEPI = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'EPI6' ")
                FILE_ID = "6"
            End If

        End If

        ' SQL1 is the select list, SQl2 the FROM part, SQl3 the WHERE condition, SQl4 text placed
        ' after the date filter, and D_UPDATE the source expression for the row timestamp.
        If dsEPI.Tables(0).Rows.Count > 0 Then
            vSql1 = dsEPI.Tables(0).Rows(0).Item("SQL1")
            vSql2 = dsEPI.Tables(0).Rows(0).Item("SQl2")
            vSql3 = dsEPI.Tables(0).Rows(0).Item("SQl3")
            vSql4 = dsEPI.Tables(0).Rows(0).Item("SQl4")
            vDupdate = dsEPI.Tables(0).Rows(0).Item("D_UPDATE")
        End If

        ' A checked date box replaces both the start time and the tmpUpdateTime end time with the
        ' picker range.
        If chkDate.Checked = True Then
            time_start = DateTimePicker1.Value
            ' The picker's four-digit year has 543 subtracted. For example, 25670115 becomes
            ' 20240115, and the start is 20240115000000.
            vTime = CInt(time_start.ToString("yyyyMMdd").Substring(0, 4)) - 543 & time_start.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            time_end = DateTimePicker2.Value
            ' Ending in 999999 keeps the whole end day in range under the strict less-than
            ' comparison below.
            MToon_time = CInt(time_end.ToString("yyyyMMdd").Substring(0, 4)) - 543 & time_end.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If

        ' SQl3 goes right after WHERE and before AND, so it must be a whole condition. The range
        ' compares 14-digit yyyyMMddHHmmss strings, which sort the same way as times.
        ds = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & vSql1 & " FROM " & vSql2 & " WHERE " & vSql3 & " AND ((" & vDupdate & ") >= '" & vTime & "' AND (" & vDupdate & ") < '" & MToon_time & "') " & vSql4 & " ")
        If ds.Tables(0).Rows.Count > 0 Then
            For i = 0 To ds.Tables(0).Rows.Count - 1
                PID = ds.Tables(0).Rows(i).Item("PID")
                VACCINETYPE = ds.Tables(0).Rows(i).Item("VACCINETYPE")
                DATE_SERV = ds.Tables(0).Rows(i).Item("DATE_SERV")
                D_UPDATE = ds.Tables(0).Rows(i).Item("D_UPDATE")
                ' PID, VACCINETYPE and DATE_SERV together identify a service already held in
                ' m_epi.
                ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", "m_epi", " WHERE PID = '" & EpiSqlText(PID) & "' AND VACCINETYPE = '" & EpiSqlText(VACCINETYPE) & "' AND DATE_SERV = '" & EpiSqlText(DATE_SERV) & "' ")
                If ds1.Tables(0).Rows.Count > 0 Then
                    ' A stored row that is the same age or newer is left as it is, so importing
                    ' the same range again changes nothing.
                    If ds1.Tables(0).Rows(0).Item("D_UPDATE") < D_UPDATE Then
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_epi", " WHERE PID = '" & EpiSqlText(PID) & "' AND VACCINETYPE = '" & EpiSqlText(VACCINETYPE) & "' AND DATE_SERV = '" & EpiSqlText(DATE_SERV) & "' ")
                        ' Replacing means deleting and then inserting. STATUS_AF is set to '2',
                        ' FILE_ID to '0', and DATE_EXPIRE takes the source DATE_EXP column.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_epi (HOSPCODE,PID,SEQ,DATE_SERV,VACCINETYPE,VACCINEPLACE,PROVIDER,D_UPDATE,LOT_NO,DATE_EXPIRE,USER_REC,STATUS_AF,FILE_ID,IMPORT_TYPE)", "'" & vHcode & "','" & EpiSqlText(ds.Tables(0).Rows(i).Item("PID")) & "'," & "'" & EpiSqlText(ds.Tables(0).Rows(i).Item("SEQ")) & "'," & "'" & EpiSqlText(ds.Tables(0).Rows(i).Item("DATE_SERV")) & "'," & "'" & EpiSqlText(ds.Tables(0).Rows(i).Item("VACCINETYPE")) & "'," & "'" & EpiSqlText(ds.Tables(0).Rows(i).Item("VACCINEPLACE")) & "'," & "'" & EpiSqlText(ds.Tables(0).Rows(i).Item("PROVIDER")) & "'," & "'" & EpiSqlText(ds.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & "'" & EpiSqlText(ds.Tables(0).Rows(i).Item("LOT_NO")) & "'," & "'" & EpiSqlText(ds.Tables(0).Rows(i).Item("DATE_EXP")) & "'," & "'" & vUSERID & "'," & "'2'," &
                                                                    "'0','" & FILE_ID & "' " & "")
                    End If
                Else
                    ' A row with no match in m_epi is inserted with the same values as in the
                    ' replace path.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_epi (HOSPCODE,PID,SEQ,DATE_SERV,VACCINETYPE,VACCINEPLACE,PROVIDER,D_UPDATE,LOT_NO,DATE_EXPIRE,USER_REC,STATUS_AF,FILE_ID,IMPORT_TYPE)", "'" & vHcode & "','" & EpiSqlText(ds.Tables(0).Rows(i).Item("PID")) & "'," & "'" & EpiSqlText(ds.Tables(0).Rows(i).Item("SEQ")) & "'," & "'" & EpiSqlText(ds.Tables(0).Rows(i).Item("DATE_SERV")) & "'," & "'" & EpiSqlText(ds.Tables(0).Rows(i).Item("VACCINETYPE")) & "'," & "'" & EpiSqlText(ds.Tables(0).Rows(i).Item("VACCINEPLACE")) & "'," & "'" & EpiSqlText(ds.Tables(0).Rows(i).Item("PROVIDER")) & "'," & "'" & EpiSqlText(ds.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & "'" & EpiSqlText(ds.Tables(0).Rows(i).Item("LOT_NO")) & "'," & "'" & EpiSqlText(ds.Tables(0).Rows(i).Item("DATE_EXP")) & "'," & "'" & vUSERID & "'," & "'2'," &
                                                                "'0','" & FILE_ID & "' " & "")
                End If

                ' The count goes up for every source row, including ones skipped as not newer, so
                ' the label shows rows processed.
                rCount = rCount + 1
                Label8.Text = "นำเข้าได้ " & rCount & " รายการ"
                Label8.Refresh()
                ' The percentage is rounded when assigned. With 3 rows it shows 33, 67 and then
                ' 100, so the last row always reaches 100.
                ProgressBar1.Value = ((i + 1) * 100) / ds.Tables(0).Rows.Count
                ProgressBar1.Refresh()
            Next
        End If
        ' The cursor is reset only here, after the loop has finished normally.
        Cursor.Current = Cursors.Default

    End Sub

#End Region


End Class
