' Imports person records from an external PostgreSQL database, reached through ODBC, into the
' local m_person table. The select list, the source and the date column come from a script row in
' l_script_43_p3. The date window starts from the newest row this import wrote earlier, unless the
' user picks a range. Each fetched row has its CID, NAME and LNAME encoded with ModEnCrypt.Encode
' and its dates shifted down 543 years before it is written. An existing row is replaced only when
' the incoming D_UPDATE sorts later.
Imports System.Data.Odbc
Imports Microsoft.VisualBasic.FileIO
Imports CHNFileReader
Imports ComLib
Imports DataAccess
Imports ThaiNationalIDCard
Imports System.Security.Cryptography

Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole person import in one pass: it works out the date window, fetches the source
    ''' rows, then merges each row into m_person while updating the progress controls.
    ''' </summary>
    Private Sub PERSON()
        Cursor.Current = Cursors.WaitCursor
        Dim vdSub As DataSet
        Dim vdSub1 As DataSet
        Dim SqlCheck As DataSet
        Dim ds As DataSet
        Dim conSub As OdbcConnection
        Dim daSub As OdbcDataAdapter
        Dim strConn As String
        Dim strSql As String
        Dim y As Integer = 0
        Dim CID As String
        Dim BIRTH As String
        Dim D_BIRTH As Date
        Dim MoveIn As String
        Dim D_MoveIn As Date
        Dim DDischarge As String
        Dim D_DDischarge As Date
        Dim D_UPDATE As String
        Dim D_D_UPDATE As Date
        ' The upper bound of the date window comes from tmpUpdateTime unless chkDate is checked.
        Dim MaxDate As String = tmpUpdateTime
        Dim DStart As String = ""
        Dim SQL1 As String = ""
        Dim SQl2 As String = ""
        Dim SQl3 As String = ""
        Dim D_UPDATECol As String = ""

        ' Reads the query parts for PERSON: SQL1 is the select list, SQl2 the FROM clause text,
        ' and D_UPDATE the name of the source column used for the date filter; if no row matches,
        ' all of them stay empty strings.
        vdSub1 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'PERSON' ")
        If vdSub1.Tables(0).Rows.Count > 0 Then
            SQL1 = vdSub1.Tables(0).Rows(0)("SQL1")
            SQl2 = vdSub1.Tables(0).Rows(0)("SQl2")
            SQl3 = vdSub1.Tables(0).Rows(0)("SQl3")
            D_UPDATECol = vdSub1.Tables(0).Rows(0)("D_UPDATE")
        End If

        ' Rows inserted by this method carry FILE_ID '0', so the newest of them marks where the
        ' previous run stopped.
        vdSub = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", "m_person", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If vdSub.Tables(0).Rows.Count > 0 Then
            ' Stored D_UPDATE is a yyyyMMddhhmmss string, so characters 0-3, 4-5 and 6-7 become a
            ' yyyy-MM-dd date; for example, 20240315093000 gives 2024-03-15.
            DStart = vdSub.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 4) & "-" & vdSub.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(4, 2) & "-" & vdSub.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(6, 2)
        Else
            ' This marker means no earlier import row exists; it is tested below to fetch the
            ' whole source without a date filter.
            DStart = "00000000000000"
        End If

        If chkDate.Checked = True Then
            ' A checked chkDate replaces both ends of the window with the picker dates and takes
            ' 543 from the year as formatted; a picker formatted as 25670315 yields 2024-03-15.
            DStart = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
            MaxDate = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
        End If

        conSub = New OdbcConnection
        ds = New DataSet
        ' The connection string is built from the form's text boxes on the DSN named PG and is
        ' used again by the adapter below.
        strConn = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""
        strSql = ""
        If DStart = "00000000000000" Then
            strSql = "SELECT " & SQL1 & " FROM " & SQl2 & "  "
        Else
            ' BETWEEN includes both ends, and the bounds are yyyy-MM-dd literals compared with
            ' whatever column name the script row supplied.
            strSql = "SELECT " & SQL1 & " FROM " & SQl2 & "  WHERE (" & D_UPDATECol & " BETWEEN '" & DStart & "' AND  '" & MaxDate & "') "
        End If

        With conSub
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = strConn
            .Open()
        End With

        ' The adapter is given the connection string rather than conSub, so Fill works through its
        ' own connection built from the same string.
        daSub = New OdbcDataAdapter(strSql, strConn)
        daSub.Fill(ds)
        conSub.Close()

        ' With no source rows, nothing is written and the progress controls are left unchanged.
        If ds.Tables(0).Rows.Count > 0 Then
            For y = 0 To ds.Tables(0).Rows.Count - 1
                ' The encoded CID is the key used to look up m_person, so stored CIDs must have
                ' gone through the same encoding for a match.
                CID = ModEnCrypt.Encode(ds.Tables(0).Rows(y)("CID"))
                D_UPDATE = ""
                BIRTH = ""
                MoveIn = ""
                DDischarge = ""
                If IsDBNull(ds.Tables(0).Rows(y)("D_UPDATE")) = False Then
                    D_D_UPDATE = ds.Tables(0).Rows(y)("D_UPDATE")
                    ' Each date column follows the same pattern: format it, check the length,
                    ' subtract 543 from the leading year, and fall back on null or an unexpected
                    ' length; D_UPDATE falls back to the all-zero marker, and the other dates fall
                    ' back to an empty string.
                    D_UPDATE = D_D_UPDATE.ToString("yyyyMMddhhmmss")
                    If D_UPDATE.Length = 14 Then
                        ' Example: 25670315093000 becomes 2567 - 543 = 2024 followed by
                        ' 0315093000, giving 20240315093000, which then sorts as text against
                        ' stored D_UPDATE values.
                        D_UPDATE = CDbl(D_UPDATE.Substring(0, 4)) - 543 & D_UPDATE.Substring(4, 10)
                    Else
                        D_UPDATE = "00000000000000"
                    End If
                Else
                    D_UPDATE = "00000000000000"
                End If

                If IsDBNull(ds.Tables(0).Rows(y)("BIRTH")) = False Then
                    D_BIRTH = ds.Tables(0).Rows(y)("BIRTH")
                    BIRTH = D_BIRTH.ToString("yyyyMMdd")
                    If BIRTH.Length = 8 Then
                        ' Example: 25400101 becomes 2540 - 543 = 1997 followed by 0101, giving
                        ' 19970101.
                        BIRTH = CDbl(BIRTH.Substring(0, 4)) - 543 & BIRTH.Substring(4, 4)
                    Else
                        BIRTH = ""
                    End If
                Else
                    BIRTH = ""
                End If

                If IsDBNull(ds.Tables(0).Rows(y)("MOVEIN")) = False Then
                    D_MoveIn = ds.Tables(0).Rows(y)("MOVEIN")
                    MoveIn = D_MoveIn.ToString("yyyyMMdd")
                    If MoveIn.Length = 8 Then
                        MoveIn = CDbl(MoveIn.Substring(0, 4)) - 543 & MoveIn.Substring(4, 4)
                    Else
                        MoveIn = ""
                    End If
                Else
                    MoveIn = ""
                End If

                If IsDBNull(ds.Tables(0).Rows(y)("DDISCHARGE")) = False Then
                    D_DDischarge = ds.Tables(0).Rows(y)("DDISCHARGE")
                    DDischarge = D_DDischarge.ToString("yyyyMMdd")
                    If DDischarge.Length = 8 Then
                        DDischarge = CDbl(DDischarge.Substring(0, 4)) - 543 & DDischarge.Substring(4, 4)
                    Else
                        DDischarge = ""
                    End If
                Else
                    DDischarge = ""
                End If

                ' Looks up the existing person by encoded CID to choose between replacing,
                ' skipping and inserting.
                SqlCheck = ClsBusiness.Lc_Business.SELECT_TABLE("CID,D_UPDATE", " m_person ", " WHERE CID = '" & SqlText(CID) & "'  ")

                If SqlCheck.Tables(0).Rows.Count > 0 Then
                    ' The row is replaced only when the incoming D_UPDATE is later; with an equal
                    ' or older value it is skipped, so rerunning the same window writes no
                    ' duplicate.
                    If SqlCheck.Tables(0).Rows(0)("D_UPDATE") < D_UPDATE Then
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_person", " WHERE CID = '" & SqlText(CID) & "' ")
                        ' The delete followed by an insert rewrites the whole row. The insert
                        ' fills HOSPCODE from ModVariable.vHcode, encodes CID, NAME and LNAME,
                        ' writes TEL into both TELEPHONE and MOBILE, and sets USER_REC, STATUS_AF
                        ' and FILE_ID to '1', '2' and '0'; the start-date query above looks for
                        ' that FILE_ID '0'.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_person (HOSPCODE,CID,PID,HID,PRENAME,NAME,LNAME,HN,SEX,BIRTH,MSTATUS,OCCUPATION_OLD,OCCUPATION_NEW,RACE,NATION,RELIGION,EDUCATION,FSTATUS,FATHER,MOTHER,COUPLE,VSTATUS,MOVEIN,DISCHARGE,DDISCHARGE,ABOGROUP,RHGROUP,LABOR,PASSPORT,TYPEAREA,D_UPDATE,TELEPHONE,MOBILE,USER_REC,STATUS_AF,FILE_ID)", "'" & ModVariable.vHcode & "','" & SqlText(ModEnCrypt.Encode(ds.Tables(0).Rows(y)("CID"))) & "','" & SqlText(ds.Tables(0).Rows(y)("PID")) & "','" & SqlText(ds.Tables(0).Rows(y)("HID")) & "','" & SqlText(ds.Tables(0).Rows(y)("PRENAME")) & "','" & SqlText(ModEnCrypt.Encode(ds.Tables(0).Rows(y)("NAME"))) & "','" & SqlText(ModEnCrypt.Encode(ds.Tables(0).Rows(y)("LNAME"))) & "','" & SqlText(ds.Tables(0).Rows(y)("HN")) & "','" & SqlText(ds.Tables(0).Rows(y)("SEX")) & "','" & BIRTH & "','" & SqlText(ds.Tables(0).Rows(y)("MSTATUS")) & "','" & SqlText(ds.Tables(0).Rows(y)("OCCUPATION_OLD")) & "','" & SqlText(ds.Tables(0).Rows(y)("OCCUPATION_NEW")) & "','" & SqlText(ds.Tables(0).Rows(y)("RACE")) & "','" & SqlText(ds.Tables(0).Rows(y)("NATION")) & "','" & SqlText(ds.Tables(0).Rows(y)("RELIGION")) & "','" & SqlText(ds.Tables(0).Rows(y)("EDUCATION")) & "','" & SqlText(ds.Tables(0).Rows(y)("FSTATUS")) & "','" & SqlText(ds.Tables(0).Rows(y)("FATHER")) & "','" & SqlText(ds.Tables(0).Rows(y)("MOTHER")) & "','" & SqlText(ds.Tables(0).Rows(y)("COUPLE")) & "','" & SqlText(ds.Tables(0).Rows(y)("VSTATUS")) & "','" & MoveIn & "','" & SqlText(ds.Tables(0).Rows(y)("DISCHARGE")) & "','" & DDischarge & "','" & SqlText(ds.Tables(0).Rows(y)("ABOGROUP")) & "','" & SqlText(ds.Tables(0).Rows(y)("RHGROUP")) & "','" & SqlText(ds.Tables(0).Rows(y)("LABOR")) & "','" & SqlText(ds.Tables(0).Rows(y)("PASSPORT")) & "','" & SqlText(ds.Tables(0).Rows(y)("TYPEAREA")) & "','" & D_UPDATE & "','" & SqlText(ds.Tables(0).Rows(y)("TEL")) & "','" & SqlText(ds.Tables(0).Rows(y)("TEL")) & "','1','2','0' " & "")
                    End If
                Else
                    ' For a CID not yet stored, the same column list and values as the replace
                    ' branch are inserted without a prior delete.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_person (HOSPCODE,CID,PID,HID,PRENAME,NAME,LNAME,HN,SEX,BIRTH,MSTATUS,OCCUPATION_OLD,OCCUPATION_NEW,RACE,NATION,RELIGION,EDUCATION,FSTATUS,FATHER,MOTHER,COUPLE,VSTATUS,MOVEIN,DISCHARGE,DDISCHARGE,ABOGROUP,RHGROUP,LABOR,PASSPORT,TYPEAREA,D_UPDATE,TELEPHONE,MOBILE,USER_REC,STATUS_AF,FILE_ID)", "'" & ModVariable.vHcode & "','" & SqlText(ModEnCrypt.Encode(ds.Tables(0).Rows(y)("CID"))) & "','" & SqlText(ds.Tables(0).Rows(y)("PID")) & "','" & SqlText(ds.Tables(0).Rows(y)("HID")) & "','" & SqlText(ds.Tables(0).Rows(y)("PRENAME")) & "','" & SqlText(ModEnCrypt.Encode(ds.Tables(0).Rows(y)("NAME"))) & "','" & SqlText(ModEnCrypt.Encode(ds.Tables(0).Rows(y)("LNAME"))) & "','" & SqlText(ds.Tables(0).Rows(y)("HN")) & "','" & SqlText(ds.Tables(0).Rows(y)("SEX")) & "','" & BIRTH & "','" & SqlText(ds.Tables(0).Rows(y)("MSTATUS")) & "','" & SqlText(ds.Tables(0).Rows(y)("OCCUPATION_OLD")) & "','" & SqlText(ds.Tables(0).Rows(y)("OCCUPATION_NEW")) & "','" & SqlText(ds.Tables(0).Rows(y)("RACE")) & "','" & SqlText(ds.Tables(0).Rows(y)("NATION")) & "','" & SqlText(ds.Tables(0).Rows(y)("RELIGION")) & "','" & SqlText(ds.Tables(0).Rows(y)("EDUCATION")) & "','" & SqlText(ds.Tables(0).Rows(y)("FSTATUS")) & "','" & SqlText(ds.Tables(0).Rows(y)("FATHER")) & "','" & SqlText(ds.Tables(0).Rows(y)("MOTHER")) & "','" & SqlText(ds.Tables(0).Rows(y)("COUPLE")) & "','" & SqlText(ds.Tables(0).Rows(y)("VSTATUS")) & "','" & MoveIn & "','" & SqlText(ds.Tables(0).Rows(y)("DISCHARGE")) & "','" & DDischarge & "','" & SqlText(ds.Tables(0).Rows(y)("ABOGROUP")) & "','" & SqlText(ds.Tables(0).Rows(y)("RHGROUP")) & "','" & SqlText(ds.Tables(0).Rows(y)("LABOR")) & "','" & SqlText(ds.Tables(0).Rows(y)("PASSPORT")) & "','" & SqlText(ds.Tables(0).Rows(y)("TYPEAREA")) & "','" & D_UPDATE & "','" & SqlText(ds.Tables(0).Rows(y)("TEL")) & "','" & SqlText(ds.Tables(0).Rows(y)("TEL")) & "','1','2','0' " & "")
                End If

                Label8.Text = "นำเข้าได้ " & y + 1 & " รายการ"
                Label8.Refresh()
                ' Gives the percentage of rows done, rounded by CInt; for index 2 of 8 rows, 3 *
                ' 100 / 8 = 37.5 rounds to 38, and the last row reaches 100.
                ProgressBar1.Value = CInt((((y + 1) * 100) / ds.Tables(0).Rows.Count))
                ProgressBar1.Refresh()
            Next
        End If
        ' Restores the normal cursor after every fetched row has been processed.
        Cursor.Current = Cursors.Default
    End Sub


End Class
