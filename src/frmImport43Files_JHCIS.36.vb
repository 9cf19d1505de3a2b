' Imports rehabilitation records from a source database into the local m_rehabilitation table, one
' incremental batch per call. It first finds where the previous import stopped and loads a stored
' SELECT script that names the source columns and table. It then reads the source rows whose
' update stamp falls in a date window and upserts each one, keyed on PID, DATE_SERV and REHABCODE.
' Source reads go through ClsBusiness2, while lookups, deletes and inserts on the local table go
' through ClsBusiness and ClsBusinessEntity. Label8 and ProgressBar1 show progress as rows are
' processed.
Imports System.Data
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Str picks the import type when vImport43 is not "1": "1" tags rows as IMPORT_TYPE 1 and any
    ''' other value as 2. When vImport43 is "1", Str is ignored and IMPORT_TYPE stays empty.
    ''' </summary>
    Private Sub REHABILITATION(ByVal Str As String)
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'แฟ้ม REHABILITATION
        Dim digit8 As Integer = 0
        Dim Field_Fix As String
        Dim Table_Fix As String
        Dim Table_Join As String
        Dim MF As DataSet, MF2 As DataSet, MF3 As DataSet
        Dim tmpStartUpdateTime As String = ""
        Dim IMPORT_TYPE As String = ""

        ' Finds the newest D_UPDATE among rows this routine has inserted (FILE_ID '0'). Unless
        ' vImport43 is "1", the search is limited to the same import type.
        If vImport43 = "1" Then
            MF3 = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_rehabilitation ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        Else
            If Str = "1" Then
                MF3 = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_rehabilitation ", " WHERE IFNULL(FILE_ID,'') = '0' AND IMPORT_TYPE = '1' ORDER BY D_UPDATE DESC LIMIT 1 ")
            Else
                MF3 = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_rehabilitation ", " WHERE IFNULL(FILE_ID,'') = '0' AND IMPORT_TYPE = '2' ORDER BY D_UPDATE DESC LIMIT 1 ")
            End If
        End If

        If MF3.Tables(0).Rows.Count > 0 Then
            ' Keeps only the yyyyMMdd part and resets the time to midnight, so a stored
            ' "20240315143000" gives "20240315000000". The whole last day is read again, and the
            ' key check below keeps those rows from being duplicated.
            tmpStartUpdateTime = MF3.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            ' With no earlier import, the window starts at the lowest possible 14-digit stamp, so
            ' every source row up to the end bound is taken.
            tmpStartUpdateTime = "00000000000000"
        End If


        Field_Fix = ""
        Table_Fix = ""
        Table_Join = ""
        Dim D_Update As String = ""

        ' SQL1 holds the select list, SQl2 the FROM source, and D_UPDATE the expression used as
        ' each row's update stamp. Both Str branches read the same REHABILITATION2 script and
        ' differ only in IMPORT_TYPE.
        If vImport43 = "1" Then
            MF2 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'REHABILITATION' ")
        Else
            If Str = "1" Then
                IMPORT_TYPE = "1"
                MF2 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'REHABILITATION2' ")
            Else
                IMPORT_TYPE = "2"
                MF2 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'REHABILITATION2' ")
            End If
        End If

        If MF2.Tables(0).Rows.Count > 0 Then
            Field_Fix = MF2.Tables(0).Rows(0).Item("SQL1")
            Table_Fix = MF2.Tables(0).Rows(0).Item("SQl2")
            Table_Join = MF2.Tables(0).Rows(0).Item("SQl3")
            D_Update = MF2.Tables(0).Rows(0).Item("D_UPDATE")
        End If

        Dim Date1 As String
        Dim Date2 As String

        If chkDate.Checked = True Then
            ' A checked chkDate replaces the incremental window with the picker dates. The year is
            ' reduced by 543 and the day is padded to a full stamp, so a picker day of 25670315
            ' becomes "20240315000000" as the start, and the end day gets a "999999" suffix.
            Date1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            Date2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        Else
            Date1 = tmpStartUpdateTime
            ' Otherwise the window runs from the start of the last imported day up to the
            ' form-level tmpUpdateTime.
            Date2 = tmpUpdateTime
        End If

        ' The stamp is compared as text, so rows order correctly only when the D_UPDATE expression
        ' yields yyyyMMddHHmmss-style strings like Date1 and Date2. The upper bound is exclusive,
        ' and both branches run the same query.
        If vImport43 = "1" Then
            MF = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & Field_Fix & " FROM " & Table_Fix & " WHERE ((" & D_Update & ") >= '" & Date1 & "' AND (" & D_Update & ") < '" & Date2 & "')  ")
        Else
            MF = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & Field_Fix & " FROM " & Table_Fix & " WHERE ((" & D_Update & ") >= '" & Date1 & "' AND (" & D_Update & ") < '" & Date2 & "')  ")
        End If

        If MF.Tables(0).Rows.Count > 0 Then

            Dim PID As Object
            Dim REHABCODE As Object
            Dim DATE_SERV As Object
            Dim xD_update As Object
            Dim Ms2 As DataSet
            For I = 0 To MF.Tables(0).Rows.Count - 1
                PID = MF.Tables(0).Rows(I).Item("PID")
                DATE_SERV = MF.Tables(0).Rows(I).Item("DATE_SERV")
                REHABCODE = MF.Tables(0).Rows(I).Item("REHABCODE")
                xD_update = MF.Tables(0).Rows(I).Item("D_UPDATE")
                ' Looks up an existing local row with the same PID, DATE_SERV and REHABCODE, which
                ' together act as the record key.
                Ms2 = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", " m_rehabilitation ", " WHERE PID = '" & SqlText(PID) & "' AND DATE_SERV  = '" & SqlText(DATE_SERV) & "' AND REHABCODE  = '" & SqlText(REHABCODE) & "' ")

                If Ms2.Tables(0).Rows.Count > 0 Then

                    ' An existing row is replaced only when the source copy is newer. When the
                    ' source stamp is equal or older, the local row is left untouched.
                    If Ms2.Tables(0).Rows(0).Item("D_UPDATE") < xD_update Then
                        ' Deleting before inserting removes every local row that matches the key,
                        ' not only the first one whose stamp was checked.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_rehabilitation ", " WHERE PID = '" & SqlText(PID) & "' AND DATE_SERV  = '" & SqlText(DATE_SERV) & "' AND REHABCODE = '" & SqlText(REHABCODE) & "' ")
                        ' HOSPCODE comes from vHcode and USER_REC from vUSERID rather than from
                        ' the source row. STATUS_AF is set to '2', and FILE_ID '0' marks the row
                        ' so the start-time query at the top picks it up on the next run.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_rehabilitation (HOSPCODE,PID,SEQ,AN,DATE_ADMIT,DATE_SERV,DATE_START,DATE_FINISH,REHABCODE,at_DEVICE,at_NO,REHABPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID,IMPORT_TYPE)", "'" & vHcode & "','" & SqlText(MF.Tables(0).Rows(I).Item("PID")) & "'," _
                                                     & "'" & SqlText(MF.Tables(0).Rows(I).Item("SEQ")) & "'," _
                                                    & "'" & SqlText(MF.Tables(0).Rows(I).Item("AN")) & "'," _
                                                    & "'" & SqlText(MF.Tables(0).Rows(I).Item("DATE_ADMIT")) & "'," _
                                                    & "'" & SqlText(MF.Tables(0).Rows(I).Item("DATE_SERV")) & "'," _
                                                    & "'" & SqlText(MF.Tables(0).Rows(I).Item("DATE_START")) & "'," _
                                                    & "'" & SqlText(MF.Tables(0).Rows(I).Item("DATE_FINISH")) & "'," _
                                                    & "'" & SqlText(MF.Tables(0).Rows(I).Item("REHABCODE")) & "'," _
                                                    & "'" & SqlText(MF.Tables(0).Rows(I).Item("at_DEVICE")) & "'," _
                                                    & "'" & SqlText(MF.Tables(0).Rows(I).Item("at_NO")) & "'," _
                                                    & "'" & SqlText(MF.Tables(0).Rows(I).Item("REHABPLACE")) & "'," _
                                                    & "'" & SqlText(MF.Tables(0).Rows(I).Item("PROVIDER")) & "'," _
                                                    & "'" & SqlText(MF.Tables(0).Rows(I).Item("D_UPDATE")) & "'," _
                                                    & "'" & vUSERID & "'," _
                                                    & "'2'," _
                                                    & "'0','" & IMPORT_TYPE & "' " & "")
                    End If

                Else
                    ' A new key is inserted with the same values as the replace path.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_rehabilitation (HOSPCODE,PID,SEQ,AN,DATE_ADMIT,DATE_SERV,DATE_START,DATE_FINISH,REHABCODE,at_DEVICE,at_NO,REHABPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID,IMPORT_TYPE)", "'" & vHcode & "','" & SqlText(MF.Tables(0).Rows(I).Item("PID")) & "'," _
                                                     & "'" & SqlText(MF.Tables(0).Rows(I).Item("SEQ")) & "'," _
                                                    & "'" & SqlText(MF.Tables(0).Rows(I).Item("AN")) & "'," _
                                                    & "'" & SqlText(MF.Tables(0).Rows(I).Item("DATE_ADMIT")) & "'," _
                                                    & "'" & SqlText(MF.Tables(0).Rows(I).Item("DATE_SERV")) & "'," _
                                                    & "'" & SqlText(MF.Tables(0).Rows(I).Item("DATE_START")) & "'," _
                                                    & "'" & SqlText(MF.Tables(0).Rows(I).Item("DATE_FINISH")) & "'," _
                                                    & "'" & SqlText(MF.Tables(0).Rows(I).Item("REHABCODE")) & "'," _
                                                    & "'" & SqlText(MF.Tables(0).Rows(I).Item("at_DEVICE")) & "'," _
                                                    & "'" & SqlText(MF.Tables(0).Rows(I).Item("at_NO")) & "'," _
                                                    & "'" & SqlText(MF.Tables(0).Rows(I).Item("REHABPLACE")) & "'," _
                                                    & "'" & SqlText(MF.Tables(0).Rows(I).Item("PROVIDER")) & "'," _
                                                    & "'" & SqlText(MF.Tables(0).Rows(I).Item("D_UPDATE")) & "'," _
                                                    & "'" & vUSERID & "'," _
                                                    & "'2'," _
                                                    & "'0','" & IMPORT_TYPE & "' " & "")
                End If

                ' The counter rises for every source row, including rows skipped because the local
                ' copy was already current. Label8 therefore reports rows processed, not rows
                ' written.
                digit8 = digit8 + 1
                Label8.Text = "นำเข้าได้ " & digit8 & " รายการ"
                Label8.Refresh()
                ' Percentage of rows done. With 3 rows, the first pass gives 100/3 = 33.33, which
                ' becomes 33 when stored in the integer Value, and the last pass gives exactly
                ' 100.
                ProgressBar1.Value = ((I + 1) * 100) / MF.Tables(0).Rows.Count
                ProgressBar1.Refresh()
            Next
        End If

        ' Restores the normal cursor. This line runs only if every step above finishes without an
        ' exception.
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub


End Class
