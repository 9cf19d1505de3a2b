' Copies accident records from an external database, reached through the ODBC data source named
' PG, into the local m_accident table, limited to a window of last-update times. ACCIDENT first
' finds the window's lower bound from the newest earlier import, then reads the source query's
' parts from the l_script_43_p3 row for ACCIDENT. The date pickers can override both ends of the
' window. Each fetched row is matched on SEQ: it is inserted if new, replaced if newer, and
' skipped otherwise. Progress is shown in Label8 and ProgressBar1 as the rows are processed.
Imports System.Data.Odbc
Imports Microsoft.Reporting.WinForms
Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the UI thread from start to finish, so the form stays blocked until every fetched
    ''' row has been handled.
    ''' </summary>
    Private Sub ACCIDENT()
        Cursor.Current = Cursors.WaitCursor
        Dim nRow As Integer = 0
        Dim UpdateTimeSTR As String = ""
        ' Upper bound of the window. It is copied locally so that the picker override below
        ' changes only this run, not the form's field.
        Dim tmpUpdateTime As String = Me.tmpUpdateTime
        'หาค่า Max Date ที่นำเข้าล่าสุด
        Dim arr_Last_Update As DataSet = Lc_Business.SELECT_TABLE("D_UPDATE", " m_accident ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        ' Only rows stamped with FILE_ID '0' count here, and that is the stamp this routine's own
        ' inserts write. So the lower bound becomes the newest D_UPDATE from earlier imports, with
        ' its first eight characters reshaped from YYYYMMDD to YYYY-MM-DD.
        If arr_Last_Update.Tables(0).Rows.Count > 0 Then 'ถ้ามีการนำเข้าหลังสุด
            UpdateTimeSTR = arr_Last_Update.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 4) & "-" & arr_Last_Update.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(4, 2) & "-" & arr_Last_Update.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(6, 2)
        Else
            ' With no earlier import, the lower bound is fourteen zeros with no hyphens.
            UpdateTimeSTR = "00000000000000"
        End If
        Dim Field As String = ""
        Dim TABLE_NAME As String = ""
        Dim Where As String = ""
        Dim Last_Update As String = ""
        ' SQL1 supplies the select list, SQl2 the source table, SQl3 a filter condition, and
        ' D_UPDATE the expression compared against the window. If no row matches, all four stay
        ' empty.
        Dim arr_Table_Sql As DataSet = Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'ACCIDENT' ")
        If arr_Table_Sql.Tables(0).Rows.Count > 0 Then
            Field = arr_Table_Sql.Tables(0).Rows(0).Item("SQL1")
            TABLE_NAME = arr_Table_Sql.Tables(0).Rows(0).Item("SQl2")
            Where = arr_Table_Sql.Tables(0).Rows(0).Item("SQl3")
            Last_Update = arr_Table_Sql.Tables(0).Rows(0).Item("D_UPDATE")
        End If

        If chkDate.Checked = True Then 'ระบุ Last_Update เอง
            ' The pickers' year is rendered in the current culture's calendar and reduced by 543,
            ' which turns a Buddhist-era year into a Gregorian one. Month and day are kept as they
            ' are.
            UpdateTimeSTR = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
            tmpUpdateTime = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
        End If

        Dim cn As New OdbcConnection
        Dim ds As New DataSet
        Dim strConnect As String = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""
        ' The window is half-open: a row whose last update equals the upper bound is left out. The
        ' condition from SQl3 must not be empty, because it is joined directly in front of AND.
        Dim strSql As String = "SELECT " & Field & " FROM " & TABLE_NAME & " WHERE " & Where & " AND ((" & Last_Update & ") >= '" & UpdateTimeSTR & "' AND (" & Last_Update & ") < '" & tmpUpdateTime & "')  "
        With cn
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = strConnect
            .Open()
        End With
        ' The adapter is given the connection string rather than cn, so Fill opens and closes its
        ' own connection.
        Dim da As New OdbcDataAdapter(strSql, strConnect)
        da.Fill(ds)
        cn.Close()
        ' The selected columns must include SEQ, D_UPDATE, PID and every other column read by the
        ' inserts below.
        If ds.Tables(0).Rows.Count > 0 Then
            For r As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim SEQ As Object = ds.Tables(0).Rows(r).Item("SEQ")
                Dim D_UPDATE As Object = ds.Tables(0).Rows(r).Item("D_UPDATE")
                'ตรวจสอบว่ามีการบันทึกข้อมูลแล้วหรือยัง 
                Dim arr_Check_Last_Update As DataSet = Lc_Business.select_table("SEQ,D_UPDATE", "m_accident", " WHERE SEQ = '" & SEQ & "' ")
                'ตรวจสอบว่ามีข้อมูลการบริการนี้แล้ว แต่ข้อมูลจาก HOSxP เป็น Version เก่ากว่าในฐานข้อมูลของ JHCIS ให้ข้าม
                If arr_Check_Last_Update.Tables(0).Rows.Count > 0 Then
                    ' A stored row is replaced only when the source D_UPDATE is strictly newer,
                    ' done as a delete followed by an insert. The insert writes USER_REC as the
                    ' current user, STATUS_AF '2', MYDATA '3' and FILE_ID '0', and that FILE_ID is
                    ' what the lower-bound lookup above selects on.
                    If arr_Check_Last_Update.Tables(0).Rows(0).Item("D_UPDATE") < D_UPDATE Then
                        'Delete ก่อนนำเข้าเสมอ (เพื่อที่ว่าถ้าหาก Delete ใน HOSxP จะได้ Delete ใน JHCIS ด้วย)
                        Lc_BusinessEntity.Delete_table("m_accident", " WHERE SEQ = '" & SEQ & "' ")

                        'Import Data
                        Lc_BusinessEntity.Insertm_table(" m_accident (HOSPCODE,PID,SEQ,DATETIME_SERV,DATETIME_AE,AETYPE,AEPLACE,TYPEIN_AE,TRAFFIC,VEHICLE,ALCOHOL,NACROTIC_DRUG,BELT,HELMET,AIRWAY,STOPBLEED,SPLINT,FLUID,URGENCY,COMA_EYE,COMA_SPEAK,COMA_MOVEMENT,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & ModVariable.vHcode & "','" & ds.Tables(0).Rows(r).Item("PID") & "'," & "'" & ds.Tables(0).Rows(r).Item("SEQ") & "'," & "'" & ds.Tables(0).Rows(r).Item("DATETIME_SERV") & "'," & "'" & ds.Tables(0).Rows(r).Item("DATETIME_AE") & "'," & "'" & ds.Tables(0).Rows(r).Item("AETYPE") & "'," & "'" & ds.Tables(0).Rows(r).Item("AEPLACE") & "'," & "'" & ds.Tables(0).Rows(r).Item("TYPEIN_AE") & "'," & "'" & ds.Tables(0).Rows(r).Item("TRAFFIC") & "'," & "'" & ds.Tables(0).Rows(r).Item("VEHICLE") & "'," & "'" & ds.Tables(0).Rows(r).Item("ALCOHOL") & "'," & "'" & ds.Tables(0).Rows(r).Item("NACROTIC_DRUG") & "'," & "'" & ds.Tables(0).Rows(r).Item("BELT") & "'," & "'" & ds.Tables(0).Rows(r).Item("HELMET") & "'," & "'" & ds.Tables(0).Rows(r).Item("AIRWAY") & "'," & "'" & ds.Tables(0).Rows(r).Item("STOPBLEED") & "'," & "'" & ds.Tables(0).Rows(r).Item("SPLINT") & "'," & "'" & ds.Tables(0).Rows(r).Item("FLUID") & "'," & "'" & ds.Tables(0).Rows(r).Item("URGENCY") & "'," & "'" & ds.Tables(0).Rows(r).Item("COMA_EYE") & "'," & "'" & ds.Tables(0).Rows(r).Item("COMA_SPEAK") & "'," & "'" & ds.Tables(0).Rows(r).Item("COMA_MOVEMENT") & "'," & "'" & ds.Tables(0).Rows(r).Item("D_UPDATE") & "'," & "'" & ds.Tables(0).Rows(r).Item("CID") & "'," & "'" & ModVariable.vUSERID & "'," & "'2'," & "'3','0' " & "")
                    End If
                Else
                    'Import Data
                    Lc_BusinessEntity.Insertm_table(" m_accident (HOSPCODE,PID,SEQ,DATETIME_SERV,DATETIME_AE,AETYPE,AEPLACE,TYPEIN_AE,TRAFFIC,VEHICLE,ALCOHOL,NACROTIC_DRUG,BELT,HELMET,AIRWAY,STOPBLEED,SPLINT,FLUID,URGENCY,COMA_EYE,COMA_SPEAK,COMA_MOVEMENT,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & ModVariable.vHcode & "','" & ds.Tables(0).Rows(r).Item("PID") & "'," & "'" & ds.Tables(0).Rows(r).Item("SEQ") & "'," & "'" & ds.Tables(0).Rows(r).Item("DATETIME_SERV") & "'," & "'" & ds.Tables(0).Rows(r).Item("DATETIME_AE") & "'," & "'" & ds.Tables(0).Rows(r).Item("AETYPE") & "'," & "'" & ds.Tables(0).Rows(r).Item("AEPLACE") & "'," & "'" & ds.Tables(0).Rows(r).Item("TYPEIN_AE") & "'," & "'" & ds.Tables(0).Rows(r).Item("TRAFFIC") & "'," & "'" & ds.Tables(0).Rows(r).Item("VEHICLE") & "'," & "'" & ds.Tables(0).Rows(r).Item("ALCOHOL") & "'," & "'" & ds.Tables(0).Rows(r).Item("NACROTIC_DRUG") & "'," & "'" & ds.Tables(0).Rows(r).Item("BELT") & "'," & "'" & ds.Tables(0).Rows(r).Item("HELMET") & "'," & "'" & ds.Tables(0).Rows(r).Item("AIRWAY") & "'," & "'" & ds.Tables(0).Rows(r).Item("STOPBLEED") & "'," & "'" & ds.Tables(0).Rows(r).Item("SPLINT") & "'," & "'" & ds.Tables(0).Rows(r).Item("FLUID") & "'," & "'" & ds.Tables(0).Rows(r).Item("URGENCY") & "'," & "'" & ds.Tables(0).Rows(r).Item("COMA_EYE") & "'," & "'" & ds.Tables(0).Rows(r).Item("COMA_SPEAK") & "'," & "'" & ds.Tables(0).Rows(r).Item("COMA_MOVEMENT") & "'," & "'" & ds.Tables(0).Rows(r).Item("D_UPDATE") & "'," & "'" & ds.Tables(0).Rows(r).Item("CID") & "'," & "'" & ModVariable.vUSERID & "'," & "'2'," & "'3','0' " & "")
                End If

                ' Skipped rows are counted as well, so the label shows rows processed, not rows
                ' written.
                nRow += 1
                Label8.Text = "นำเข้าได้ " & nRow & " รายการ"
                Label8.Refresh()
                ' The percentage comes from rows done over rows fetched. For example, with three
                ' rows the bar reads 33, 67 and then 100, since 66.67 rounds up.
                ProgressBar1.Value = CInt(Math.Round(((r + 1) * 100) / ds.Tables(0).Rows.Count))
                ' An explicit repaint is needed because the loop keeps the message loop from
                ' redrawing the controls.
                ProgressBar1.Refresh()
            Next
        End If
        Cursor.Current = Cursors.Default
    End Sub
End Class
