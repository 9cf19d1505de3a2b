' Copies card rows from an ODBC data source into the local m_card table. CARD reads the newest
' locally stored card date and a stored query script, builds a SELECT for a date window, and fills
' a DataSet over ODBC. For each fetched row it reformats three dates, then inserts the row or
' replaces the local copy when the fetched D_UPDATE is newer. It shows progress on Label8 and
' ProgressBar1 as it goes. Rows are written with FILE_ID '0', which is the same filter the next
' run uses to find where to start.
Imports System.Data.Odbc

Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs the whole import on the UI thread, so the form updates only through the explicit
    ''' Refresh calls in the loop.
    ''' </summary>
    Private Sub CARD()
        Cursor.Current = Cursors.WaitCursor
        Dim vSQL1, vSQL2, vSQL3, vSQL4, vSDATE As String
        Dim ODBCCnn As OdbcConnection
        Dim OdbcComm As OdbcDataAdapter
        Dim DsODBC As DataSet
        Dim i As Integer
        Dim mUPDATE, mSTARTDATE, mEXPIREDATE As Date
        Dim iCountAll As Integer = 0
        Dim tmpSQl As String = ""
        Dim startTime As String = tmpUpdateTime
        Dim ConnectionString As String
        Dim temp_dataset As DataSet
        Dim tmpPID As Object
        Dim tmpDupdate, tmpSTARTDATE, tmpEXPIREDATE As String
        Dim tmpAll As String

        ' The lower bound of the date window is the newest D_UPDATE among rows this import has
        ' already written with FILE_ID '0'.
        temp_dataset = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_card ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If temp_dataset.Tables(0).Rows.Count > 0 Then
            ' The stored D_UPDATE is a 14-digit string, so its first eight characters become a
            ' dashed date: "20240315103000" gives "2024-03-15".
            tmpSQl = temp_dataset.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 4) & "-" & temp_dataset.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(4, 2) & "-" & temp_dataset.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(6, 2)
        Else
            ' This sentinel means no previous import exists, and it makes the query below skip its
            ' WHERE clause and fetch every row.
            tmpSQl = "00000000000000"
        End If
        vSQL2 = ""
        vSQL1 = ""
        vSDATE = ""
        vSQL3 = ""
        vSQL4 = ""
        ' The script row supplies the select list (SQL1), the FROM source (SQl2), a trailing
        ' clause (SQl4) and, in D_UPDATE, the name of the remote date column used in the WHERE
        ' filter.
        temp_dataset = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'CARD' ")
        If temp_dataset.Tables(0).Rows.Count > 0 Then
            vSQL1 = temp_dataset.Tables(0).Rows(0)("SQL1")
            vSQL2 = temp_dataset.Tables(0).Rows(0)("SQl2")
            vSQL3 = temp_dataset.Tables(0).Rows(0)("SQl3")
            vSQL4 = temp_dataset.Tables(0).Rows(0)("SQl4")
            vSDATE = temp_dataset.Tables(0).Rows(0)("D_UPDATE")
        End If

        ' When the box is checked, both picker dates replace the automatic window, and the
        ' sentinel no longer applies.
        If chkDate.Checked = True Then
            ' 543 is taken from the picker's year, so a picker year of 2567 gives 2024, as in
            ' "2024-01-31".
            tmpSQl = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
            startTime = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
        End If
        ODBCCnn = New OdbcConnection()
        DsODBC = New DataSet
        ConnectionString = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""
        Dim sSql As String = ""
        If tmpSQl = "00000000000000" Then
            sSql = "SELECT " & vSQL1 & " FROM " & vSQL2 & "  " & vSQL4 & " "
        Else
            ' Both bounds are quoted into a BETWEEN on the column named by vSDATE, and vSQL4 is
            ' appended after the WHERE.
            sSql = "SELECT " & vSQL1 & " FROM " & vSQL2 & " WHERE " & vSDATE & " BETWEEN '" & tmpSQl & "' AND  '" & startTime & "' " & vSQL4 & " "
        End If
        With ODBCCnn
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = ConnectionString
            .Open()
        End With
        OdbcComm = New OdbcDataAdapter(sSql, ConnectionString)
        OdbcComm.Fill(DsODBC)
        ODBCCnn.Close()
        'ตรวจสอบว่ามีข้อมูลหรือไม่   
        If DsODBC.Tables(0).Rows.Count > 0 Then
            For i = 0 To DsODBC.Tables(0).Rows.Count - 1
                ' The select list from the script must return PID, D_UPDATE, STARTDATE,
                ' EXPIREDATE, INSTYPE_OLD, INSTYPE_NEW, INSID, MAIN and SUB, because each is read
                ' by name.
                tmpPID = DsODBC.Tables(0).Rows(i)("PID")
                tmpDupdate = ""
                tmpSTARTDATE = ""
                tmpEXPIREDATE = ""

                If IsDBNull(DsODBC.Tables(0).Rows(i)("D_UPDATE")) = False Then
                    Try
                        mUPDATE = DsODBC.Tables(0).Rows(i)("D_UPDATE")
                        ' If the value cannot be cast to a Date, the Catch leaves the all-zero
                        ' 14-character value.
                        tmpDupdate = mUPDATE.ToString("yyyyMMddhhmmss")
                    Catch ex As Exception
                        tmpDupdate = "00000000000000"
                    End Try
                    If tmpDupdate.Length = 14 Then
                        ' 543 is taken from the four-digit year and the other ten digits are kept,
                        ' so "25670315103000" becomes "20240315103000".
                        tmpDupdate = (tmpDupdate.Substring(0, 4) - 543) & tmpDupdate.Substring(4, 10)
                    Else
                        tmpDupdate = "00000000000000"
                    End If
                Else
                    tmpDupdate = "00000000000000"
                End If

                If IsDBNull(DsODBC.Tables(0).Rows(i)("STARTDATE")) = False Then
                    mSTARTDATE = DsODBC.Tables(0).Rows(i)("STARTDATE")
                    tmpSTARTDATE = mSTARTDATE.ToString("yyyyMMdd")
                    If tmpSTARTDATE.Length = 8 Then
                        ' The same year shift is applied to the eight-digit start date. A null
                        ' date stays an empty string and is stored as ''.
                        tmpSTARTDATE = (tmpSTARTDATE.Substring(0, 4) - 543) & tmpSTARTDATE.Substring(4, 4)
                    Else
                        tmpSTARTDATE = ""
                    End If
                Else
                    tmpSTARTDATE = ""
                End If

                If IsDBNull(DsODBC.Tables(0).Rows(i)("EXPIREDATE")) = False Then
                    mEXPIREDATE = DsODBC.Tables(0).Rows(i)("EXPIREDATE")
                    tmpEXPIREDATE = mEXPIREDATE.ToString("yyyyMMdd")
                    If tmpEXPIREDATE.Length = 8 Then
                        tmpEXPIREDATE = (tmpEXPIREDATE.Substring(0, 4) - 543) & tmpEXPIREDATE.Substring(4, 4)
                    Else
                        tmpEXPIREDATE = ""
                    End If
                Else
                    tmpEXPIREDATE = ""
                End If

                ' PID is the match key, so each PID should have at most one local row. Only the
                ' first matching row is compared.
                temp_dataset = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", "m_card", " WHERE PID = '" & SqlValue(tmpPID) & "' ")
                If temp_dataset.Tables(0).Rows.Count > 0 Then
                    ' The local copy is replaced only when the fetched D_UPDATE is newer. An equal
                    ' or newer local value leaves the row untouched.
                    If temp_dataset.Tables(0).Rows(0)("D_UPDATE") < tmpDupdate Then
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_card", " WHERE PID = '" & SqlValue(tmpPID) & "' ")
                        ' The value order must match the column list passed to Insertm_table:
                        ' hospital code, source fields, shifted dates, user, STATUS_AF '2' and
                        ' FILE_ID '0'.
                        tmpAll = "'" & ModVariable.vHcode & "','" & SqlValue(DsODBC.Tables(0).Rows(i)("PID")) & "'," &
                               "'" & SqlValue(DsODBC.Tables(0).Rows(i)("INSTYPE_OLD")) & "'," &
                               "'" & SqlValue(DsODBC.Tables(0).Rows(i)("INSTYPE_NEW")) & "'," &
                               "'" & SqlValue(DsODBC.Tables(0).Rows(i)("INSID")) & "'," &
                               "'" & tmpSTARTDATE & "'," &
                               "'" & tmpEXPIREDATE & "'," &
                               "'" & SqlValue(DsODBC.Tables(0).Rows(i)("MAIN")) & "'," &
                               "'" & SqlValue(DsODBC.Tables(0).Rows(i)("SUB")) & "'," &
                               "'" & tmpDupdate & "'," &
                               "'" & ModVariable.vUSERID & "'," &
                               "'2'," &
                               "'0' "

                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_card (HOSPCODE,PID,INSTYPE_OLD,INSTYPE_NEW,INSID,STARTDATE,EXPIREDATE,MAIN,SUB,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", tmpAll)
                    End If
                Else
                    ' This builds the same value list as the replace branch, for a PID that has no
                    ' local row yet.
                    tmpAll = "'" & ModVariable.vHcode & "','" & SqlValue(DsODBC.Tables(0).Rows(i)("PID")) & "'," &
                               "'" & SqlValue(DsODBC.Tables(0).Rows(i)("INSTYPE_OLD")) & "'," &
                               "'" & SqlValue(DsODBC.Tables(0).Rows(i)("INSTYPE_NEW")) & "'," &
                               "'" & SqlValue(DsODBC.Tables(0).Rows(i)("INSID")) & "'," &
                               "'" & tmpSTARTDATE & "'," &
                               "'" & tmpEXPIREDATE & "'," &
                               "'" & SqlValue(DsODBC.Tables(0).Rows(i)("MAIN")) & "'," &
                               "'" & SqlValue(DsODBC.Tables(0).Rows(i)("SUB")) & "'," &
                               "'" & tmpDupdate & "'," &
                               "'" & ModVariable.vUSERID & "'," &
                               "'2'," &
                               "'0' "
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_card (HOSPCODE,PID,INSTYPE_OLD,INSTYPE_NEW,INSID,STARTDATE,EXPIREDATE,MAIN,SUB,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", tmpAll)
                End If
                ' Every fetched row is counted, including rows skipped because the local copy was
                ' not older.
                iCountAll = iCountAll + 1
                Label8.Text = "นำเข้าได้ " & iCountAll & " รายการ"
                Label8.Refresh()
                ' The percentage comes from the rows done so far, so row 3 of 12 gives 25 and the
                ' last row gives 100.
                ProgressBar1.Value = (i + 1) * 100 / DsODBC.Tables(0).Rows.Count
                ProgressBar1.Refresh()
            Next
        End If
        Cursor.Current = Cursors.Default
    End Sub
End Class
