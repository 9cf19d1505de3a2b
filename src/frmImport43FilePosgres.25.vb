' Merges antenatal-care rows from an external database into the local m_anc table. The external
' database is reached through the ODBC DSN named PG. ANC reads a locally stored script row to
' build the external query and limits it to a date window. For each fetched row, it finds a local
' row with the same CID, GRAVIDA and DATE_SERV. If the incoming D_UPDATE is newer, it replaces
' that row; if there is no match, it inserts the row. Label8 and ProgressBar1 show progress as
' rows are handled.
Imports FenvaTro.ClsBusinessEntity
Imports System.Data.Odbc
Imports MySql.Data.MySqlClient

Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

#Region "ฟังชั่นสำหรับนำเข้าข้อมูล 43"


    ''' <summary>
    ''' Rows written here get FILE_ID '0'. That is the value the start-date lookup filters on, so
    ''' each run resumes from the newest row an earlier run stored.
    ''' </summary>
    Private Sub ANC()
        Cursor.Current = Cursors.WaitCursor 'รูปหมาแบ็ก
        Dim gconnec = New OdbcConnection
        Dim mydata As DataSet = New DataSet()
        Dim dataGrid As DataSet

        Dim FIELD_name, TABLE_name, Wheretext, ID_update As String
        Dim rowIsInCount As Integer = 0
        Dim DATStart As String = ""
        ' The upper bound is exclusive in the query, so rows whose update value equals DATStop are
        ' not fetched.
        Dim DATStop As String = tmpUpdateTime
        ' Takes the newest local D_UPDATE and reshapes its first eight characters from yyyyMMdd to
        ' yyyy-MM-dd. A value shorter than eight characters makes Substring throw.
        dataGrid = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_anc ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If dataGrid.Tables(0).Rows.Count > 0 Then
            DATStart = String.Concat(dataGrid.Tables(0).Rows(0).Item("D_UPDATE").ToString().Substring(0, 4), "-", dataGrid.Tables(0).Rows(0).Item("D_UPDATE").ToString().Substring(4, 2), "-", dataGrid.Tables(0).Rows(0).Item("D_UPDATE").ToString().Substring(6, 2))
        Else
            ' This lower bound is used only when m_anc has no row with FILE_ID '0'.
            DATStart = "00000000000000"
        End If

        ID_update = ""
        FIELD_name = ""
        TABLE_name = ""
        Wheretext = ""


        ' The script row supplies the select list (SQL1), the source table (SQl2), an extra filter
        ' (SQl3, which becomes empty when null) and the expression that the date window tests
        ' (D_UPDATE). All four stay empty strings when no ANC script row exists.
        dataGrid = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'ANC' ")
        If dataGrid.Tables(0).Rows.Count > 0 Then
            FIELD_name = dataGrid.Tables(0).Rows(0).Item("SQL1")
            TABLE_name = dataGrid.Tables(0).Rows(0).Item("SQl2")
            Wheretext = dataGrid.Tables(0).Rows(0).Item("SQl3")
            ID_update = dataGrid.Tables(0).Rows(0).Item("D_UPDATE")
        End If

        ' A manual range overrides both computed bounds. Each picker's year has 543 subtracted, so
        ' a picker year Y is sent as Y-543 in yyyy-MM-dd form.
        If chkDate.Checked = True Then 'ต้องการส่งข้อมูลตามวันที่กำหนดเอง
            DATStart = String.Concat(CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543, "-", DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2), "-", DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2))
            DATStop = String.Concat(CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543, "-", DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2), "-", DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2))
        End If

        Dim connstring As String = ""
        connstring = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""
        Dim strsql As String = ""

        ' Wheretext is followed directly by AND, so the script's filter must be a complete
        ' condition. The window is half-open: at or after the start and before the stop.
        strsql = "SELECT " & FIELD_name & " FROM " & TABLE_name & " WHERE " & Wheretext & "  AND  ((" & ID_update & ") >= ? AND (" & ID_update & ") < ?)  "

        With gconnec
            ' The connection string can only be replaced while the connection is closed.
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = connstring
            .Open()
        End With

        Dim dachdak As OdbcDataAdapter
        Dim cmdSelect As New OdbcCommand(strsql, gconnec)
        ' ODBC binds ? markers by position, not by name, so DATStart must be added before DATStop.
        cmdSelect.Parameters.Add("@DATStart", OdbcType.VarChar).Value = If(DATStart, "")
        cmdSelect.Parameters.Add("@DATStop", OdbcType.VarChar).Value = If(DATStop, "")
        dachdak = New OdbcDataAdapter(cmdSelect)

        ' Fill puts the result in mydata.Tables(0), which the loop below reads. The connection is
        ' closed right after, so the merge uses only local calls.
        dachdak.Fill(mydata)
        gconnec.Close()

        ' The script's select list must return CID, GRAVIDA, DATE_SERV, D_UPDATE, PID, SEQ, ANCNO,
        ' GA, ANCRESULT, ANCPLACE and PROVIDER, because the loop reads these by name.
        If mydata.Tables(0).Rows.Count > 0 Then
            Dim CID As Object
            Dim GRAVIDA As Object
            Dim DATE_SERV As Object
            Dim DATE_UPDATE As Object
            For i As Integer = 0 To mydata.Tables(0).Rows.Count - 1
                CID = mydata.Tables(0).Rows(i).Item("CID")
                GRAVIDA = mydata.Tables(0).Rows(i).Item("GRAVIDA")
                DATE_SERV = mydata.Tables(0).Rows(i).Item("DATE_SERV")
                DATE_UPDATE = mydata.Tables(0).Rows(i).Item("D_UPDATE")
                ' CID, GRAVIDA and DATE_SERV together act as the match key between the source and
                ' m_anc.
                dataGrid = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", "m_anc", " WHERE CID = '" & SqlValue(CID) & "' AND GRAVIDA = '" & SqlValue(GRAVIDA) & "' AND DATE_SERV = '" & SqlValue(DATE_SERV) & "' ")
                If dataGrid.Tables(0).Rows.Count > 0 Then
                    ' Both values are Objects, so this comparison is late-bound. A local row with
                    ' an equal or newer D_UPDATE is left untouched.
                    If dataGrid.Tables(0).Rows(0).Item("D_UPDATE") < DATE_UPDATE Then
                        ' Deleting by the key before inserting leaves exactly one local row for
                        ' that key.
                        Lc_BusinessEntity.Delete_table("m_anc", " WHERE CID = '" & SqlValue(CID) & "' AND GRAVIDA = '" & SqlValue(GRAVIDA) & "' AND DATE_SERV = '" & SqlValue(DATE_SERV) & "' ")
                        ' The last four values are the current user, STATUS_AF '2', MYDATA '3' and
                        ' FILE_ID '0'.
                        Lc_BusinessEntity.Insertm_table(" m_anc (HOSPCODE,PID,SEQ,DATE_SERV,GRAVIDA,ANCNO,GA,ANCRESULT,ANCPLACE,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & ModVariable.vHcode & "','" & SqlValue(mydata.Tables(0).Rows(i).Item("PID")) & "'," & _
                                                      "'" & SqlValue(mydata.Tables(0).Rows(i).Item("SEQ")) & "'," & _
                                                     "'" & SqlValue(mydata.Tables(0).Rows(i).Item("DATE_SERV")) & "'," & "" & _
                                                      "'" & SqlValue(mydata.Tables(0).Rows(i).Item("GRAVIDA")) & "'," & _
                                                      "'" & SqlValue(mydata.Tables(0).Rows(i).Item("ANCNO")) & "'," & _
                                                      "'" & SqlValue(mydata.Tables(0).Rows(i).Item("GA")) & "'," & _
                                                      "'" & SqlValue(mydata.Tables(0).Rows(i).Item("ANCRESULT")) & "'," & _
                                                      "'" & SqlValue(mydata.Tables(0).Rows(i).Item("ANCPLACE")) & "'," & _
                                                      "'" & SqlValue(mydata.Tables(0).Rows(i).Item("PROVIDER")) & "'," & _
                                                      "'" & SqlValue(mydata.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & _
                                                      "'" & SqlValue(mydata.Tables(0).Rows(i).Item("CID")) & "'," & _
                                                      "'" & ModVariable.vUSERID & "'," & _
                                                      "'2'," & "'3','0' " & "")
                    End If
                Else
                    ' A key with no local match is inserted with the same column values as the
                    ' replacement path.
                    Lc_BusinessEntity.Insertm_table(" m_anc (HOSPCODE,PID,SEQ,DATE_SERV,GRAVIDA,ANCNO,GA,ANCRESULT,ANCPLACE,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & ModVariable.vHcode & "','" & SqlValue(mydata.Tables(0).Rows(i).Item("PID")) & "'," & _
                                                  "'" & SqlValue(mydata.Tables(0).Rows(i).Item("SEQ")) & "'," & _
                                                 "'" & SqlValue(mydata.Tables(0).Rows(i).Item("DATE_SERV")) & "'," & "" & _
                                                  "'" & SqlValue(mydata.Tables(0).Rows(i).Item("GRAVIDA")) & "'," & _
                                                  "'" & SqlValue(mydata.Tables(0).Rows(i).Item("ANCNO")) & "'," & _
                                                  "'" & SqlValue(mydata.Tables(0).Rows(i).Item("GA")) & "'," & _
                                                  "'" & SqlValue(mydata.Tables(0).Rows(i).Item("ANCRESULT")) & "'," & _
                                                  "'" & SqlValue(mydata.Tables(0).Rows(i).Item("ANCPLACE")) & "'," & _
                                                  "'" & SqlValue(mydata.Tables(0).Rows(i).Item("PROVIDER")) & "'," & _
                                                  "'" & SqlValue(mydata.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & _
                                                  "'" & SqlValue(mydata.Tables(0).Rows(i).Item("CID")) & "'," & _
                                                  "'" & ModVariable.vUSERID & "'," & _
                                                  "'2'," & "'3','0' " & "")

                End If

                ' The count rises for every fetched row, including rows that were skipped because
                ' they were not newer.
                rowIsInCount = rowIsInCount + 1
                Label8.Text = "นำเข้าได้ " & rowIsInCount & " รายการ"
                Label8.Refresh()
                ' The value is the share of rows processed so far. For example, after 1 of 3 rows,
                ' 100/3 = 33.33, which CInt rounds to 33; after the last row it is exactly 100.
                ProgressBar1.Value = CInt(((i + 1) * 100) / (mydata.Tables(0).Rows.Count))
                ProgressBar1.Refresh()
            Next
        End If
        ' The cursor is restored only when no step above throws.
        Cursor.Current = Cursors.Default
    End Sub

#End Region

End Class
