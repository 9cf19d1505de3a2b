' Imports rows from a PostgreSQL source reached over ODBC into the local m_prenatal table. The
' script row named PRENATAL in l_script_43_p3 supplies the SELECT pieces. The start date is either
' the newest D_UPDATE among rows this import wrote before, or the range picked on the form. Each
' fetched row is matched locally on GRAVIDA and CID and is inserted, or replaces the local row
' when the fetched D_UPDATE is newer. Progress is shown in Label8 and ProgressBar1.
Imports System.Data.Odbc
Imports MySql.Data.MySqlClient

Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form


    Private Sub PRENATAL()
        Cursor.Current = Cursors.WaitCursor
        Dim cn As OdbcConnection
        Dim da As OdbcDataAdapter
        Dim ds As DataSet
        Dim mysql As String
        Dim FIELD_MYSQL, WHERE_POSTGRES, FIELD1_MYSQL, UPDATE_TABLE As String
        Dim iCount As Integer = 0
        Dim Dtime As String = ""
        Dim ds_update As DataSet
        Dim ds_Script As DataSet
        Dim tmpUpdateTimeEnd As String
        ' The shared tmpUpdateTime value is the exclusive upper bound of the date filter unless a
        ' date range is chosen on the form.
        tmpUpdateTimeEnd = tmpUpdateTime
        ' FILE_ID '0' is the value this routine writes on every insert, so the newest such row
        ' marks how far the previous import got.
        ds_update = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", "m_prenatal",
                                                         " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If ds_update.Tables(0).Rows.Count > 0 Then
            ' Assumes D_UPDATE text starts with yyyyMMdd digits, e.g. "20240105123000" becomes
            ' "2024-01-05" for comparison in the source query.
            Dtime = ds_update.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 4) & "-" _
                & ds_update.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(4, 2) & "-" _
                & ds_update.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(6, 2)
        Else
            ' Sentinel meaning no earlier import exists, which later selects the unfiltered query.
            Dtime = "00000000000000"
        End If

        FIELD1_MYSQL = "" 'ฟิลที่กำหนด
        FIELD_MYSQL = "" 'ฟิลที่อยู่ใน view
        WHERE_POSTGRES = ""
        UPDATE_TABLE = ""
        ' Only the first matching script row is read: SQL1 is the select list, SQl2 the FROM
        ' source, SQl3 extra trailing clause text (null turned into empty), and D_UPDATE the
        ' expression the date range is applied to.
        ds_Script = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ",
                                                         " WHERE FILENAME = 'PRENATAL' ")
        If ds_Script.Tables(0).Rows.Count > 0 Then
            FIELD1_MYSQL = ds_Script.Tables(0).Rows(0)("SQL1")
            FIELD_MYSQL = ds_Script.Tables(0).Rows(0)("SQl2")
            WHERE_POSTGRES = ds_Script.Tables(0).Rows(0)("SQl3")
            UPDATE_TABLE = ds_Script.Tables(0).Rows(0)("D_UPDATE")
        End If

        ' A chosen range overrides the incremental start date, so the sentinel path is never taken
        ' when the box is checked.
        If chkDate.Checked = True Then
            ' The picker's formatted year is reduced by 543, e.g. 2567 becomes 2024, matching a
            ' Buddhist-era calendar in the current culture; month and day are copied unchanged.
            Dtime = CStr(CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" &
                DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" &
                DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)

            tmpUpdateTimeEnd = CStr(CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "-" &
                DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" &
                DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
        End If

        cn = New OdbcConnection
        ds = New DataSet
        ' The connection targets the ODBC data source named PG, with database, host, port and
        ' credentials taken from the form's text boxes.
        Dim mainconn As String = "Dsn=PG;" &
                                  "database=" & txtDatabaseName.Text & ";" &
                                  "server=" & txtHost.Text & ";" &
                                  "port=" & txtPort.Text & ";" &
                                  "uid=" & txtUserID.Text & ";" &
                                  "pwd=" & txtPassword.Text & ""
        mysql = ""
        ' Without a known start date every row the script selects is fetched.
        If Dtime = "00000000000000" Then
            mysql = "SELECT " & FIELD1_MYSQL & " FROM " & FIELD_MYSQL & " " & WHERE_POSTGRES & " "
        Else
            ' Half-open range: with Dtime "2024-01-05" and end "2024-02-01" rows from the 5th up
            ' to but not including February 1st are selected.
            mysql = "SELECT " & FIELD1_MYSQL & " FROM " & FIELD_MYSQL &
            " WHERE (" & UPDATE_TABLE & ") >= '" & Dtime & "' AND (" & UPDATE_TABLE & ") < '" & tmpUpdateTimeEnd & "' " & WHERE_POSTGRES & " "
        End If

        With cn
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = mainconn
            .Open()
        End With
        ' The adapter is built from the connection string rather than cn, so Fill opens and closes
        ' its own connection.
        da = New OdbcDataAdapter(mysql, mainconn)
        da.Fill(ds)
        cn.Close()
        ' Rows are handled one at a time; each one costs a lookup plus one or two writes on the
        ' local side.
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim GRAVIDA, CID, D_UPDATE As Object
                ' The source query must return GRAVIDA, CID and D_UPDATE columns (and the others
                ' inserted below), or the column lookups throw.
                GRAVIDA = ds.Tables(0).Rows(i)("GRAVIDA")
                CID = ds.Tables(0).Rows(i)("CID")
                D_UPDATE = ds.Tables(0).Rows(i)("D_UPDATE")
                ' GRAVIDA together with CID identifies a local prenatal record.
                Dim ds_ck As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID,D_UPDATE", " m_prenatal ",
                                                                            " WHERE GRAVIDA = '" & SqlValue(GRAVIDA) & "' AND CID = '" & SqlValue(CID) & "' ")
                If ds_ck.Tables(0).Rows.Count > 0 Then
                    ' The local copy is replaced only when strictly older; equal or newer local
                    ' rows are left as they are.
                    If ds_ck.Tables(0).Rows(0)("D_UPDATE") < D_UPDATE Then
                        ' Replacement is done as delete then insert rather than an update, so
                        ' every column is rewritten from the source row.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_prenatal ",
                                                                         " WHERE GRAVIDA = '" & SqlValue(GRAVIDA) & "' AND CID = '" & SqlValue(CID) & "'  ")
                        ' HOSPCODE and USER_REC come from the session module, and STATUS_AF '2',
                        ' MYDATA '3' and FILE_ID '0' are fixed; FILE_ID '0' is what the start-date
                        ' query at the top reads on the next run.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_prenatal (HOSPCODE,PID,GRAVIDA,LMP,EDC,VDRL_RESULT,HB_RESULT,HIV_RESULT,DATE_HCT,HCT_RESULT,THALASSEMIA,D_UPDATE,PROVIDER,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "" &
                                                          "'" & ModVariable.vHcode & "','" &
                                                          SqlValue(ds.Tables(0).Rows(i)("PID")) & "'," &
                                                          "'" & SqlValue(ds.Tables(0).Rows(i)("GRAVIDA")) & "'," &
                                                          "'" & SqlValue(ds.Tables(0).Rows(i)("LMP")) & "'," &
                                                          "'" & SqlValue(ds.Tables(0).Rows(i)("EDC")) & "'," &
                                                          "'" & SqlValue(ds.Tables(0).Rows(i)("VDRL_RESULT")) & "'," &
                                                          "'" & SqlValue(ds.Tables(0).Rows(i)("HB_RESULT")) & "'," &
                                                          "'" & SqlValue(ds.Tables(0).Rows(i)("HIV_RESULT")) & "'," &
                                                          "'" & SqlValue(ds.Tables(0).Rows(i)("DATE_HCT")) & "'," &
                                                          "'" & SqlValue(ds.Tables(0).Rows(i)("HCT_RESULT")) & "'," &
                                                          "'" & SqlValue(ds.Tables(0).Rows(i)("THALASSEMIA")) & "'," &
                                                          "'" & SqlValue(ds.Tables(0).Rows(i)("D_UPDATE")) & "'," &
                                                          "'" & SqlValue(ds.Tables(0).Rows(i)("PROVIDER")) & "'," &
                                                          "'" & SqlValue(ds.Tables(0).Rows(i)("CID")) & "'," &
                                                          "'" & ModVariable.vUSERID & "'," &
                                                          "'2'," &
                                                          "'3','0' " &
                                                          "")
                    End If
                Else
                    ' Same column list and values as the replacement insert, used when no local
                    ' row matches.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_prenatal (HOSPCODE,PID,GRAVIDA,LMP,EDC,VDRL_RESULT,HB_RESULT,HIV_RESULT,DATE_HCT,HCT_RESULT,THALASSEMIA,D_UPDATE,PROVIDER,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "" &
                                                                             "'" & ModVariable.vHcode & "','" &
                                                                             SqlValue(ds.Tables(0).Rows(i)("PID")) & "'," &
                                                                             "'" & SqlValue(ds.Tables(0).Rows(i)("GRAVIDA")) & "'," &
                                                                             "'" & SqlValue(ds.Tables(0).Rows(i)("LMP")) & "'," &
                                                                             "'" & SqlValue(ds.Tables(0).Rows(i)("EDC")) & "'," &
                                                                             "'" & SqlValue(ds.Tables(0).Rows(i)("VDRL_RESULT")) & "'," &
                                                                             "'" & SqlValue(ds.Tables(0).Rows(i)("HB_RESULT")) & "'," &
                                                                             "'" & SqlValue(ds.Tables(0).Rows(i)("HIV_RESULT")) & "'," &
                                                                             "'" & SqlValue(ds.Tables(0).Rows(i)("DATE_HCT")) & "'," &
                                                                             "'" & SqlValue(ds.Tables(0).Rows(i)("HCT_RESULT")) & "'," &
                                                                             "'" & SqlValue(ds.Tables(0).Rows(i)("THALASSEMIA")) & "'," &
                                                                             "'" & SqlValue(ds.Tables(0).Rows(i)("D_UPDATE")) & "'," &
                                                                             "'" & SqlValue(ds.Tables(0).Rows(i)("PROVIDER")) & "'," &
                                                                             "'" & SqlValue(ds.Tables(0).Rows(i)("CID")) & "'," &
                                                                             "'" & ModVariable.vUSERID & "'," &
                                                                             "'2'," &
                                                                             "'3','0' " &
                                                                             "")
                End If

                ' Counts every processed row, including those skipped because the local copy was
                ' newer.
                iCount = iCount + 1
                Label8.Text = "นำเข้าได้ " & iCount & " รายการ"
                Label8.Refresh()
                ' Percentage of rows handled: with 250 rows and i = 124, (125 * 100 / 250) gives
                ' 50.
                ProgressBar1.Value = ((i + 1) * 100 / ds.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next
        End If
        Cursor.Current = Cursors.Default
    End Sub

End Class
