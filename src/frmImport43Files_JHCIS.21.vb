' Imports outpatient diagnosis records from a clinic database into the local m_diagnosis_opd
' table, as part of a Windows Forms import screen. The method first works out a time window,
' either from the last imported D_UPDATE or from two date pickers. It then asks the source for a
' list of keys inside that window: visit dates, years or visit numbers. For each key it loads a
' stored SQL script from a local script table, runs it against the source, and inserts or replaces
' the matching rows. The vImport43 flag picks both the source tables and the script table, and
' progress is shown in Label8 and ProgressBar1.
Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Label8 and ProgressBar1 are refreshed explicitly after each step so they repaint while the
    ''' loops run.
    ''' </summary>
    Private Sub DIAGNOSIS_OPD()
        Cursor.Current = Cursors.WaitCursor
        Dim tmpDATE_SERV As DataSet
        Dim a As Integer = 0
        Dim tmpDateUpdate As String = ""
        ' Default upper bound of the window; it is replaced when a date range is chosen.
        Dim tmpDateUpdateEnd As String = tmpUpdateTime
        ' Reads the newest D_UPDATE among rows with FILE_ID '0', which is the value this method
        ' stamps on every row it inserts, so each run resumes from the previous one.
        Dim tmpDateLastUpdate As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_diagnosis_opd ", " WHERE IFNULL(FILE_ID,'') = '" & 0 & "' ORDER BY D_UPDATE DESC LIMIT 1 ")
        Dim i As Integer
        If tmpDateLastUpdate.Tables(0).Rows.Count > 0 Then
            ' Keeps only the yyyyMMdd part and restarts at midnight, so visits updated earlier on
            ' the last import day are fetched again; e.g. 20230115143000 becomes 20230115000000.
            tmpDateUpdate = tmpDateLastUpdate.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            ' All zeros means nothing has been imported yet; the branches below test for this
            ' exact value to choose a full, batched import.
            tmpDateUpdate = "00000000000000"
        End If
        If chkDate.Checked = True Then
            ' The picker year is treated as Buddhist Era and 543 is subtracted: picking 15 Jan
            ' 2566 gives 20230115000000, and the end picker gives 20230115999999. The trailing
            ' nines keep the end bound above any 8-digit date or 14-digit timestamp of that day in
            ' string comparison.
            tmpDateUpdate = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & _
                            DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            tmpDateUpdateEnd = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & _
                            DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If
        tmpDATE_SERV = New DataSet
        ' "1" reads the visit table; any other value reads ovst joined to ovst_seq.
        If vImport43 = "1" Then
            If tmpDateUpdate = "00000000000000" Then
                ' Full import for the visit source: one key per distinct visit date that is not
                ' later than today. Blank or zero dates format to '' and fail the >= '2000' test.
                tmpDATE_SERV = ClsBusiness2.Lc_Business2.SELECT_SQL("SELECT DATE_FORMAT(visit.visitdate,'%Y-%m-%d') AS DATE_SERV " & _
                                    "FROM visit " & _
                                    " WHERE " & _
                                    "IF(visit.visitdate IS NULL OR TRIM(visit.visitdate)='' OR visit.visitdate LIKE '0000-00-00%','',DATE_FORMAT(visit.visitdate,'%Y%m%d')) <= DATE_FORMAT(NOW(),'%Y%m%d') AND IF(visit.visitdate IS NULL OR TRIM(visit.visitdate)='' OR visit.visitdate LIKE '0000-00-00%','',DATE_FORMAT(visit.visitdate,'%Y%m%d')) >= '2000' " & _
                                    " GROUP BY visit.visitdate ")
            Else
                ' Incremental import: one key per visit number whose dateupdate is at or after the
                ' window start and whose visit date is not past the window end. When dateupdate is
                ' blank, visitdate is used instead.
                tmpDATE_SERV = ClsBusiness2.Lc_Business2.SELECT_SQL("SELECT visit.visitno AS DATE_SERV " & _
                                    "FROM visit " & _
                                    " WHERE " & _
                                    "IF( visit.dateupdate IS NULL OR TRIM(visit.dateupdate)='' OR visit.dateupdate LIKE '0000-00-00%',DATE_FORMAT(visit.visitdate,'%Y%m%d%H%i%s'),DATE_FORMAT(visit.dateupdate,'%Y%m%d%H%i%s') ) >= '" & tmpDateUpdate & "' " & _
                                    " AND IF(visit.visitdate IS NULL OR TRIM(visit.visitdate)='' OR visit.visitdate LIKE '0000-00-00%','',DATE_FORMAT(visit.visitdate,'%Y%m%d')) <= '" & tmpDateUpdateEnd & "' ")
            End If
        Else
            If tmpDateUpdate = "00000000000000" Then
                ' Full import for the ovst source: the keys are the years of visits that fall
                ' within the window, are not in the future and have a seq_id.
                tmpDATE_SERV = ClsBusiness2.Lc_Business2.SELECT_TABLE("DATE_FORMAT(ov.vstdate ,'%Y') AS DATE_SERV", _
                                              " ovst ov LEFT OUTER JOIN ovst_seq ovq ON ovq.vn = ov.vn ", _
                                              "WHERE (DATE_FORMAT(CONCAT(ov.vstdate,' ',ov.vsttime),'%Y%m%d%H%i%s') >= " & tmpDateUpdate & _
                                              " AND DATE_FORMAT(CONCAT(ov.vstdate,' ',ov.vsttime),'%Y%m%d%H%i%s') < " & tmpDateUpdateEnd & ")" & _
                                              " AND DATE_FORMAT(CONCAT(ov.vstdate,' ',ov.vsttime),'%Y%m%d%H%i%s') <= DATE_FORMAT(NOW(),'%Y%m%d%H%i%s') AND IFNULL(ovq.seq_id,'') <> '' " & _
                                              " GROUP BY DATE_FORMAT(ov.vstdate ,'%Y') ORDER BY DATE_FORMAT(ov.vstdate ,'%Y')  ")
            Else
                ' Incremental import for the ovst source: one key per vn, with the same window and
                ' seq_id filter; the upper bound is exclusive here.
                tmpDATE_SERV = ClsBusiness2.Lc_Business2.SELECT_TABLE("ov.vn AS DATE_SERV", _
                                              " ovst ov LEFT OUTER JOIN ovst_seq ovq ON ovq.vn = ov.vn ", _
                                              "WHERE (DATE_FORMAT(CONCAT(ov.vstdate,' ',ov.vsttime),'%Y%m%d%H%i%s') >= " & tmpDateUpdate & _
                                              " AND DATE_FORMAT(CONCAT(ov.vstdate,' ',ov.vsttime),'%Y%m%d%H%i%s') < " & tmpDateUpdateEnd & ")" & _
                                              " AND DATE_FORMAT(CONCAT(ov.vstdate,' ',ov.vsttime),'%Y%m%d%H%i%s') <= DATE_FORMAT(NOW(),'%Y%m%d%H%i%s') AND IFNULL(ovq.seq_id,'') <> '' " & _
                                              " GROUP BY ov.vn ORDER BY ov.vn  ")
            End If
        End If

        ' An empty key list skips all work and only restores the cursor.
        If tmpDATE_SERV.Tables(0).Rows.Count > 0 Then
            ProgressBar1.Value = 0
            For i = 0 To tmpDATE_SERV.Tables(0).Rows.Count - 1
                ' Each key is rewritten below into a WHERE fragment for the column it came from,
                ' so each key query must stay paired with its fragment branch.
                Dim tmpDateServe As String = tmpDATE_SERV.Tables(0).Rows(i).Item("DATE_SERV")

                If vImport43 = "1" Then
                    If tmpDateUpdate = "00000000000000" Then
                        tmpDateServe = " visit.visitdate = '" & SqlText(tmpDateServe) & "'"
                    Else
                        tmpDateServe = " visit.visitno = '" & SqlText(tmpDateServe) & "'"
                    End If
                Else
                    ' A year key selects every ovst visit in that year in one script run.
                    If tmpDateUpdate = "00000000000000" Then
                        tmpDateServe = " DATE_FORMAT(ov.vstdate ,'%Y') = '" & SqlText(tmpDateServe) & "'"
                    Else
                        tmpDateServe = " ov.vn = '" & SqlText(tmpDateServe) & "'"
                    End If
                End If

                Dim tmpSQL1 As String = ""
                Dim tmpSQl2 As String = ""
                Dim tmpSQl3 As String = ""
                Dim tmpSQl4 As String = ""
                Dim tmpD_UPDATE As String = ""
                Dim tmp43Files As DataSet

                If vImport43 = "1" Then
                    ' The script row is looked up by FILENAME; p1 pairs with the visit source and
                    ' p2 with the ovst source. If no row exists, the parts stay empty.
                    tmp43Files = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = '" & "DIAGNOSIS_OPD" & "' ")
                Else
                    tmp43Files = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = '" & "DIAGNOSIS_OPD" & "' ")
                End If

                If tmp43Files.Tables(0).Rows.Count > 0 Then
                    tmpSQL1 = tmp43Files.Tables(0).Rows(0).Item("SQL1")
                    tmpSQl2 = tmp43Files.Tables(0).Rows(0).Item("SQl2")
                    tmpSQl3 = tmp43Files.Tables(0).Rows(0).Item("SQl3")
                    tmpSQl4 = tmp43Files.Tables(0).Rows(0).Item("SQl4")
                    tmpD_UPDATE = tmp43Files.Tables(0).Rows(0).Item("D_UPDATE")
                End If

                Dim tmpPID As DataSet
                tmpPID = New DataSet

                Dim tmpsql As String = ""
                ' Builds SELECT SQL1 FROM SQL2 WHERE SQL3 AND key SQL4, so SQL4 must be a clause
                ' that can follow the WHERE. The script must return PID, SEQ, DATE_SERV, DIAGTYPE,
                ' DIAGCODE, CLINIC, PROVIDER and D_UPDATE columns, which are read by name below.
                tmpsql = " SELECT " & tmpSQL1 & " FROM " & tmpSQl2 & " WHERE " & tmpSQl3 & " AND " & tmpDateServe & " " & tmpSQl4 & "  "
                tmpPID = ClsBusiness2.Lc_Business2.SELECT_SQL(tmpsql)
                If tmpPID.Tables(0).Rows.Count > 0 Then
                    Dim D_UPDATE As Object
                    Dim DIAGCODE As Object
                    Dim C As Object
                    Dim SEQ As Object
                    For j = 0 To tmpPID.Tables(0).Rows.Count - 1


                        SEQ = tmpPID.Tables(0).Rows(j).Item("SEQ")
                        DIAGCODE = tmpPID.Tables(0).Rows(j).Item("DIAGCODE")
                        C = tmpPID.Tables(0).Rows(j).Item("CLINIC")
                        D_UPDATE = tmpPID.Tables(0).Rows(j).Item("D_UPDATE")

                        ' SEQ, DIAGCODE and CLINIC together identify a stored diagnosis.
                        Dim checkDaySERV As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ,D_UPDATE", "m_diagnosis_opd", " WHERE SEQ = '" & SqlText(SEQ) & "' AND DIAGCODE = '" & SqlText(DIAGCODE) & "' AND CLINIC = '" & SqlText(C) & "'")

                        If checkDaySERV.Tables(0).Rows.Count > 0 Then
                            ' Only a strictly newer source D_UPDATE replaces the stored row; an
                            ' equal or older one leaves it untouched.
                            If checkDaySERV.Tables(0).Rows(0).Item("D_UPDATE") < D_UPDATE Then

                                'Update
                                ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_diagnosis_opd", " WHERE SEQ = '" & SqlText(SEQ) & "' AND DIAGCODE = '" & SqlText(DIAGCODE) & "' AND CLINIC = '" & SqlText(C) & "' ")
                                ' Replacement is a delete followed by a fresh insert rather than
                                ' an UPDATE, so every column is rewritten from the source row.
                                ' Backslashes in DIAGCODE are stored as '4'. STATUS_AF is set to
                                ' '2' and FILE_ID to '0', the value the start-of-window query
                                ' reads.
                                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_diagnosis_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE,CLINIC,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                                                "'" & vHcode & "','" & SqlText(tmpPID.Tables(0).Rows(j).Item("PID")) & "'," & _
                                                                "'" & SqlText(tmpPID.Tables(0).Rows(j).Item("SEQ")) & "'," & _
                                                                "'" & SqlText(tmpPID.Tables(0).Rows(j).Item("DATE_SERV")) & "'," & _
                                                                "'" & SqlText(tmpPID.Tables(0).Rows(j).Item("DIAGTYPE")) & "'," & _
                                                                "'" & SqlText(tmpPID.Tables(0).Rows(j).Item("DIAGCODE").ToString.Replace("\", "4")) & "'," & _
                                                                "'" & SqlText(tmpPID.Tables(0).Rows(j).Item("CLINIC")) & "'," & _
                                                                "'" & SqlText(tmpPID.Tables(0).Rows(j).Item("PROVIDER")) & "'," & _
                                                                "'" & SqlText(tmpPID.Tables(0).Rows(j).Item("D_UPDATE")) & "'," & _
                                                                "'" & vUSERID & "'," & _
                                                                "'" & "2" & "'," & _
                                                                "'" & "0" & "' ")

                            End If
                        Else
                            'Add
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_diagnosis_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE,CLINIC,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                                                "'" & vHcode & "','" & SqlText(tmpPID.Tables(0).Rows(j).Item("PID")) & "'," & _
                                                                "'" & SqlText(tmpPID.Tables(0).Rows(j).Item("SEQ")) & "'," & _
                                                                "'" & SqlText(tmpPID.Tables(0).Rows(j).Item("DATE_SERV")) & "'," & _
                                                                "'" & SqlText(tmpPID.Tables(0).Rows(j).Item("DIAGTYPE")) & "'," & _
                                                                "'" & SqlText(tmpPID.Tables(0).Rows(j).Item("DIAGCODE").ToString.Replace("\", "4")) & "'," & _
                                                                "'" & SqlText(tmpPID.Tables(0).Rows(j).Item("CLINIC")) & "'," & _
                                                                "'" & SqlText(tmpPID.Tables(0).Rows(j).Item("PROVIDER")) & "'," & _
                                                                "'" & SqlText(tmpPID.Tables(0).Rows(j).Item("D_UPDATE")) & "'," & _
                                                                "'" & vUSERID & "'," & _
                                                                "'" & "2" & "'," & _
                                                                "'" & "0" & "' ")
                        End If

                        ' Counts every source row handled, including rows skipped as not newer, so
                        ' the label shows rows processed rather than rows written.
                        a += 1
                        Label8.Text = "นำเข้าได้ " & a & " รายการ"
                        Label8.Refresh()
                    Next
                End If

                ' Percent of keys done, e.g. with 3 keys: 33, 67, then 100 after the last; using i
                ' + 1 makes the final step reach exactly 100.
                ProgressBar1.Value = CInt(((i + 1) * 100) / tmpDATE_SERV.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next
        End If
        ' Restores the normal cursor set at the start.
        Cursor.Current = Cursors.Default
    End Sub


End Class
