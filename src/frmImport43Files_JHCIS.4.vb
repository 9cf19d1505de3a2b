' A timer tick fixes the shared tmpUpdateTime window end and calls ImportData, and PERSON copies
' person rows from a second database into the local m_person table, one batch at a time. PERSON
' reads its select list, source table, filter and timestamp expression from a script row chosen by
' vImport43. It then limits the query to rows between a start stamp and an end stamp. The start is
' the newest local m_person row tagged FILE_ID '0', unless chkDate is ticked, in which case the
' two date pickers supply both bounds. Each fetched row is inserted, or it replaces an existing
' row with the same encoded CID only when its D_UPDATE is larger.
Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form


    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The interval is reset on every tick, so a change to NumericUpDown1 takes effect from the
        ' next cycle; a value of 5 gives 5 * 60000 = 300000 ms.
        Timer1.Interval = NumericUpDown1.Value * 60000

        ' The 14-character stamp is rebuilt from its first four characters minus 543, followed by
        ' the next ten characters; a prefix of 2600 becomes 2057. It is set before ImportData
        ' because PERSON uses tmpUpdateTime as its default exclusive upper bound.
        tmpUpdateTime = (ClsBusiness.Lc_Business.MySQL_Sysdate_add(NumericUpDown1.Value).ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate_add(NumericUpDown1.Value).ToString.Substring(4, 10)
        Call ImportData()
        ' Shows the current server time, with the same year shift, once the import call has
        ' returned.
        Label17.Text = ModEnCrypt.Thaidate_D_UPDATE((ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10))
        Label17.Refresh()
    End Sub

#Region "PERSON"
    Private Sub PERSON()
        Cursor.Current = Cursors.WaitCursor
        Dim Ds_Import, Ds_Templete, Ds_Sql, Ds_Update As DataSet
        Dim sqlndead As String
        Dim count_in As Integer = 0
        Dim TmpSqlIN As String
        Dim D_Update_start As String = ""
        ' Defaults to the window end captured by the last timer tick; chkDate can replace it
        ' below.
        Dim D_Update_end As String = tmpUpdateTime
        Dim xquery, xtable, xDb, xcondition, xDb_D_UPDATE As String
        xquery = ""
        xtable = ""
        xcondition = ""
        xDb_D_UPDATE = ""
        ' A vImport43 value of "1" reads the script from l_script_43_p1, and any other value reads
        ' it from l_script_43_p2; both queries select the same columns.
        If vImport43 = "1" Then
            Ds_Templete = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'PERSON' ")
        Else
            Ds_Templete = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'PERSON' ")
        End If
        ' Without a matching PERSON script row, the query parts stay empty strings.
        If Ds_Templete.Tables(0).Rows.Count > 0 Then
            xquery = Ds_Templete.Tables(0).Rows(0)("SQL1")
            xtable = Ds_Templete.Tables(0).Rows(0)("SQl2")
            xcondition = Ds_Templete.Tables(0).Rows(0)("SQl3")
            xDb_D_UPDATE = Ds_Templete.Tables(0).Rows(0)("D_UPDATE")
        End If
        ' The newest local stamp among rows this import wrote acts as the watermark for the next
        ' run, because inserted rows carry FILE_ID '0'.
        Ds_Update = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", "m_person", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If Ds_Update.Tables(0).Rows.Count > 0 Then
            ' Only the date part is kept and the time is zeroed, so the window restarts at
            ' midnight of the last imported day and re-reads that whole day. Rows already present
            ' are then filtered by the D_UPDATE check below.
            D_Update_start = Ds_Update.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            ' An all-zero start makes the first run take every source row below the end stamp.
            D_Update_start = "00000000000000" ' 14  หลัก20190216000000
        End If

        ' A manual range overrides both bounds. The start gets time 000000 and the end gets
        ' 999999, each with the same year shift as the timer stamp, so the second picker's whole
        ' day is included.
        If chkDate.Checked = True Then
            D_Update_start = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            D_Update_end = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        Else

        End If

        ' The bounds are compared as strings, which follows numeric order when the template's
        ' D_UPDATE expression yields the same 14-digit form as the bounds.
        sqlndead = "SELECT " & xquery & " FROM " & xtable & " WHERE " & xcondition & " AND ((" & xDb_D_UPDATE & ") >= '" & D_Update_start & "' " & "AND (" & xDb_D_UPDATE & ") < '" & D_Update_end & "')"

        ' The query runs through Lc_Business2, a separate path from the Lc_Business one that reads
        ' and writes m_person.
        Ds_Import = ClsBusiness2.Lc_Business2.SELECT_SQL(sqlndead)
        If Ds_Import.Tables(0).Rows.Count > 0 Then

            For countin As Integer = 0 To Ds_Import.Tables(0).Rows.Count - 1
                Try
                    Dim Tmpcid, Tmpd_Update As String
                    ' CID is encoded before the lookup because m_person stores CID, NAME and LNAME
                    ' in encoded form, as the inserts below show.
                    Tmpcid = ModEnCrypt.Encode(Ds_Import.Tables(0).Rows(countin)("CID"))
                    Tmpd_Update = Ds_Import.Tables(0).Rows(countin)("D_UPDATE")
                    Dim DS_Duplicate As DataSet
                    DS_Duplicate = ClsBusiness.Lc_Business.SELECT_TABLE("CID,D_UPDATE", "m_person", " WHERE CID = '" & EscapeSql(Tmpcid) & "'  ")
                    If DS_Duplicate.Tables(0).Rows.Count > 0 Then

                        ' Both stamps are parsed as Long. An incoming row replaces the stored one
                        ' only if it is strictly newer, so an equal or older stamp leaves the
                        ' local row untouched.
                        If CLng(DS_Duplicate.Tables(0).Rows(0)("D_UPDATE")) < CLng(Tmpd_Update) Then
                            ' A delete followed by a full insert replaces the whole row instead of
                            ' updating single columns.
                            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_person", " WHERE CID = '" & EscapeSql(Tmpcid) & "' ")
                            ' The source TEL value fills both TELEPHONE and MOBILE. The fixed tail
                            ' sets USER_REC '1', STATUS_AF '2' and FILE_ID '0', the tag that the
                            ' watermark query reads.
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_person " & "(" &
                                                               "HOSPCODE,CID,PID,HID,PRENAME,NAME,LNAME,HN,SEX,BIRTH,MSTATUS,OCCUPATION_OLD,OCCUPATION_NEW,RACE,NATION,RELIGION,EDUCATION,FSTATUS,FATHER,MOTHER,COUPLE," &
                                                               "VSTATUS,MOVEIN,DISCHARGE,DDISCHARGE,ABOGROUP,RHGROUP,LABOR,PASSPORT,TYPEAREA,D_UPDATE,TELEPHONE,MOBILE,USER_REC,STATUS_AF,FILE_ID)",
                                                               "'" & vHcode & "'," & "'" & EscapeSql(ModEnCrypt.Encode(Ds_Import.Tables(0).Rows(countin)("CID"))) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("PID")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("HID")) & "'," &
                                                               "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("PRENAME")) & "'," & "'" & EscapeSql(ModEnCrypt.Encode(Ds_Import.Tables(0).Rows(countin)("NAME"))) & "'," & "'" & EscapeSql(ModEnCrypt.Encode(Ds_Import.Tables(0).Rows(countin)("LNAME"))) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("HN")) & "'," &
                                                               "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("SEX")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("BIRTH")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("MSTATUS")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("OCCUPATION_OLD")) & "'," &
                                                               "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("OCCUPATION_NEW")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("RACE")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("NATION")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("RELIGION")) & "'," &
                                                               "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("EDUCATION")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("FSTATUS")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("FATHER")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("MOTHER")) & "'," &
                                                               "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("COUPLE")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("VSTATUS")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("MOVEIN")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("DISCHARGE")) & "'," &
                                                               "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("DDISCHARGE")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("ABOGROUP")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("RHGROUP")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("LABOR")) & "'," &
                                                               "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("PASSPORT")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("TYPEAREA")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("D_UPDATE")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("TEL")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("TEL")) & "'," & "'1'," & "'2'," & "'0' " & "")
                        End If
                    Else
                        ' A CID not yet present is inserted with the same column list and fixed
                        ' values as the replace path.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_person " & "(" &
                                                               "HOSPCODE,CID,PID,HID,PRENAME,NAME,LNAME,HN,SEX,BIRTH,MSTATUS,OCCUPATION_OLD,OCCUPATION_NEW,RACE,NATION,RELIGION,EDUCATION,FSTATUS,FATHER,MOTHER,COUPLE," &
                                                               "VSTATUS,MOVEIN,DISCHARGE,DDISCHARGE,ABOGROUP,RHGROUP,LABOR,PASSPORT,TYPEAREA,D_UPDATE,TELEPHONE,MOBILE,USER_REC,STATUS_AF,FILE_ID)",
                                                               "'" & vHcode & "'," & "'" & EscapeSql(ModEnCrypt.Encode(Ds_Import.Tables(0).Rows(countin)("CID"))) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("PID")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("HID")) & "'," &
                                                               "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("PRENAME")) & "'," & "'" & EscapeSql(ModEnCrypt.Encode(Ds_Import.Tables(0).Rows(countin)("NAME"))) & "'," & "'" & EscapeSql(ModEnCrypt.Encode(Ds_Import.Tables(0).Rows(countin)("LNAME"))) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("HN")) & "'," &
                                                               "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("SEX")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("BIRTH")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("MSTATUS")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("OCCUPATION_OLD")) & "'," &
                                                               "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("OCCUPATION_NEW")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("RACE")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("NATION")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("RELIGION")) & "'," &
                                                               "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("EDUCATION")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("FSTATUS")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("FATHER")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("MOTHER")) & "'," &
                                                               "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("COUPLE")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("VSTATUS")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("MOVEIN")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("DISCHARGE")) & "'," &
                                                               "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("DDISCHARGE")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("ABOGROUP")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("RHGROUP")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("LABOR")) & "'," &
                                                               "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("PASSPORT")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("TYPEAREA")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("D_UPDATE")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("TEL")) & "'," & "'" & EscapeSql(Ds_Import.Tables(0).Rows(countin)("TEL")) & "'," & "'1'," & "'2'," & "'0' " & "")

                    End If

                    ' This counter runs after the If, so rows skipped as not newer are still
                    ' counted. A row that throws jumps to the Catch and is not counted.
                    count_in += 1
                    Label8.Text = "นำเข้าได้ " & count_in & " รายการ"
                    Label8.Refresh()
                    ' Gives an integer percent of rows processed; with 3 rows, index 0 gives 100/3
                    ' = 33.3, stored as 33, and the last index gives 100.
                    ProgressBar1.Value = (((countin) + 1) * 100) / Ds_Import.Tables(0).Rows.Count
                    ProgressBar1.Refresh()

                Catch ex As Exception

                End Try
            Next
        End If
        ' Restores the cursor set at the start of the method.
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Convert.ToString turns DBNull or Nothing into an empty string. The result has its quotes and
    ''' backslashes escaped so it can sit between the single quotes of the built SQL.
    ''' </summary>
    Private Function EscapeSql(ByVal value As Object) As String
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(Convert.ToString(value))
    End Function

#End Region

End Class
