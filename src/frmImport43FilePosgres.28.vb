' Imports family-planning rows from a PostgreSQL source, reached over ODBC, into the local m_fp
' table. FP builds its source query from a stored script row and a date window. The window starts
' at the newest previously imported row, or at the picker dates when chkDate is ticked. Each
' fetched row is matched locally on CID, FPTYPE and DATE_SERV. It is inserted when new, replaced
' when the source copy has a later D_UPDATE, and otherwise left alone.
Imports System.Data.OleDb
Imports System.Data.Odbc

Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form


    Private Sub FP()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim n = 0

        Dim cur_D_UPDATE = ""
        Dim bkTimeD = tmpUpdateTime

        Dim chkFile_ID As DataSet
        ' Only rows stamped FILE_ID '0' are considered, which is the value FP writes on insert, so
        ' each run resumes from the latest D_UPDATE of its own earlier imports.
        chkFile_ID = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_fp ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If chkFile_ID.Tables(0).Rows.Count > 0 Then
            ' Keeps the first eight characters of D_UPDATE as yyyy-MM-dd, e.g. "20240315…" becomes
            ' "2024-03-15".
            cur_D_UPDATE = chkFile_ID.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 4) & "-" & chkFile_ID.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(4, 2) & "-" & chkFile_ID.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(6, 2)
        Else
            cur_D_UPDATE = "00000000000000"
        End If

        Dim fDbname As String = ""
        Dim fTabname As String = ""
        Dim fWhere As String = ""
        Dim fColname As String = ""

        Dim my_Lib As DataSet
        ' SQL1 supplies the select list, SQl2 the source table and SQl3 an optional trailing
        ' clause, with NULL turned into an empty string; the D_UPDATE column holds the expression
        ' the date window filters on. If no FP row exists, all four stay empty and the query
        ' cannot run.
        my_Lib = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'FP' ")
        If my_Lib.Tables(0).Rows.Count > 0 Then
            fColname = my_Lib.Tables(0).Rows(0).Item("SQL1")
            fTabname = my_Lib.Tables(0).Rows(0).Item("SQl2")
            fWhere = my_Lib.Tables(0).Rows(0).Item("SQl3")
            fDbname = my_Lib.Tables(0).Rows(0).Item("D_UPDATE")
        End If

        If chkDate.Checked Then
            ' The picker years have 543 subtracted, e.g. 2567-03-15 becomes 2024-03-15.
            cur_D_UPDATE = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
            bkTimeD = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
        End If

        Dim flagConn As New OdbcConnection
        Dim dsLocal As New DataSet
        ' The window is half-open: rows at the start date are included, rows at bkTimeD are not.
        Dim strsqlText As String = "SELECT " & fColname & " FROM " & fTabname & " WHERE (" & fDbname & ") >= '" & cur_D_UPDATE & "' AND (" & fDbname & ") < '" & bkTimeD & "' " & fWhere & " "

        Dim ConString As String = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""

        With flagConn
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = ConString
            .Open()
        End With

        ' The adapter opens its own connection from ConString, so the query does not depend on
        ' flagConn.
        Dim da1 As Data.Odbc.OdbcDataAdapter = New OdbcDataAdapter(strsqlText, ConString)
        da1.Fill(dsLocal)

        flagConn.Close()

        ' The select list must return CID, FPTYPE, DATE_SERV, D_UPDATE, PID, SEQ, FPPLACE and
        ' PROVIDER, or the Item lookups fail.
        If dsLocal.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dsLocal.Tables(0).Rows.Count - 1
                Dim fCID = dsLocal.Tables(0).Rows(i).Item("CID")
                Dim fFPTYPE = dsLocal.Tables(0).Rows(i).Item("FPTYPE")
                Dim fDATE_SERV = dsLocal.Tables(0).Rows(i).Item("DATE_SERV")
                Dim fD_UPDATE = dsLocal.Tables(0).Rows(i).Item("D_UPDATE")

                Dim chk As DataSet
                chk = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", "m_fp", " WHERE CID = '" & SqlText(fCID) & "' AND FPTYPE = '" & SqlText(fFPTYPE) & "' AND DATE_SERV = '" & SqlText(fDATE_SERV) & "' ")
                If chk.Tables(0).Rows.Count > 0 Then
                    ' A matched row whose stored D_UPDATE is equal or later is skipped, but it is
                    ' still counted in n.
                    If chk.Tables(0).Rows(0).Item("D_UPDATE") < fD_UPDATE Then
                        ' Deleting before reinserting keeps a single local row per CID, FPTYPE and
                        ' DATE_SERV.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_fp", " WHERE CID = '" & SqlText(fCID) & "' AND FPTYPE = '" & SqlText(fFPTYPE) & "' AND DATE_SERV = '" & SqlText(fDATE_SERV) & "' ")
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_fp (HOSPCODE,PID,SEQ,DATE_SERV,FPTYPE,FPPLACE,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & ModVariable.vHcode & "','" & SqlText(dsLocal.Tables(0).Rows(i).Item("PID")) & "'," & "'" & SqlText(dsLocal.Tables(0).Rows(i).Item("SEQ")) & "'," & "'" & SqlText(dsLocal.Tables(0).Rows(i).Item("DATE_SERV")) & "'," & "'" & SqlText(dsLocal.Tables(0).Rows(i).Item("FPTYPE")) & "'," & "'" & SqlText(dsLocal.Tables(0).Rows(i).Item("FPPLACE")) & "'," & "'" & SqlText(dsLocal.Tables(0).Rows(i).Item("PROVIDER")) & "'," & "'" & SqlText(dsLocal.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & "'" & SqlText(dsLocal.Tables(0).Rows(i).Item("CID")) & "'," & "'" & ModVariable.vUSERID & "','2','3','0' " & "")
                    End If
                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_fp (HOSPCODE,PID,SEQ,DATE_SERV,FPTYPE,FPPLACE,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & ModVariable.vHcode & "','" & SqlText(dsLocal.Tables(0).Rows(i).Item("PID")) & "'," & "'" & SqlText(dsLocal.Tables(0).Rows(i).Item("SEQ")) & "'," & "'" & SqlText(dsLocal.Tables(0).Rows(i).Item("DATE_SERV")) & "'," & "'" & SqlText(dsLocal.Tables(0).Rows(i).Item("FPTYPE")) & "'," & "'" & SqlText(dsLocal.Tables(0).Rows(i).Item("FPPLACE")) & "'," & "'" & SqlText(dsLocal.Tables(0).Rows(i).Item("PROVIDER")) & "'," & "'" & SqlText(dsLocal.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & "'" & SqlText(dsLocal.Tables(0).Rows(i).Item("CID")) & "'," & "'" & ModVariable.vUSERID & "','2','3','0' " & "")
                End If
                n = n + 1
                Label8.Text = "นำเข้าได้ " & n & " รายการ"
                Label8.Refresh()
                ' The percentage is row-based, e.g. with 3 rows it becomes 33, 67 and then 100.
                ProgressBar1.Value = CInt(((i + 1) * 100) / dsLocal.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub


End Class
