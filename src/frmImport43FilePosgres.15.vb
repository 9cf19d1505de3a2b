' Copies rows from a PostgreSQL database, reached through an ODBC DSN built from the form's
' connection fields, into the local m_women table. The SELECT is put together from fragments
' stored in l_script_43_p3 under the name WOMEN. It is optionally limited to a date window, whose
' lower bound comes from the latest local FILE_ID '0' row or from the date pickers. Each fetched
' row is inserted if its PID is new, or replaces the local row only when its D_UPDATE is newer.
' Afterwards, CID is filled in from m_person.
Imports System.Data.OleDb
Imports System.Data.Odbc

Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

    Private Sub WOMEN()
        Cursor.Current = Cursors.WaitCursor

        Dim DBC As New OdbcConnection
        Dim DtSet As DataSet
        Dim DtSet1 As DataSet
        Dim cmd As String
        Dim n As Integer = 0
        Dim updateDate As String = ""
        Dim updateDateSyntax As String = tmpUpdateTime
        ' The newest D_UPDATE among previously imported rows (FILE_ID '0') becomes the default
        ' lower bound, so repeated runs fetch only newer remote rows.
        Dim sp1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_women ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")

        If sp1.Tables(0).Rows.Count > 0 Then
            ' Takes the first eight characters as YYYYMMDD and inserts dashes, giving YYYY-MM-DD;
            ' a stored value shorter than eight characters would throw here.
            updateDate = sp1.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 4) & "-" & sp1.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(4, 2) & "-" & sp1.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(6, 2)
        Else
            ' Sentinel meaning "no lower bound"; the query builder tests for this exact string to
            ' drop the WHERE clause.
            updateDate = "00000000000000"
        End If

        Dim tmpSQL1 As String = ""
        Dim tmpSQL2 As String = ""
        Dim tmpSQL3 As String = ""
        Dim tmpD_UPDATE As String = ""

        ' SQL1 is the column list, SQl2 the FROM source, SQl3 a trailing clause, and D_UPDATE the
        ' remote expression compared against the window.
        Dim spp As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'WOMEN' ")
        If spp.Tables(0).Rows.Count > 0 Then
            tmpSQL1 = spp.Tables(0).Rows(0).Item("SQL1")
            tmpSQL2 = spp.Tables(0).Rows(0).Item("SQl2")
            tmpSQL3 = spp.Tables(0).Rows(0).Item("SQl3")
            tmpD_UPDATE = spp.Tables(0).Rows(0).Item("D_UPDATE")
        End If


        If chkDate.Checked = True Then
            ' The year part has 543 subtracted before formatting, so a picker year of 2566 becomes
            ' 2023.
            updateDate = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
            ' Upper bound of the window; without the checkbox it keeps tmpUpdateTime.
            updateDateSyntax = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
        End If

        DBC = New OdbcConnection
        DtSet = New DataSet
        Dim conn_String As String = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""

        cmd = ""

        If updateDate = "00000000000000" Then
            cmd = "SELECT " & tmpSQL1 & " FROM " & tmpSQL2 & " " & tmpSQL3 & " "
        Else
            ' Half-open window: rows at the lower bound are included, rows at the upper bound are
            ' not.
            cmd = "SELECT " & tmpSQL1 & " FROM " & tmpSQL2 & " WHERE (" & tmpD_UPDATE & ") >= '" & updateDate & "' AND (" & tmpD_UPDATE & ") < '" & updateDateSyntax & "' " & tmpSQL3 & " "
        End If

        With DBC
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = conn_String
            .Open()
        End With

        ' The adapter receives the connection string rather than DBC, so it fills through its own
        ' connection, independent of DBC's open and close.
        Dim adapter As New OdbcDataAdapter(cmd, conn_String)
        adapter.Fill(DtSet)
        DBC.Close()

        If DtSet.Tables(0).Rows.Count > 0 Then
            Dim k As Integer
            For k = 0 To DtSet.Tables(0).Rows.Count - 1
                ' The remote result must expose PID and D_UPDATE columns, or this lookup throws.
                Dim SPID As Object = DtSet.Tables(0).Rows(k).Item("PID")
                Dim SDD As Object = DtSet.Tables(0).Rows(k).Item("D_UPDATE")

                DtSet1 = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", "m_women", " WHERE PID = '" & SPID & "' ")
                If DtSet1.Tables(0).Rows.Count > 0 Then
                    ' Remote rows whose D_UPDATE is equal to or older than the local one are
                    ' skipped, yet they are still counted in n below.
                    If DtSet1.Tables(0).Rows(0).Item("D_UPDATE") < SDD Then
                        ' Delete followed by insert acts as a replace; rows are written with
                        ' FILE_ID '0', so they feed the next run's default lower bound.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_women", " WHERE PID = '" & SPID & "' ")
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_women (HOSPCODE,PID,FPTYPE,NOFPCAUSE,TOTALSON,NUMBERSON,ABORTION,STILLBIRTH,D_UPDATE,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "" & "'" & ModVariable.vHcode & "','" & DtSet.Tables(0).Rows(k).Item("PID") & "'," & "'" & DtSet.Tables(0).Rows(k).Item("FPTYPE") & "'," & "'" & DtSet.Tables(0).Rows(k).Item("NOFPCAUSE") & "'," & "'" & DtSet.Tables(0).Rows(k).Item("TOTALSON") & "'," & "'" & DtSet.Tables(0).Rows(k).Item("NUMBERSON") & "'," & "'" & DtSet.Tables(0).Rows(k).Item("ABORTION") & "'," & "'" & DtSet.Tables(0).Rows(k).Item("STILLBIRTH") & "'," & "'" & DtSet.Tables(0).Rows(k).Item("D_UPDATE") & "'," & "'" & ModVariable.vUSERID & "'," & "'2'," & "'3','0' " & "")
                    End If
                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_women (HOSPCODE,PID,FPTYPE,NOFPCAUSE,TOTALSON,NUMBERSON,ABORTION,STILLBIRTH,D_UPDATE,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "" & "'" & ModVariable.vHcode & "','" & DtSet.Tables(0).Rows(k).Item("PID") & "'," & "'" & DtSet.Tables(0).Rows(k).Item("FPTYPE") & "'," & "'" & DtSet.Tables(0).Rows(k).Item("NOFPCAUSE") & "'," & "'" & DtSet.Tables(0).Rows(k).Item("TOTALSON") & "'," & "'" & DtSet.Tables(0).Rows(k).Item("NUMBERSON") & "'," & "'" & DtSet.Tables(0).Rows(k).Item("ABORTION") & "'," & "'" & DtSet.Tables(0).Rows(k).Item("STILLBIRTH") & "'," & "'" & DtSet.Tables(0).Rows(k).Item("D_UPDATE") & "'," & "'" & ModVariable.vUSERID & "'," & "'2'," & "'3','0' " & "")
                End If
                n = n + 1
                Label8.Text = "นำเข้าได้ " & n & " รายการ"
                Label8.Refresh()
                ' Percentage of rows processed; for example, the third of four rows gives 3 * 100
                ' / 4 = 75.
                ProgressBar1.Value = (k + 1) * 100 / DtSet.Tables(0).Rows.Count
                ProgressBar1.Refresh()
            Next
        End If

        ' Runs after the loop and fills every m_women row lacking a CID from m_person by matching
        ' PID, including rows that existed before this import.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_person a JOIN m_women b ON(a.PID = b.PID)", " b.CID = a.CID ", " IFNULL(b.CID,'') = '' ")

        Cursor.Current = Cursors.Default
    End Sub

End Class
