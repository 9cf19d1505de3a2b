' Copies address rows from an external database over ODBC into the local m_address table and shows
' progress on the form. The method first takes the newest local D_UPDATE stamp among rows with
' FILE_ID '0' as the lower bound of a date window. It then loads the query parts stored under
' FILENAME 'ADDRESS' in l_script_43_p3, and if chkDate is ticked it takes both bounds from the two
' date pickers instead. It runs one SELECT and, for each returned row, inserts it, replaces an
' older local row with the same PID and ADDRESSTYPE, or leaves a newer local row alone. It relies
' on the form-level values tmpUpdateTime, vHcode and vUSERID.
Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

    Private Sub ADDRESS()
        Cursor.Current = Cursors.WaitCursor
        Dim AliasConnection As Odbc.OdbcConnection
        Dim Dataadapter1 As Odbc.OdbcDataAdapter

        Dim Dataset1 As DataSet
        Dim I1 As Integer
        Dim PIDVal, ADDRESSTYPEVal As Object
        Dim ADDRESSVal, SQLCode, SQLADDRESS As String
        Dim D_UpdateExit As String
        Dim SQL_Field, SQL2, SQL3, SQL_D_Update, SQL_EX As String
        Dim Result As DataSet
        Dim Count As Integer = 0
        D_UpdateExit = ""

        ' The upper bound of the window defaults to tmpUpdateTime and is replaced only when
        ' chkDate is ticked.
        Dim strFiletime As String = tmpUpdateTime

        ' The local D_UPDATE is read as text that starts with yyyyMMdd and is reshaped to
        ' yyyy-MM-dd, so "20240131093000" becomes "2024-01-31". Stored values shorter than 8
        ' characters make Substring throw.
        Result = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_address ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If Result.Tables(0).Rows.Count > 0 Then
            D_UpdateExit = Result.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 4) & "-" & Result.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(4, 2) & "-" & Result.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(6, 2)
        Else
            ' Fourteen zeros mark that there is no earlier import, and the check before the SELECT
            ' is built uses them to drop the date filter.
            D_UpdateExit = "00000000000000"
        End If

        SQL_Field = ""
        SQL2 = ""
        SQL3 = ""
        SQL_EX = ""
        SQL_D_Update = ""
        ' SQL1 holds the column list, SQl2 the source, SQl3 the base condition, and D_UPDATE the
        ' name of the source date column used in BETWEEN. If no row matches, all of these stay
        ' empty strings.
        Result = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'ADDRESS' ")
        If Result.Tables(0).Rows.Count > 0 Then
            SQL_Field = Result.Tables(0).Rows(0)("SQL1")
            SQL2 = Result.Tables(0).Rows(0)("SQl2")
            SQL3 = Result.Tables(0).Rows(0)("SQl3")
            SQL_EX = Result.Tables(0).Rows(0)("SQl4")
            SQL_D_Update = Result.Tables(0).Rows(0)("D_UPDATE")
        End If
        If chkDate.Checked = True Then
            ' The year from each picker is reduced by 543, so a picker showing 2567-03-05 gives
            ' "2567"-543 = 2024, which yields "2024-03-05". Ticking chkDate always replaces the
            ' sentinel, so the date filter is then always applied.
            D_UpdateExit = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
            strFiletime = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
        End If
        AliasConnection = New Odbc.OdbcConnection
        Dataset1 = New DataSet
        SQLADDRESS = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""

        SQLCode = ""
        ' With the sentinel, every row matching SQL3 is fetched. Otherwise only rows whose date
        ' column lies between the two bounds are fetched, with both ends included.
        If D_UpdateExit = "00000000000000" Then
            SQLCode = "SELECT " & SQL_Field & " FROM " & SQL2 & " WHERE " & SQL3 & "  "
        Else
            SQLCode = "SELECT " & SQL_Field & " FROM " & SQL2 & " WHERE " & SQL3 & " AND (" & SQL_D_Update & " BETWEEN '" & D_UpdateExit & "' AND  '" & strFiletime & "')  "
        End If


        With AliasConnection
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = SQLADDRESS
            .Open()
        End With

        ' The adapter is built from the connection string, so it makes its own connection, and
        ' Fill opens it, loads the result into Dataset1.Tables(0) and closes it again.
        Dataadapter1 = New Odbc.OdbcDataAdapter(SQLCode, SQLADDRESS)
        Dataadapter1.Fill(Dataset1)

        AliasConnection.Close()

        ' With zero rows the loop is skipped, so the label and progress bar keep their earlier
        ' values.
        If Dataset1.Tables(0).Rows.Count > 0 Then
            For I1 = 0 To Dataset1.Tables(0).Rows.Count - 1


                PIDVal = Dataset1.Tables(0).Rows(I1)("PID")
                ADDRESSTYPEVal = Dataset1.Tables(0).Rows(I1)("ADDRESSTYPE")
                ADDRESSVal = ""
                If IsDBNull(Dataset1.Tables(0).Rows(I1)("D_UPDATE")) = False Then
                    ' The source date becomes a 14-character stamp with 543 taken off the year.
                    ' For example, 2567-01-31 09:05:07 gives "25670131090507", and 2567-543 = 2024
                    ' makes it "20240131090507".
                    ADDRESSVal = CDate(Dataset1.Tables(0).Rows(I1)("D_UPDATE")).ToString("yyyyMMddhhmmss")
                    If ADDRESSVal.Length = 14 Then
                        ADDRESSVal = CDbl(ADDRESSVal.Substring(0, 4)) - 543 & ADDRESSVal.Substring(4, 10)
                    Else
                        ' A stamp that is not 14 characters, or a null date, falls back to
                        ' fourteen zeros. This is the lowest possible value, so it never beats an
                        ' existing digit stamp in the comparison below.
                        ADDRESSVal = "00000000000000"
                    End If
                Else
                    ADDRESSVal = "00000000000000"
                End If

                ' The local table is matched on PID plus ADDRESSTYPE, and only the first matching
                ' row is compared.
                Result = ClsBusiness.Lc_Business.SELECT_TABLE("PID,ADDRESSTYPE,D_UPDATE", "m_address", " WHERE PID = '" & PIDVal & "' AND ADDRESSTYPE = '" & ADDRESSTYPEVal & "' ")
                If Result.Tables(0).Rows.Count > 0 Then
                    ' The local row is replaced only when its stamp is strictly older. When the
                    ' stamps are equal or the local one is newer, nothing is written for this
                    ' source row.
                    If Result.Tables(0).Rows(0)("D_UPDATE") < ADDRESSVal Then
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_address", " WHERE PID = '" & PIDVal & "' AND ADDRESSTYPE = '" & ADDRESSTYPEVal & "' ")
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_address (HOSPCODE,PID,ADDRESSTYPE,HOUSE_ID,HOUSETYPE,ROOMNO,CONDO,HOUSENO,SOISUB,SOIMAIN,ROAD,VILLANAME,VILLAGE,TAMBON,AMPUR,CHANGWAT,TELEPHONE,MOBILE,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "" & "'" & vHcode & "','" & Dataset1.Tables(0).Rows(I1)("PID") & "'," & _
                                                "'" & Dataset1.Tables(0).Rows(I1)("ADDRESSTYPE") & "'," & _
                                                "'" & Dataset1.Tables(0).Rows(I1)("HOUSE_ID") & "'," & _
                                                "'" & Dataset1.Tables(0).Rows(I1)("HOUSETYPE") & "'," & _
                                                "'" & Dataset1.Tables(0).Rows(I1)("ROOMNO") & "'," & _
                                                "'" & Dataset1.Tables(0).Rows(I1)("CONDO") & "'," & _
                                                "'" & Dataset1.Tables(0).Rows(I1)("HOUSENO") & "'," & _
                                                 "'" & Dataset1.Tables(0).Rows(I1)("SOISUB") & "'," & _
                                                "'" & Dataset1.Tables(0).Rows(I1)("SOIMAIN") & "'," & _
                                                "'" & Dataset1.Tables(0).Rows(I1)("ROAD") & "'," & _
                                                "'" & Dataset1.Tables(0).Rows(I1)("VILLANAME") & "'," & _
                                                "'" & Dataset1.Tables(0).Rows(I1)("VILLAGE") & "'," & _
                                                "'" & Dataset1.Tables(0).Rows(I1)("TAMBON") & "'," & _
                                                "'" & Dataset1.Tables(0).Rows(I1)("AMPUR") & "'," & _
                                                "'" & Dataset1.Tables(0).Rows(I1)("CHANGWAT") & "'," & _
                                                "'" & Dataset1.Tables(0).Rows(I1)("TELEPHONE") & "'," & _
                                                "'" & Dataset1.Tables(0).Rows(I1)("MOBILE") & "'," & _
                                                "'" & ADDRESSVal & "'," & _
                                                   "'" & vUSERID & "'," & _
                                               "'2'," & _
                                                  "'0' " & _
                                               "")
                    End If
                Else

                    ' A key with no local row is inserted with the same column values as the
                    ' replacement path.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_address (HOSPCODE,PID,ADDRESSTYPE,HOUSE_ID,HOUSETYPE,ROOMNO,CONDO,HOUSENO,SOISUB,SOIMAIN,ROAD,VILLANAME,VILLAGE,TAMBON,AMPUR,CHANGWAT,TELEPHONE,MOBILE,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "" & "'" & vHcode & "','" & Dataset1.Tables(0).Rows(I1)("PID") & "'," & _
                     "'" & Dataset1.Tables(0).Rows(I1)("ADDRESSTYPE") & "'," & _
                     "'" & Dataset1.Tables(0).Rows(I1)("HOUSE_ID") & "'," & _
                     "'" & Dataset1.Tables(0).Rows(I1)("HOUSETYPE") & "'," & _
                     "'" & Dataset1.Tables(0).Rows(I1)("ROOMNO") & "'," & _
                     "'" & Dataset1.Tables(0).Rows(I1)("CONDO") & "'," & _
                     "'" & Dataset1.Tables(0).Rows(I1)("HOUSENO") & "'," & _
                     "'" & Dataset1.Tables(0).Rows(I1)("SOISUB") & "'," & _
                      "'" & Dataset1.Tables(0).Rows(I1)("SOIMAIN") & "'," & _
                     "'" & Dataset1.Tables(0).Rows(I1)("ROAD") & "'," & _
                     "'" & Dataset1.Tables(0).Rows(I1)("VILLANAME") & "'," & _
                     "'" & Dataset1.Tables(0).Rows(I1)("VILLAGE") & "'," & _
                     "'" & Dataset1.Tables(0).Rows(I1)("TAMBON") & "'," & _
                     "'" & Dataset1.Tables(0).Rows(I1)("AMPUR") & "'," & _
                     "'" & Dataset1.Tables(0).Rows(I1)("CHANGWAT") & "'," & _
                     "'" & Dataset1.Tables(0).Rows(I1)("TELEPHONE") & "'," & _
                     "'" & Dataset1.Tables(0).Rows(I1)("MOBILE") & "'," & _
                       "'" & ADDRESSVal & "'," & _
                        "'" & vUSERID & "'," & _
                    "'2'," & _
                     "'0' " & _
                    "")

                End If
                ' Count rises for every source row, including rows skipped because their local
                ' copy is newer, so the label shows rows processed, not rows written.
                Count = Count + 1
                Label8.Text = "นำเข้าได้ " & Count & " รายการ"
                Label8.Refresh()
                ' The bar shows the percentage of rows handled so far. For 3 rows, the first pass
                ' gives 100/3 = 33.3, which is stored as 33, and the last pass gives exactly 100.
                ProgressBar1.Value = ((I1 + 1) * 100) / Dataset1.Tables(0).Rows.Count
                ProgressBar1.Refresh()
            Next
        End If
        ' The default cursor is restored only after the loop finishes normally.
        Cursor.Current = Cursors.Default

    End Sub


End Class
