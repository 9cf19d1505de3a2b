' Imports vaccination records from a PostgreSQL source over ODBC into the local m_epi table. The
' date window starts at the newest earlier import of this kind, or comes from two date pickers.
' The SELECT's column list, source table, date expression and extra filter are read from the EPI1
' row of l_script_43_p3. Each fetched row is matched locally on CID, VACCINETYPE and DATE_SERV. It
' is replaced only when its source D_UPDATE is later, and inserted when absent, while a label and
' progress bar follow the loop.
Imports System.Data.Odbc
Imports System
Imports System.Security.Cryptography
Imports System.IO.File
Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form


    Private Sub EPI1()
        Cursor.Current = Cursors.WaitCursor

        Dim Row_Count As Integer = 0
        Dim oConnOdbb As System.Data.Odbc.OdbcConnection
        Dim dadta1 As System.Data.Odbc.OdbcDataAdapter
        Dim Ds1 As DataSet
        Dim Filed_names As String
        Dim Table_Name As String
        Dim Where_sql As String
        Dim SqlForSelect As String
        Dim ConnString As String

        Dim sdateUpdate As String = ""
        Dim edateUpdate As String = tmpUpdateTime
        Dim Strtime_Num As String
        Dim oRowUpdate As DataSet

        Dim i As Integer
        Dim CID As Object
        Dim VACCINETYPE As Object
        Dim DATE_SERV As Object
        Dim D_UPDATE As Object
        Dim oRow As DataSet
        Dim dataset1 As DataSet

        ' Rows written below carry FILE_ID '0' and TYPE_IMPORT '1', so this query finds the newest
        ' D_UPDATE left by earlier runs of this import and resumes the window from there.
        oRowUpdate = Lc_Business.SELECT_TABLE("D_UPDATE", " m_epi ", " WHERE IFNULL(FILE_ID,'') = '0' AND TYPE_IMPORT = '1' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If oRowUpdate.Tables(0).Rows.Count > 0 Then
            ' Takes the first eight characters as yyyyMMdd and joins them with hyphens; a value
            ' starting 12345678 yields 1234-56-78, and a value shorter than eight characters makes
            ' Substring throw.
            sdateUpdate = oRowUpdate.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 4) & "-" & oRowUpdate.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(4, 2) & "-" & oRowUpdate.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(6, 2)
        Else
            sdateUpdate = "00000000000000"
        End If
        Filed_names = ""
        Table_Name = ""
        Where_sql = ""
        Strtime_Num = ""
        ' SQL1 is the column list, SQl2 the source table, SQl3 an optional clause appended after
        ' the date range, and D_UPDATE here holds the SQL expression the range is applied to;
        ' without this row all four stay empty and the SELECT built below is incomplete.
        oRow = Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'EPI1' ")
        If oRow.Tables(0).Rows.Count > 0 Then
            Filed_names = oRow.Tables(0).Rows(0).Item("SQL1")
            Table_Name = oRow.Tables(0).Rows(0).Item("SQl2")
            Where_sql = oRow.Tables(0).Rows(0).Item("SQl3")
            Strtime_Num = oRow.Tables(0).Rows(0).Item("D_UPDATE")
        End If
        ' When ticked, the pickers override both bounds; each year part is reduced by 543 before
        ' the hyphenated date is built, so a picker year of 2600 gives 2057.
        If chkDate.Checked = True Then
            sdateUpdate = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
            edateUpdate = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
        End If

        oConnOdbb = New System.Data.Odbc.OdbcConnection

        Ds1 = New DataSet

        ConnString = "Dsn=PG;database=" & Me.txtDatabaseName.Text & ";server=" & Me.txtHost.Text & ";port=" & Me.txtPort.Text & ";uid=" & Me.txtUserID.Text & ";pwd=" & Me.txtPassword.Text & ""
        SqlForSelect = ""
        ' The range is start-inclusive and end-exclusive, and Where_sql is appended verbatim, so
        ' it must begin with its own connector such as AND.
        SqlForSelect = "SELECT " & Filed_names & " FROM " & Table_Name & " WHERE (" & Strtime_Num & ") >= '" & sdateUpdate & "' AND (" & Strtime_Num & ") < '" & edateUpdate & "' " & Where_sql & " "
        With oConnOdbb
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = ConnString
            .Open()
        End With
        ' The adapter is given the connection string, not oConnOdbb, so Fill opens and closes a
        ' connection of its own.
        dadta1 = New System.Data.Odbc.OdbcDataAdapter(SqlForSelect, ConnString)
        dadta1.Fill(Ds1)
        oConnOdbb.Close()

        ' Each fetched row must expose CID, VACCINETYPE, DATE_SERV, D_UPDATE, PID, SEQ,
        ' VACCINEPLACE, PROVIDER, LOT_NO and DATE_EXP, so SQL1 has to supply all of them.
        If Ds1.Tables(0).Rows.Count > 0 Then
            For i = 0 To Ds1.Tables(0).Rows.Count - 1
                CID = Ds1.Tables(0).Rows(i).Item("CID")
                VACCINETYPE = Ds1.Tables(0).Rows(i).Item("VACCINETYPE")
                DATE_SERV = Ds1.Tables(0).Rows(i).Item("DATE_SERV")
                D_UPDATE = Ds1.Tables(0).Rows(i).Item("D_UPDATE")
                ' CID, VACCINETYPE and DATE_SERV together identify a record in m_epi for this
                ' import.
                dataset1 = Lc_Business.SELECT_TABLE("PID,D_UPDATE", "m_epi", " WHERE CID = '" & SqlText(CID) & "' AND VACCINETYPE = '" & SqlText(VACCINETYPE) & "' AND DATE_SERV = '" & SqlText(DATE_SERV) & "' ")
                If dataset1.Tables(0).Rows.Count > 0 Then
                    ' Only a strictly later source D_UPDATE replaces the local row, by delete then
                    ' insert; equal or older source rows leave the local row untouched.
                    If dataset1.Tables(0).Rows(0).Item("D_UPDATE") < D_UPDATE Then
                        Lc_BusinessEntity.Delete_table("m_epi", " WHERE CID = '" & SqlText(CID) & "' AND VACCINETYPE = '" & SqlText(VACCINETYPE) & "' AND DATE_SERV = '" & SqlText(DATE_SERV) & "' ")
                        ' Source DATE_EXP goes into DATE_EXPIRE, and the trailing constants set
                        ' STATUS_AF '2', MYDATA '3', FILE_ID '0' and TYPE_IMPORT '1', the last two
                        ' being what the query at the top filters on.
                        Lc_BusinessEntity.Insertm_table(" m_epi (HOSPCODE,PID,SEQ,DATE_SERV,VACCINETYPE,VACCINEPLACE,PROVIDER,D_UPDATE,CID,LOT_NO,DATE_EXPIRE,USER_REC,STATUS_AF,MYDATA,FILE_ID,TYPE_IMPORT)", "'" & vHcode & "','" & SqlText(Ds1.Tables(0).Rows(i).Item("PID")) & "'," & "'" & SqlText(Ds1.Tables(0).Rows(i).Item("SEQ")) & "'," & "'" & SqlText(Ds1.Tables(0).Rows(i).Item("DATE_SERV")) & "'," & "'" & SqlText(Ds1.Tables(0).Rows(i).Item("VACCINETYPE")) & "'," & "'" & SqlText(Ds1.Tables(0).Rows(i).Item("VACCINEPLACE")) & "'," & "'" & SqlText(Ds1.Tables(0).Rows(i).Item("PROVIDER")) & "'," & "'" & SqlText(Ds1.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & "'" & SqlText(Ds1.Tables(0).Rows(i).Item("CID")) & "'," & "'" & SqlText(Ds1.Tables(0).Rows(i).Item("LOT_NO")) & "'," & "'" & SqlText(Ds1.Tables(0).Rows(i).Item("DATE_EXP")) & "'," & "'" & vUSERID & "'," _
                                              & "'2'," _
                                              & "'3','0','1' " & "")
                    End If
                Else
                    Lc_BusinessEntity.Insertm_table(" m_epi (HOSPCODE,PID,SEQ,DATE_SERV,VACCINETYPE,VACCINEPLACE,PROVIDER,D_UPDATE,CID,LOT_NO,DATE_EXPIRE,USER_REC,STATUS_AF,MYDATA,FILE_ID,TYPE_IMPORT)", "'" & vHcode & "','" & SqlText(Ds1.Tables(0).Rows(i).Item("PID")) & "'," & "'" & SqlText(Ds1.Tables(0).Rows(i).Item("SEQ")) & "'," & "'" & SqlText(Ds1.Tables(0).Rows(i).Item("DATE_SERV")) & "'," & "'" & SqlText(Ds1.Tables(0).Rows(i).Item("VACCINETYPE")) & "'," & "'" & SqlText(Ds1.Tables(0).Rows(i).Item("VACCINEPLACE")) & "'," & "'" & SqlText(Ds1.Tables(0).Rows(i).Item("PROVIDER")) & "'," & "'" & SqlText(Ds1.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & "'" & SqlText(Ds1.Tables(0).Rows(i).Item("CID")) & "'," & "'" & SqlText(Ds1.Tables(0).Rows(i).Item("LOT_NO")) & "'," & "'" & SqlText(Ds1.Tables(0).Rows(i).Item("DATE_EXP")) & "'," & "'" & vUSERID & "'," _
                                          & "'2'," _
                                          & "'3','0','1' " & "")
                End If

                ' Counts every fetched row, including those skipped as not newer, so the label
                ' shows rows processed.
                Row_Count = Row_Count + 1
                Label8.Text = "นำเข้าได้ " & Row_Count & " รายการ"
                Label8.Refresh()
                ' Percentage after this row, converted to Integer; with 3 rows the bar reads 33,
                ' 67, then 100.
                ProgressBar1.Value = (i + 1) * 100 / Ds1.Tables(0).Rows.Count
                ProgressBar1.Refresh()
            Next
        End If
        Cursor.Current = Cursors.Default
    End Sub

End Class
