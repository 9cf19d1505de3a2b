' Pulls drug-allergy rows from a PostgreSQL database over ODBC into the local m_drugallergy table.
' DRUGALLERGY first reads a query template stored for 'DRUGALLERGY' in l_script_43_p3. It fills
' the template with a date window, taken either from the newest local D_UPDATE marked FILE_ID '0'
' or from the two date pickers, and runs it with a connection string built from the form's text
' boxes. Each fetched row is matched locally on CID plus DRUGALLERGY: new pairs are inserted,
' older local copies are replaced, and the label and progress bar advance per row.
Imports System.IO.StreamReader
Imports System.Data
Imports System.Data.Odbc
Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form


#Region "MoiDay43"

    Private Sub DRUGALLERGY()
        Cursor.Current = Windows.Forms.Cursors.WaitCursor

        Dim cn As OdbcConnection
        Dim da As OdbcDataAdapter
        Dim ds As DataSet
        Dim ds2 As DataSet
        Dim SqlString As String
        Dim connStrPG As String
        Dim x As Integer

        Dim SQL1, Sql2, sql3 As String
        Dim StartTime, EndTime, tmpStartTime, tmpEndTime As String
        Dim record As Integer = 0
        StartTime = ""
        ' The window's upper bound defaults to tmpUpdateTime and is exclusive in the generated
        ' query.
        EndTime = tmpUpdateTime

        ' FILE_ID '0' is the same marker this method writes on every insert, so this finds the
        ' newest previously imported row as the resume point.
        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", "m_drugallergy", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")

        If ds2.Tables(0).Rows.Count > 0 Then
            ' Assumes the stored D_UPDATE text begins with eight digits YYYYMMDD, which are
            ' reshaped to YYYY-MM-DD.
            StartTime = ds2.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 4) & _
                        "-" & ds2.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(4, 2) & _
                        "-" & ds2.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(6, 2)
        Else
            ' With no earlier import, this literal becomes the lower bound, so that bound does not
            ' come from any local row.
            StartTime = "00000000000000"
        End If


        tmpStartTime = ""
        Sql2 = ""
        sql3 = ""
        tmpEndTime = ""


        ' Despite the variable names, tmpStartTime receives the select list (SQL1), Sql2 the FROM
        ' source, sql3 a clause appended after the date filter, and tmpEndTime the expression
        ' compared against the window. With no matching row, all four stay empty.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'DRUGALLERGY' ")

        If ds.Tables(0).Rows.Count > 0 Then

            tmpStartTime = ds.Tables(0).Rows(0)("SQL1")
            Sql2 = ds.Tables(0).Rows(0)("SQl2")
            sql3 = ds.Tables(0).Rows(0)("SQl3")
            tmpEndTime = ds.Tables(0).Rows(0)("D_UPDATE")

        End If


        ' Manual dates override both bounds. 543 is subtracted from the picker's four-digit year,
        ' so a formatted year of 3000 becomes 2457.
        If chkDate.Checked = True Then
            StartTime = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & _
             "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & _
             "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
            EndTime = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & _
                 "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & _
                 "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
        End If


        cn = New OdbcConnection
        ds = New DataSet
        connStrPG = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""


        ' Lower bound is inclusive and upper exclusive. The select list must return CID,
        ' DRUGALLERGY, D_UPDATE, PID and the other columns read by name below.
        SqlString = "SELECT " & tmpStartTime & " FROM " & Sql2 & " WHERE (" & tmpEndTime & ") >= '" & StartTime & "' AND (" & tmpEndTime & ") < '" & EndTime & "' " & sql3 & " "
        With cn
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = connStrPG
            .Open()
        End With

        ' The adapter is built from the connection string rather than cn, so Fill uses its own
        ' connection and the rows do not come through cn.
        da = New OdbcDataAdapter(SqlString, connStrPG)

        da.Fill(ds)
        cn.Close()


        If ds.Tables(0).Rows.Count > 0 Then

            For x = 0 To ds.Tables(0).Rows.Count - 1

                Dim tmpDrugAllergy As DataSet
                Dim chkCID As Object
                Dim chkD_UPDATE As Object
                Dim chkDRUGALLERGY As Object


                chkCID = ds.Tables(0).Rows(x).Item("CID")
                chkDRUGALLERGY = ds.Tables(0).Rows(x).Item("DRUGALLERGY")
                chkD_UPDATE = ds.Tables(0).Rows(x).Item("D_UPDATE")

                ' Existing local rows are identified by the CID and DRUGALLERGY pair, with both
                ' values passed through SqlText before being concatenated.
                tmpDrugAllergy = ClsBusiness.Lc_Business.SELECT_TABLE("CID,D_UPDATE", " m_drugallergy ", " WHERE CID = '" & SqlText(chkCID) & "' AND DRUGALLERGY = '" & SqlText(chkDRUGALLERGY) & "' ")

                If tmpDrugAllergy.Tables(0).Rows.Count > 0 Then

                    ' Replacement happens only when the local D_UPDATE is strictly older. An equal
                    ' or newer local row is left untouched, though it still counts toward record.
                    If tmpDrugAllergy.Tables(0).Rows(0)("D_UPDATE") < chkD_UPDATE Then
                        ' Deleting every local row for the pair before inserting keeps a single
                        ' row per pair after the update.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_drugallergy ", " WHERE CID = '" & SqlText(chkCID) & "' AND DRUGALLERGY = '" & SqlText(chkDRUGALLERGY) & "' ")

                        ' HOSPCODE comes from vHcode and USER_REC from vUSERID, not from the
                        ' source row. The trailing fixed values set STATUS_AF '2', MYDATA '3' and
                        ' FILE_ID '0'.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_drugallergy (HOSPCODE,PID,DATERECORD,DRUGALLERGY,DNAME,TYPEDX,ALEVEL,SYMPTOM,INFORMANT,INFORMHOSP,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", _
                                                                          "'" & vHcode & "','" & SqlText(ds.Tables(0).Rows(x).Item("PID")) & "'," & _
                                                                         "'" & SqlText(ds.Tables(0).Rows(x).Item("DATERECORD")) & "'," & _
                                                                         "'" & SqlText(ds.Tables(0).Rows(x).Item("DRUGALLERGY")) & "'," & _
                                                                         "'" & SqlText(ds.Tables(0).Rows(x).Item("DNAME")) & "'," & _
                                                                         "'" & SqlText(ds.Tables(0).Rows(x).Item("TYPEDX")) & "'," & _
                                                                         "'" & SqlText(ds.Tables(0).Rows(x).Item("ALEVEL")) & "'," & _
                                                                         "'" & SqlText(ds.Tables(0).Rows(x).Item("SYMPTOM")) & "'," & _
                                                                         "'" & SqlText(ds.Tables(0).Rows(x).Item("INFORMANT")) & "'," & _
                                                                         "'" & SqlText(ds.Tables(0).Rows(x).Item("INFORMHOSP")) & "'," & _
                                                                         "'" & SqlText(ds.Tables(0).Rows(x).Item("D_UPDATE")) & "'," & _
                                                                         "'" & SqlText(ds.Tables(0).Rows(x).Item("CID")) & "'," & _
                                                                         "'" & vUSERID & "','2','3','0' " & _
                                                                         "")
                    End If


                Else



                    ' Pairs with no local row are inserted with the same column mapping and fixed
                    ' values as the replacement path.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_drugallergy (HOSPCODE,PID,DATERECORD,DRUGALLERGY,DNAME,TYPEDX,ALEVEL,SYMPTOM,INFORMANT,INFORMHOSP,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", _
                                                                      "'" & vHcode & "','" & SqlText(ds.Tables(0).Rows(x).Item("PID")) & "'," & _
                                                                     "'" & SqlText(ds.Tables(0).Rows(x).Item("DATERECORD")) & "'," & _
                                                                     "'" & SqlText(ds.Tables(0).Rows(x).Item("DRUGALLERGY")) & "'," & _
                                                                     "'" & SqlText(ds.Tables(0).Rows(x).Item("DNAME")) & "'," & _
                                                                     "'" & SqlText(ds.Tables(0).Rows(x).Item("TYPEDX")) & "'," & _
                                                                     "'" & SqlText(ds.Tables(0).Rows(x).Item("ALEVEL")) & "'," & _
                                                                     "'" & SqlText(ds.Tables(0).Rows(x).Item("SYMPTOM")) & "'," & _
                                                                     "'" & SqlText(ds.Tables(0).Rows(x).Item("INFORMANT")) & "'," & _
                                                                     "'" & SqlText(ds.Tables(0).Rows(x).Item("INFORMHOSP")) & "'," & _
                                                                     "'" & SqlText(ds.Tables(0).Rows(x).Item("D_UPDATE")) & "'," & _
                                                                     "'" & SqlText(ds.Tables(0).Rows(x).Item("CID")) & "'," & _
                                                                     "'" & vUSERID & "','2','3','0' " & _
                                                                     "")

                End If

                ' Counts every fetched row, including ones skipped because the local copy was not
                ' older.
                record = record + 1

                Label8.Text = "นำเข้าได้ " & record & " รายการ"
                Label8.Refresh()

                ' Percentage of rows processed. For example, x = 2 with 8 rows gives 3 * 100 / 8 =
                ' 37.5, which CInt rounds to 38.
                ProgressBar1.Value = CInt((((x + 1) * 100) / ds.Tables(0).Rows.Count))

                ProgressBar1.Refresh()

            Next

        End If

        Cursor.Current = Windows.Forms.Cursors.Default
    End Sub


#End Region

End Class
