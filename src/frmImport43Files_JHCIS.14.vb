' Imports health records for this form from a second database into local tables, merging rows by
' person and item. Each method reads a script row that supplies the select list, source tables and
' the expression for each row's update stamp. It uses these to pull source rows whose stamp falls
' in a time window. The window starts at the day of the newest row this import wrote before
' (FILE_ID '0'), or at the date pickers when chkDate is ticked. A local row is replaced only when
' the incoming stamp is newer, and Label8 and ProgressBar1 report progress for each source row.
Imports System.Data.OleDb
Imports MySql.Data
Imports MySql.Data.MySqlClient
Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Copies disability rows into m_disability, treating the PID and DISABTYPE pair as the
    ''' identity of a record.
    ''' </summary>
    Private Sub DISABILITY()


        Cursor.Current = Cursors.WaitCursor

        Dim rsNextstep As DataSet
        Dim rsDataSQL As DataSet
        Dim rsDataNow As DataSet
        Dim SQL1, SQL2, SQL3, SQL4, D_UPDATE As String
        Dim cnt As Integer = 0
        Dim i As Integer
        Dim tmpUpdate As String = ""
        Dim tmpUpdateEnd As String = ""

        ' The end bound is the form's tmpUpdateTime unless the date pickers replace it below.
        tmpUpdateEnd = Me.tmpUpdateTime
        ' The newest stamp among rows this import wrote earlier sets where the next run starts.
        ' Those rows carry FILE_ID '0', which the inserts below set.
        rsDataSQL = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", "m_disability", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")

        If rsDataSQL.Tables(0).Rows.Count > 0 Then
            ' Keeps the first eight characters of that stamp and pads them with zeros, so the
            ' window restarts at the beginning of that day. Rows from that day are read again, but
            ' the stamp check in the loop skips those already current. A stored value shorter than
            ' eight characters makes Substring throw.
            tmpUpdate = rsDataSQL.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            ' With no earlier import, the start is fourteen zeros, which sorts below any
            ' fourteen-digit stamp, so everything before the end bound is read.
            tmpUpdate = "00000000000000"
        End If

        SQL1 = ""
        SQL2 = ""
        SQL3 = ""

        D_UPDATE = ""
        SQL4 = ""

        ' vImport43 "1" reads the script from l_script_43_p1; any other value reads it from
        ' l_script_43_p2. Both are looked up by FILENAME.
        If vImport43 = "1" Then
            rsNextstep = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQL3,'') AS SQL3,IFNULL(SQL4,'') AS SQL4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'DISABILITY' ")
        Else
            rsNextstep = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQL3,'') AS SQL3,IFNULL(SQL4,'') AS SQL4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'DISABILITY' ")
        End If

        ' SQL1 is the select list, SQL2 the FROM part, and D_UPDATE the expression for each source
        ' row's stamp. If no script row matches, they stay empty strings.
        If rsNextstep.Tables(0).Rows.Count > 0 Then
            SQL1 = rsNextstep.Tables(0).Rows(0).Item("SQL1")
            SQL2 = rsNextstep.Tables(0).Rows(0).Item("SQL2")
            SQL3 = rsNextstep.Tables(0).Rows(0).Item("SQL3")
            SQL4 = rsNextstep.Tables(0).Rows(0).Item("SQL4")
            D_UPDATE = rsNextstep.Tables(0).Rows(0).Item("D_UPDATE")
        End If

        If Me.chkDate.Checked = True Then
            ' The picker range replaces both bounds. Each date is formatted as yyyyMMdd, 543 is
            ' subtracted from its year part and the month-day part is kept. The start gets
            ' "000000" and the end gets "999999", so every stamp on the end day still sorts below
            ' the end bound.
            tmpUpdate = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            tmpUpdateEnd = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If

        ' The bounds are compared as text, so the stamp expression must yield fourteen-digit text
        ' for the test to order correctly. The start is inclusive and the end exclusive.
        rsDataNow = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & SQL1 & " FROM " & SQL2 & " WHERE  ((" & D_UPDATE & ") >= '" & tmpUpdate & "' AND (" & D_UPDATE & ") < '" & tmpUpdateEnd & "')  ")

        If rsDataNow.Tables(0).Rows.Count > 0 Then


            ' Each source row is one candidate and must supply PID, DISABTYPE, D_UPDATE and every
            ' other column named in the inserts below.
            For i = 0 To rsDataNow.Tables(0).Rows.Count - 1

                Dim Pid1 = rsDataNow.Tables(0).Rows(i).Item("PID")
                Dim DISABTYPE1 = rsDataNow.Tables(0).Rows(i).Item("DISABTYPE")
                Dim D_UPDATE1 = rsDataNow.Tables(0).Rows(i).Item("D_UPDATE")

                ' The lookup uses the same PID and DISABTYPE pair as the delete below.
                rsNextstep = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", " m_disability ", " WHERE PID = '" & SqlText(Pid1) & "' AND DISABTYPE = '" & SqlText(DISABTYPE1) & "'  ")

                If rsNextstep.Tables(0).Rows.Count > 0 Then
                    ' Only a strictly newer incoming stamp replaces the local row. Equal or older
                    ' stamps leave it untouched, so rows re-read from the overlapping start day
                    ' are not rewritten.
                    If rsNextstep.Tables(0).Rows(0).Item("D_UPDATE") < D_UPDATE1 Then
                        ' Replacement is a delete followed by an insert, not an update, so every
                        ' local row with this pair is removed before one new row is written.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_disability ", " WHERE PID = '" & SqlText(Pid1) & "' AND DISABTYPE = '" & SqlText(DISABTYPE1) & "' ")
                        ' HOSPCODE comes from vHcode and USER_REC from vUSERID rather than the
                        ' source. STATUS_AF is fixed at '2', and FILE_ID is '0', the marker the
                        ' start query above looks for.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_disability (HOSPCODE,DISABID,PID,DISABTYPE,DISABCAUSE,DIAGCODE,DATE_DETECT,DATE_DISAB,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                                        ("'" & vHcode & "','" & SqlText(rsDataNow.Tables(0).Rows(i).Item("DISABID")) & "'," & _
                                                         "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("PID")) & "'," & _
                                                         "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("DISABTYPE")) & "'," & _
                                                         "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("DISABCAUSE")) & "'," & _
                                                         "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("DIAGCODE")) & "'," & _
                                                         "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("DATE_DETECT")) & "'," & _
                                                         "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("DATE_DISAB")) & "'," & _
                                                         "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & _
                                                         "'" & vUSERID & "'," & _
                                                         "'2'," & _
                                                         "'0' " & _
                                                         ""))
                    End If
                Else

                    ' A pair not yet stored locally is inserted with the same columns and fixed
                    ' values as the replacement branch.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_disability (HOSPCODE,DISABID,PID,DISABTYPE,DISABCAUSE,DIAGCODE,DATE_DETECT,DATE_DISAB,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                                    ("'" & vHcode & "','" & SqlText(rsDataNow.Tables(0).Rows(i).Item("DISABID")) & "'," & _
                                                     "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("PID")) & "'," & _
                                                     "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("DISABTYPE")) & "'," & _
                                                     "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("DISABCAUSE")) & "'," & _
                                                     "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("DIAGCODE")) & "'," & _
                                                     "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("DATE_DETECT")) & "'," & _
                                                     "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("DATE_DISAB")) & "'," & _
                                                     "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & _
                                                     "'" & vUSERID & "'," & _
                                                     "'2'," & _
                                                     "'0' " & _
                                                     ""))
                End If

                ' cnt counts every source row handled, including rows skipped because the local
                ' copy was not older, so the label shows rows read rather than rows written.
                cnt = cnt + 1
                Me.Label8.Text = "นำเข้าได้ " & cnt & " รายการ"
                Me.Label8.Refresh()
                ' Progress is the share of rows done, rounded by CInt: with three rows it shows
                ' 33, 67 and 100. The row count is above zero inside this block, so the division
                ' is defined.
                Me.ProgressBar1.Value = CInt(((i + 1) * 100) / rsDataNow.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next
        End If

        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Copies drug allergy rows into m_drugallergy in the same way, treating the PID and
    ''' DRUGALLERGY pair as the identity of a record.
    ''' </summary>
    Private Sub DRUGALLERGY()


        Cursor.Current = Cursors.WaitCursor
        Dim rsNextstep As DataSet
        Dim rsDataSQL As DataSet
        Dim rsDataNow As DataSet
        Dim SQL1, SQL2, SQL3, SQL4 As String
        Dim cnt As Integer = 0
        Dim i As Integer
        Dim tmpUpdate As String = ""
        Dim tmpUpdateEnd As String = ""

        ' The start and end bounds are set exactly as in DISABILITY, from the newest FILE_ID '0'
        ' row and from tmpUpdateTime.
        tmpUpdateEnd = Me.tmpUpdateTime
        rsDataSQL = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", "m_drugallergy", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")

        If rsDataSQL.Tables(0).Rows.Count > 0 Then
            tmpUpdate = rsDataSQL.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            tmpUpdate = "00000000000000"
        End If

        SQL1 = ""
        SQL2 = ""
        SQL3 = ""
        SQL4 = ""

        ' The script row is looked up by FILENAME 'DRUGALLERGY' in whichever script table
        ' vImport43 selects.
        If vImport43 = "1" Then
            rsNextstep = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'DRUGALLERGY' ")
        Else
            rsNextstep = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'DRUGALLERGY' ")
        End If


        ' Here SQL4 holds the D_UPDATE stamp expression, and SQL3 carries an extra filter
        ' condition.
        If rsNextstep.Tables(0).Rows.Count > 0 Then
            SQL1 = rsNextstep.Tables(0).Rows(0).Item("SQL1")
            SQL2 = rsNextstep.Tables(0).Rows(0).Item("SQl2")
            SQL3 = rsNextstep.Tables(0).Rows(0).Item("SQl3")
            SQL4 = rsNextstep.Tables(0).Rows(0).Item("D_UPDATE")
        End If

        ' The picker override uses the same 543 year adjustment and the same "000000"/"999999"
        ' padding as DISABILITY.
        If Me.chkDate.Checked = True Then
            tmpUpdate = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            tmpUpdateEnd = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"

        End If

        ' SQL3 sits directly after WHERE and is joined with AND to the stamp range, so the script
        ' row's SQL3 must hold a complete condition.
        rsDataNow = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & SQL1 & " FROM " & SQL2 & " WHERE " & SQL3 & " AND ((" & SQL4 & ") >= '" & tmpUpdate & "' AND (" & SQL4 & ") < '" & tmpUpdateEnd & "')  ")
        If rsDataNow.Tables(0).Rows.Count > 0 Then


            For i = 0 To rsDataNow.Tables(0).Rows.Count - 1

                Dim Pid1 = rsDataNow.Tables(0).Rows(i).Item("PID")
                Dim DRUGALLERGY1 = rsDataNow.Tables(0).Rows(i).Item("DRUGALLERGY")
                Dim D_UPDATE1 = rsDataNow.Tables(0).Rows(i).Item("D_UPDATE")

                ' The lookup matches PID and DRUGALLERGY, the same pair the delete below uses.
                rsNextstep = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", " m_drugallergy ", " WHERE PID = '" & SqlText(Pid1) & "' AND DRUGALLERGY = '" & SqlText(DRUGALLERGY1) & "' ")
                If rsNextstep.Tables(0).Rows.Count > 0 Then
                    ' Only a strictly newer incoming stamp triggers the delete and reinsert;
                    ' otherwise the local row is kept.
                    If rsNextstep.Tables(0).Rows(0).Item("D_UPDATE") < D_UPDATE1 Then
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_drugallergy ", " WHERE PID = '" & SqlText(Pid1) & "' AND DRUGALLERGY = '" & SqlText(DRUGALLERGY1) & "' ")
                        ' Columns mirror the source row except HOSPCODE, USER_REC, STATUS_AF '2'
                        ' and FILE_ID '0'. The FILE_ID value feeds the next run's start stamp.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_drugallergy (HOSPCODE,PID,DATERECORD,DRUGALLERGY,DNAME,TYPEDX,ALEVEL,SYMPTOM,INFORMANT,INFORMHOSP,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                                        ("'" & vHcode & "','" & SqlText(rsDataNow.Tables(0).Rows(i).Item("PID")) & "'," & _
                                                         "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("DATERECORD")) & "'," & _
                                                         "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("DRUGALLERGY")) & "'," & _
                                                         "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("DNAME")) & "'," & _
                                                         "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("TYPEDX")) & "'," & _
                                                         "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("ALEVEL")) & "'," & _
                                                         "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("SYMPTOM")) & "'," & _
                                                         "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("INFORMANT")) & "'," & _
                                                         "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("INFORMHOSP")) & "'," & _
                                                         "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & _
                                                         "'" & vUSERID & "'," & _
                                                         "'2'," & _
                                                         "'0' " & _
                                                         ""))
                    End If
                Else

                    ' A new pair is inserted with the same column list and fixed values as the
                    ' replacement branch above.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_drugallergy (HOSPCODE,PID,DATERECORD,DRUGALLERGY,DNAME,TYPEDX,ALEVEL,SYMPTOM,INFORMANT,INFORMHOSP,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                                    ("'" & vHcode & "','" & SqlText(rsDataNow.Tables(0).Rows(i).Item("PID")) & "'," & _
                                                         "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("DATERECORD")) & "'," & _
                                                         "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("DRUGALLERGY")) & "'," & _
                                                         "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("DNAME")) & "'," & _
                                                         "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("TYPEDX")) & "'," & _
                                                         "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("ALEVEL")) & "'," & _
                                                         "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("SYMPTOM")) & "'," & _
                                                         "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("INFORMANT")) & "'," & _
                                                         "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("INFORMHOSP")) & "'," & _
                                                         "'" & SqlText(rsDataNow.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & _
                                                         "'" & vUSERID & "'," & _
                                                         "'2'," & _
                                                         "'0' " & _
                                                         ""))
                End If

                ' As in DISABILITY, the count includes rows skipped by the stamp check.
                cnt = cnt + 1
                Me.Label8.Text = "นำเข้าได้ " & cnt & " รายการ"
                Me.Label8.Refresh()
                ' The percentage is computed from rows processed so far, so the bar reaches 100 on
                ' the last row.
                Me.ProgressBar1.Value = CInt(((i + 1) * 100) / rsDataNow.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next
        End If


        Cursor.Current = Cursors.Default

    End Sub
End Class
