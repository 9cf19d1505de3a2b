' Copies CARD rows from the database behind ClsBusiness2 into the local m_card table through
' ClsBusiness and ClsBusinessEntity, using a stored SELECT template (column list, FROM clause,
' optional filter, date expression) read from l_script_43_p1 or l_script_43_p2. The newest
' D_UPDATE already in m_card picks the mode. With no such row, every person is queried one at a
' time. Otherwise only source rows whose date falls inside a window are read. Each source row is
' inserted, or replaces the m_card row with the same PID when the source date is later, and
' progress is shown on ProgressBar1 and Label8.
Imports System


Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form


    Private Sub CARD_XP()
        Dim dx, dt As DataSet
        Dim I As Integer = 0
        Dim tmpD_update As String

        Cursor.Current = Cursors.WaitCursor

        tmpD_update = ""
        Dim tmpUpdateTime As String = Me.tmpUpdateTime
        ' Only rows with FILE_ID '0' (NULL counts as '') are considered, and those are the rows
        ' this method writes, so the last import sets where the next one starts.
        dt = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_card ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If dt.Tables(0).Rows.Count > 0 Then
            ' Keeps the first eight characters and adds six zeros, so the window opens at the
            ' start of that day. A stored value shorter than eight characters makes Substring
            ' throw.
            tmpD_update = dt.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 8) & "000000"

        Else
            ' The all-zero sentinel is what the next test checks to choose the full per-person
            ' import.
            tmpD_update = "00000000000000"
        End If

        If tmpD_update = "00000000000000" Then
            ' Full mode: each person_id in the source person table is handled separately, and the
            ' template is run once per person.
            dx = ClsBusiness2.Lc_Business2.SELECT_SQL("SELECT person_id AS PID FROM person ")

            If dx.Tables(0).Rows.Count > 0 Then

                ProgressBar1.Value = 0

                For n = 0 To dx.Tables(0).Rows.Count - 1

                    Dim dtl, dtmp, dtlmas As DataSet

                    Dim tid As String
                    tid = dx.Tables(0).Rows(n)("PID")
                    Dim Wpiddx As String
                    ' The filter uses the alias p, so the template's FROM clause must name the
                    ' person table as p. The id is passed through SqlText before being quoted.
                    Wpiddx = " p.person_id = '" & SqlText(tid) & "'"

                    Dim SQL1, SQl2, SQl3, D_UPDATE_l, D_UPDATE As String

                    SQL1 = ""
                    SQl2 = ""
                    SQl3 = ""
                    D_UPDATE_l = ""
                    ' In this mode the p2 template is always used, whatever vImport43 holds, and
                    ' it is read again for every person.
                    dtl = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'CARD' ")
                    If dtl.Tables(0).Rows.Count > 0 Then
                        SQL1 = dtl.Tables(0).Rows(0)("SQL1")
                        SQl2 = dtl.Tables(0).Rows(0)("SQl2")
                        SQl3 = dtl.Tables(0).Rows(0)("SQl3")
                        D_UPDATE_l = dtl.Tables(0).Rows(0)("D_UPDATE")
                    End If


                    If chkDate.Checked = True Then
                        ' The picker date is formatted as yyyyMMdd, and 543 is subtracted from the
                        ' year part (2567 becomes 2024). The start gets 000000 and the end gets
                        ' 999999, so the whole end day falls inside the window.
                        tmpD_update = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
                        tmpUpdateTime = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"

                    End If

                    ' Only the person filter is applied here. Neither SQl3 nor the date window is
                    ' part of this query.
                    dtmp = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & SQL1 & " FROM " & SQl2 & " WHERE " & Wpiddx & "  ")

                    If dtmp.Tables(0).Rows.Count > 0 Then
                        For ii = 0 To dtmp.Tables(0).Rows.Count - 1
                            Dim tPID As Object = dtmp.Tables(0).Rows(ii)("PID")
                            D_UPDATE = ""

                            ' A missing source date becomes an empty string. A non-empty existing
                            ' D_UPDATE never compares below it, so such a row is only written when
                            ' the PID is not yet in m_card.
                            If Not IsDBNull(dtmp.Tables(0).Rows(ii)("D_UPDATE")) Then
                                D_UPDATE = dtmp.Tables(0).Rows(ii)("D_UPDATE")
                            Else
                                D_UPDATE = ""
                            End If


                            ' Only the first matching m_card row is compared below, even if
                            ' several share the PID.
                            dtlmas = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", "m_card", " WHERE PID = '" & SqlText(tPID) & "' ")

                            If dtlmas.Tables(0).Rows.Count > 0 Then

                                ' Existing and source dates are compared as values. Same-width
                                ' digit strings order the same way as the times they encode, so a
                                ' later source row wins.
                                If dtlmas.Tables(0).Rows(0)("D_UPDATE") < D_UPDATE Then

                                    ' Every m_card row with this PID is removed before the insert.
                                    ' The pair therefore acts as a replace, not a second copy.
                                    ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_card", " WHERE PID = '" & SqlText(tPID) & "' ")

                                    ' HOSPCODE comes from vHcode and USER_REC from vUSERID.
                                    ' STATUS_AF is fixed at '2' and FILE_ID at '0', which puts
                                    ' this row in the set the start-date query reads next time.
                                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_card (HOSPCODE,PID,INSTYPE_OLD,INSTYPE_NEW,INSID,STARTDATE,EXPIREDATE,MAIN,SUB,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "'" & SqlText(vHcode) & "','" & SqlText(dtmp.Tables(0).Rows(ii)("PID")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("INSTYPE_OLD")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("INSTYPE_NEW")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("INSID")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("STARTDATE")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("EXPIREDATE")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("MAIN")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("SUB")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("D_UPDATE")) & "'," & "'" & SqlText(vUSERID) & "'," &
                                        "'2'," & "'0' " & "")

                                End If

                            Else
                                ' A PID not yet in m_card is inserted with the same column values
                                ' as the replace path.
                                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_card (HOSPCODE,PID,INSTYPE_OLD,INSTYPE_NEW,INSID,STARTDATE,EXPIREDATE,MAIN,SUB,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "'" & SqlText(vHcode) & "','" & SqlText(dtmp.Tables(0).Rows(ii)("PID")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("INSTYPE_OLD")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("INSTYPE_NEW")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("INSID")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("STARTDATE")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("EXPIREDATE")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("MAIN")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("SUB")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("D_UPDATE")) & "'," & "'" & SqlText(vUSERID) & "'," &
                                    "'2'," & "'0' " & "")

                            End If

                            ' The count includes rows that were skipped because they were not
                            ' newer, so it counts rows read rather than rows written.
                            I = I + 1
                            Label8.Text = "" & "นำเข้าได้ " & I & " รายการ"
                            Label8.Refresh()
                        Next
                    End If


                    ' Progress follows persons, not card rows: after the 50th of 200 persons, (49
                    ' + 1) * 100 / 200 = 25.
                    ProgressBar1.Value = CInt(((n + 1) * 100) / dx.Tables(0).Rows.Count)
                    ProgressBar1.Refresh()

                Next

            End If
        Else

            Dim dtl, dtmp, dtlmas As DataSet
            Dim SQL1, SQl2, SQl3, D_UPDATE_l As String
            ' In this mode tid and D_UPDATE stay Object, so the date comparison below uses the raw
            ' column value.
            Dim tid, D_UPDATE As Object

            SQL1 = ""
            SQl2 = ""
            SQl3 = ""
            D_UPDATE_l = ""
            ' A vImport43 of "1" selects the p1 template, and only that template's SQl3 filter is
            ' added to the query.
            If vImport43 = "1" Then
                dtl = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'CARD' ")
            Else
                dtl = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'CARD' ")
            End If

            If dtl.Tables(0).Rows.Count > 0 Then
                SQL1 = dtl.Tables(0).Rows(0)("SQL1")
                SQl2 = dtl.Tables(0).Rows(0)("SQl2")
                SQl3 = dtl.Tables(0).Rows(0)("SQl3")
                D_UPDATE_l = dtl.Tables(0).Rows(0)("D_UPDATE")
            End If

            If chkDate.Checked = True Then
                tmpD_update = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
                tmpUpdateTime = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
            End If

            If vImport43 = "1" Then
                ' The window is half-open: the template's date expression must be >= the start and
                ' < the end. Without chkDate, the end is the form's tmpUpdateTime value and the
                ' start is the day derived from m_card.
                dtmp = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & SQL1 & " FROM " & SQl2 & " WHERE " & SQl3 & " AND ((" & D_UPDATE_l & ") >= '" & tmpD_update & "' AND (" & D_UPDATE_l & ") < '" & tmpUpdateTime & "')  ")
            Else
                dtmp = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & SQL1 & " FROM " & SQl2 & " WHERE ((" & D_UPDATE_l & ") >= '" & tmpD_update & "' AND (" & D_UPDATE_l & ") < '" & tmpUpdateTime & "')  ")
            End If


            If dtmp.Tables(0).Rows.Count > 0 Then
                For ii = 0 To dtmp.Tables(0).Rows.Count - 1

                    tid = dtmp.Tables(0).Rows(ii)("PID")

                    D_UPDATE = dtmp.Tables(0).Rows(ii)("D_UPDATE")

                    dtlmas = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", "m_card", " WHERE PID = '" & SqlText(tid) & "' ")

                    If dtlmas.Tables(0).Rows.Count > 0 Then

                        ' As in full mode, the existing row is replaced only when its date is
                        ' earlier than the source date. Equal or later rows are left untouched.
                        If dtlmas.Tables(0).Rows(0)("D_UPDATE") < D_UPDATE Then

                            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_card", " WHERE PID = '" & SqlText(tid) & "' ")

                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_card (HOSPCODE,PID,INSTYPE_OLD,INSTYPE_NEW,INSID,STARTDATE,EXPIREDATE,MAIN,SUB,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "'" & SqlText(vHcode) & "','" & SqlText(dtmp.Tables(0).Rows(ii)("PID")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("INSTYPE_OLD")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("INSTYPE_NEW")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("INSID")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("STARTDATE")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("EXPIREDATE")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("MAIN")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("SUB")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("D_UPDATE")) & "'," & "'" & SqlText(vUSERID) & "'," &
                                        "'2'," & "'0' " & "")

                        End If


                    Else

                        ' Same column mapping as the full-mode insert, so rows written in either
                        ' mode carry FILE_ID '0'.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_card (HOSPCODE,PID,INSTYPE_OLD,INSTYPE_NEW,INSID,STARTDATE,EXPIREDATE,MAIN,SUB,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "'" & SqlText(vHcode) & "','" & SqlText(dtmp.Tables(0).Rows(ii)("PID")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("INSTYPE_OLD")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("INSTYPE_NEW")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("INSID")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("STARTDATE")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("EXPIREDATE")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("MAIN")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("SUB")) & "'," & "'" & SqlText(dtmp.Tables(0).Rows(ii)("D_UPDATE")) & "'," & "'" & SqlText(vUSERID) & "'," &
                            "'2'," & "'0' " & "")

                    End If


                    I = I + 1
                    Label8.Text = "" & "นำเข้าได้ " & I & " รายการ"
                    Label8.Refresh()

                    ' Here progress follows source rows: the 30th of 120 rows gives (29 + 1) * 100
                    ' / 120 = 25.
                    ProgressBar1.Value = CInt(((ii + 1) * 100) / dtmp.Tables(0).Rows.Count)
                    ProgressBar1.Refresh()
                Next
            End If

        End If
        ' The wait cursor set at entry is restored only on this normal exit path.
        Cursor.Current = Cursors.Default
        Exit Sub

    End Sub
End Class
