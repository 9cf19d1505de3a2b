' Imports a provider list from a PostgreSQL source reached through ODBC into the local m_provider
' table. PROVIDER reads a stored query template, picks a date window, fetches the matching source
' rows, and then merges them into m_provider one CID at a time while updating a count label and a
' progress bar. The rows it inserts carry FILE_ID '0', and that is the same filter it uses to find
' where the next import should start.
Imports FenvaTro.ClsBusiness
Imports FenvaTro.ModVariable
Imports ICSharpCode.SharpZipLib
Imports FenvaTro.ClsUtil
Imports FenvaTro.ClsBusinessEntity
Imports System.Data.OleDb


Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

    Private Sub PROVIDER()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim OdbcCon As Odbc.OdbcConnection
        Dim Adpt As Odbc.OdbcDataAdapter
        Dim PtDs As DataSet
        Dim sql As String
        Dim tmpSQL1 As String
        Dim tmpSQL2 As String
        Dim tmpSQL3 As String
        Dim tmpD_Update As String
        Dim tmpRecord As Integer = 0
        Dim tmpMaxD_Update As String = ""
        Dim tmpFileName As String = tmpUpdateTime
        Dim dt As DataSet
        Dim strCID As Object
        Dim strD_Update As Object

        ' Finds the newest D_UPDATE among rows that earlier imports wrote with FILE_ID '0'. IFNULL
        ' turns a null FILE_ID into an empty string, so those rows do not match.
        dt = Lc_Business.SELECT_TABLE("D_UPDATE", "m_provider", " WHERE IFNULL(FILE_ID,'') = '" & "0" & "' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If dt.Tables(0).Rows.Count > 0 Then
            ' Takes the first eight characters as yyyyMMdd and reformats them with dashes. For
            ' example, "20230115103000" becomes "2023-01-15". The stored value must be at least
            ' eight characters long.
            tmpMaxD_Update = dt.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 4) & "-" & dt.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(4, 2) & "-" & dt.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(6, 2)
        Else
            ' Used when there are no earlier imported rows. It serves as the text lower bound of
            ' the window.
            tmpMaxD_Update = "00000000000000"
        End If

        tmpSQL1 = ""
        tmpSQL2 = ""
        tmpSQL3 = ""
        tmpD_Update = ""

        ' Loads the query parts stored for PROVIDER: the column list, the FROM source, an optional
        ' trailing clause that IFNULL turns into an empty string, and the expression used as the
        ' row date. If no script row exists, all four stay empty.
        dt = Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = '" & "PROVIDER" & "' ")
        If dt.Tables(0).Rows.Count > 0 Then
            tmpSQL1 = dt.Tables(0).Rows(0).Item("SQL1")
            tmpSQL2 = dt.Tables(0).Rows(0).Item("SQl2")
            tmpSQL3 = dt.Tables(0).Rows(0).Item("SQl3")
            tmpD_Update = dt.Tables(0).Rows(0).Item("D_UPDATE")
        End If

        ' When the date option is checked, the two pickers replace both window bounds. Each picker
        ' year has 543 subtracted, so a picker showing 2566-03-01 gives "2023-03-01".
        If chkDate.Checked = True Then
            tmpMaxD_Update = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
            tmpFileName = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
        End If

        OdbcCon = New System.Data.Odbc.OdbcConnection
        PtDs = New DataSet

        Dim sqlconn As String
        sqlconn = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""
        ' The window is half-open. It includes rows whose date is on or after the lower bound and
        ' excludes rows dated on the upper bound itself.
        sql = "SELECT " & tmpSQL1 & " FROM " & tmpSQL2 & " WHERE (" & tmpD_Update & ") >= '" & tmpMaxD_Update & "' AND (" & tmpD_Update & ") < '" & tmpFileName & "' " & tmpSQL3 & " "
        With OdbcCon
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = sqlconn
            .Open()
        End With
        ' The adapter is given the connection string rather than OdbcCon, so Fill works through
        ' its own connection.
        Adpt = New System.Data.Odbc.OdbcDataAdapter(sql, sqlconn)
        Adpt.Fill(PtDs)
        OdbcCon.Close()

        If PtDs.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To PtDs.Tables(0).Rows.Count - 1
                strCID = PtDs.Tables(0).Rows(i).Item("CID")
                strD_Update = PtDs.Tables(0).Rows(i).Item("D_UPDATE")
                ' Looks up the local row by CID to choose between replacing it, skipping it, or
                ' inserting it.
                dt = Lc_Business.SELECT_TABLE("CID,D_UPDATE", " m_provider ", " WHERE  CID = '" & EscapeValue(strCID) & "' ")
                If dt.Tables(0).Rows.Count > 0 Then
                    ' The local row is replaced only when the source D_UPDATE is strictly newer.
                    ' When the dates are equal or the local one is newer, the existing row is
                    ' kept.
                    If dt.Tables(0).Rows(0).Item("D_UPDATE") < strD_Update Then
                        ' The old row is deleted first so that the insert below leaves a single
                        ' row for this CID.
                        Lc_BusinessEntity.Delete_table(" m_provider", " WHERE CID = '" & EscapeValue(strCID) & "'  ")
                        ' m_provider
                        Lc_BusinessEntity.Insertm_table(" m_provider (HOSPCODE,PROVIDER,REGISTERNO,COUNCIL,CID,PRENAME,NAME,LNAME,SEX,BIRTH,PROVIDERTYPE,STARTDATE,OUTDATE,MOVEFROM,MOVETO,D_UPDATE,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & vHcode & "','" & EscapeValue(PtDs.Tables(0).Rows(i).Item("PROVIDER")) & "'," & "'" & EscapeValue(PtDs.Tables(0).Rows(i).Item("REGISTERNO")) & "'," & "'" & EscapeValue(PtDs.Tables(0).Rows(i).Item("COUNCIL")) & "'," & "'" & EscapeValue(PtDs.Tables(0).Rows(i).Item("CID")) & "'," & "'" & EscapeValue(PtDs.Tables(0).Rows(i).Item("PRENAME")) & "'," & "'" & EscapeValue(PtDs.Tables(0).Rows(i).Item("NAME")) & "'," & "'" & EscapeValue(PtDs.Tables(0).Rows(i).Item("LNAME")) & "'," & "'" & EscapeValue(PtDs.Tables(0).Rows(i).Item("SEX")) & "'," & "'" & EscapeValue(PtDs.Tables(0).Rows(i).Item("BIRTH")) & "'," & "'" & EscapeValue(PtDs.Tables(0).Rows(i).Item("PROVIDERTYPE")) & "'," & "'" & EscapeValue(PtDs.Tables(0).Rows(i).Item("STARTDATE")) & "'," & "'" & EscapeValue(PtDs.Tables(0).Rows(i).Item("OUTDATE")) & "'," & "'" & EscapeValue(PtDs.Tables(0).Rows(i).Item("MOVEFROM")) & "'," & "'" & EscapeValue(PtDs.Tables(0).Rows(i).Item("MOVETO")) & "'," & "'" & EscapeValue(PtDs.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & "'" & vUSERID & "'," & "'2'," & "'3','0' " & "")
                    End If
                Else
                    ' m_provider
                    Lc_BusinessEntity.Insertm_table(" m_provider (HOSPCODE,PROVIDER,REGISTERNO,COUNCIL,CID,PRENAME,NAME,LNAME,SEX,BIRTH,PROVIDERTYPE,STARTDATE,OUTDATE,MOVEFROM,MOVETO,D_UPDATE,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & vHcode & "','" & EscapeValue(PtDs.Tables(0).Rows(i).Item("PROVIDER")) & "'," & "'" & EscapeValue(PtDs.Tables(0).Rows(i).Item("REGISTERNO")) & "'," & "'" & EscapeValue(PtDs.Tables(0).Rows(i).Item("COUNCIL")) & "'," & "'" & EscapeValue(PtDs.Tables(0).Rows(i).Item("CID")) & "'," & "'" & EscapeValue(PtDs.Tables(0).Rows(i).Item("PRENAME")) & "'," & "'" & EscapeValue(PtDs.Tables(0).Rows(i).Item("NAME")) & "'," & "'" & EscapeValue(PtDs.Tables(0).Rows(i).Item("LNAME")) & "'," & "'" & EscapeValue(PtDs.Tables(0).Rows(i).Item("SEX")) & "'," & "'" & EscapeValue(PtDs.Tables(0).Rows(i).Item("BIRTH")) & "'," & "'" & EscapeValue(PtDs.Tables(0).Rows(i).Item("PROVIDERTYPE")) & "'," & "'" & EscapeValue(PtDs.Tables(0).Rows(i).Item("STARTDATE")) & "'," & "'" & EscapeValue(PtDs.Tables(0).Rows(i).Item("OUTDATE")) & "'," & "'" & EscapeValue(PtDs.Tables(0).Rows(i).Item("MOVEFROM")) & "'," & "'" & EscapeValue(PtDs.Tables(0).Rows(i).Item("MOVETO")) & "'," & "'" & EscapeValue(PtDs.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & "'" & vUSERID & "'," & "'2'," & "'3','0' " & "")

                End If
                ' The count goes up for every fetched row, including rows skipped as not newer, so
                ' the label reports rows processed rather than rows written.
                tmpRecord = tmpRecord + 1
                Label8.Text = "นำเข้าได้ " & tmpRecord & " รายการ"
                Label8.Refresh()
                ' Gives a percentage of rows done that is rounded to an integer. For example, row
                ' 1 of 3 gives 33, and the last row always gives 100.
                ProgressBar1.Value = ((i + 1) * 100) / PtDs.Tables(0).Rows.Count
                ProgressBar1.Refresh()
            Next
        End If
        ' Puts the cursor back. An exception thrown earlier skips this line.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub


End Class
