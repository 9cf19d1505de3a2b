' Imports outpatient procedure records from a second data source into the local m_procedure_opd
' table, once for charge item 13 and once for charge item 15. Each routine picks its own start
' point: the start of the day of the newest row it wrote before, or the date range from the
' pickers when chkDate is ticked. It then builds the source query from SQL fragments stored in
' l_script_43_p2. Source rows are matched to stored rows on PID, SEQ, CLINIC and PROCEDCODE. New
' keys are inserted, and keys whose source D_UPDATE is later than the stored one are written
' again. Both routines share the form's tmpUpdateTime upper bound, the date pickers, and
' Label8/ProgressBar1 for progress.
Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form

#Region "frmImport43Files_JHCIS"

    'm_procedure_opd_XP1
    Private Sub PROCEDURE_OPD_XP1()
        ' Imports procedure rows as charge item 13 using the script row named PROCEDURE_OPD. The
        ' wait cursor is only reset at the end if the routine finishes without an exception.
        Cursor.Current = Cursors.WaitCursor
        Dim dsm, ds, dss As DataSet
        Dim SQL1, SQl2, SQl3, SQl4, fieldD_UPDATE As String
        Dim count_in As Integer = 0 ' จำนวน นำเข้าได้
        Dim tmpD_UPDATE As String = ""
        ' The upper bound defaults to the form's tmpUpdateTime and is exclusive in the source
        ' query.
        Dim Last_D_UPDATE As String = tmpUpdateTime


        ' FILE_ID '0' and CHARGEITEM '13' are exactly the values this routine's inserts write, so
        ' the newest such row marks where the previous run got to.
        dss = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", "m_procedure_opd", " WHERE IFNULL(FILE_ID,'') = '0' AND CHARGEITEM = '13' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If dss.Tables(0).Rows.Count > 0 Then
            ' Keeps only the first eight characters and zeros the time, e.g. 20231015123045
            ' becomes 20231015000000, so the whole last day is read again; stored rows are only
            ' rewritten if the source copy is newer. Substring throws if the stored value is
            ' shorter than eight characters.
            tmpD_UPDATE = dss.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            ' With no earlier import of this charge item, the lower bound is all zeros, so the
            ' read covers everything below the upper bound.
            tmpD_UPDATE = "00000000000000"
        End If

        SQL1 = ""
        SQl2 = ""
        SQl3 = ""
        SQl4 = ""
        fieldD_UPDATE = ""
        ' The script row supplies the select list (SQL1), the FROM clause (SQl2), text appended
        ' after the date condition (SQl4) and the expression compared as the timestamp (D_UPDATE).
        ' If the row is missing, all of these stay empty.
        dsm = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'PROCEDURE_OPD' ")
        If dsm.Tables(0).Rows.Count > 0 Then
            SQL1 = dsm.Tables(0).Rows(0).Item("SQL1")
            SQl2 = dsm.Tables(0).Rows(0).Item("SQl2")
            SQl3 = dsm.Tables(0).Rows(0).Item("SQl3")
            SQl4 = dsm.Tables(0).Rows(0).Item("SQl4")
            fieldD_UPDATE = dsm.Tables(0).Rows(0).Item("D_UPDATE")
        End If

        If chkDate.Checked = True Then
            ' Both bounds are replaced by the picker dates, with 543 taken off the year as
            ' formatted, e.g. 25661015 gives 20231015000000. The end date gets 999999 as its time
            ' part, so every timestamp on that day falls below the exclusive bound.
            tmpD_UPDATE = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            Last_D_UPDATE = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If
        ' Runs through ClsBusiness2, while lookups and writes below use ClsBusiness and
        ' ClsBusinessEntity. The bounds are compared as strings, so the timestamp expression must
        ' yield the same fixed-width digit format. The result must expose PID, SEQ, CLINIC,
        ' PROCEDCODE, D_UPDATE, DATE_SERV, SERVICEPRICE, COST and PROVIDER.
        ds = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & SQL1 & " FROM " & SQl2 & " WHERE ((" & fieldD_UPDATE & ") >= '" & tmpD_UPDATE & "' AND (" & fieldD_UPDATE & ") < '" & Last_D_UPDATE & "') " & SQl4 & " ")
        If ds.Tables(0).Rows.Count > 0 Then
            Dim pid, SEQ, CLINIC, PROCEDCODE As String
            Dim D_UPDATE As Object
            Dim dsb, dscheck As DataSet
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                'เช็คว่ามีข้อมูลหรือยัง
                pid = ""
                ' Null key parts become empty strings, so the match query compares against ''
                ' instead of failing on DBNull.
                If IsDBNull(ds.Tables(0).Rows(i).Item("PID")) = False Then
                    pid = ds.Tables(0).Rows(i).Item("PID")
                End If

                SEQ = ""
                If IsDBNull(ds.Tables(0).Rows(i).Item("SEQ")) = False Then
                    SEQ = ds.Tables(0).Rows(i).Item("SEQ")
                End If

                CLINIC = ""
                If IsDBNull(ds.Tables(0).Rows(i).Item("CLINIC")) = False Then
                    CLINIC = ds.Tables(0).Rows(i).Item("CLINIC")
                End If

                PROCEDCODE = ""
                If IsDBNull(ds.Tables(0).Rows(i).Item("PROCEDCODE")) = False Then
                    PROCEDCODE = ds.Tables(0).Rows(i).Item("PROCEDCODE")
                End If
                D_UPDATE = ds.Tables(0).Rows(i).Item("D_UPDATE")

                ' Looks up the stored row with the same four-part key; only the first match's
                ' D_UPDATE is used.
                dsb = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", " m_procedure_opd ", " WHERE PID = '" & SqlText(pid) & "' AND SEQ  = '" & SqlText(SEQ) & "' AND CLINIC  = '" & SqlText(CLINIC) & "' AND PROCEDCODE  = '" & SqlText(PROCEDCODE) & "' ")
                If dsb.Tables(0).Rows.Count > 0 Then
                    ' Writes only when the source row is newer; if the source row is equal or
                    ' older, nothing is written for this key.
                    If dsb.Tables(0).Rows(0).Item("D_UPDATE") < D_UPDATE Then

                        ' Codes marked DENTAL = 'Y' in l_icd9 keep their stored row. For those
                        ' codes the newer record is inserted alongside it instead of replacing it.
                        dscheck = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", " l_icd9 ", " WHERE CODE = '" & SqlText(PROCEDCODE) & "' AND DENTAL = 'Y' ")
                        If dscheck.Tables(0).Rows.Count = 0 Then
                            ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_procedure_opd ", " WHERE PID = '" & SqlText(pid) & "' AND SEQ  = '" & SqlText(SEQ) & "' AND CLINIC  = '" & SqlText(CLINIC) & "' AND PROCEDCODE  = '" & SqlText(PROCEDCODE) & "' ")
                        End If
                        ' The row is written with charge item '13', STATUS_AF '2' and FILE_ID '0'.
                        ' PAYPRICE is left empty, and HOSPCODE and USER_REC come from vHcode and
                        ' vUSERID.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_procedure_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,PROCEDCODE,SERVICEPRICE,PAYPRICE,COST,PROVIDER,CHARGEITEM,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "'" & vHcode & "','" & SqlText(ds.Tables(0).Rows(i).Item("PID")) & "'," & "'" & SqlText(SEQ) & "'," & "'" & SqlText(ds.Tables(0).Rows(i).Item("DATE_SERV")) & "'," & "'" & SqlText(CLINIC) & "'," & "'" & SqlText(PROCEDCODE) & "'," & "'" & SqlText(ds.Tables(0).Rows(i).Item("SERVICEPRICE")) & "'," & "''," &
                                                             "'" & SqlText(ds.Tables(0).Rows(i).Item("COST")) & "'," & "'" & SqlText(ds.Tables(0).Rows(i).Item("PROVIDER")) & "','13'," & "'" & SqlText(ds.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & "'" & vUSERID & "','2','0'" & "")
                    End If
                Else
                    ' No stored row has this key yet, so the source row is inserted with the same
                    ' fixed values.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_procedure_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,PROCEDCODE,SERVICEPRICE,PAYPRICE,COST,PROVIDER,CHARGEITEM,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "'" & vHcode & "','" & SqlText(ds.Tables(0).Rows(i).Item("PID")) & "'," & "'" & SqlText(SEQ) & "'," & "'" & SqlText(ds.Tables(0).Rows(i).Item("DATE_SERV")) & "'," & "'" & SqlText(CLINIC) & "'," & "'" & SqlText(PROCEDCODE) & "'," & "'" & SqlText(ds.Tables(0).Rows(i).Item("SERVICEPRICE")) & "'," & "''," &
                                                         "'" & SqlText(ds.Tables(0).Rows(i).Item("COST")) & "'," & "'" & SqlText(ds.Tables(0).Rows(i).Item("PROVIDER")) & "','13'," & "'" & SqlText(ds.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & "'" & vUSERID & "','2','0'" & "")

                End If
                ' Counts every source row reached, including ones skipped because the stored copy
                ' is as new, so the label reports rows processed rather than rows written.
                count_in += 1
                Label8.Text = "นำเข้าได้ " & count_in & " รายการ"
                Label8.Refresh()
                ' Shows the percentage of rows done, e.g. with 3 rows the bar reads 33, 67, then
                ' 100. Refresh repaints the controls while the loop keeps the UI thread busy.
                ProgressBar1.Value = CInt(((i + 1) * 100) / ds.Tables(0).Rows.Count)
                ProgressBar1.Refresh()

            Next
        End If
        Cursor.Current = Cursors.Default
    End Sub


    'm_procedure_opd_XP2
    Private Sub PROCEDURE_OPD_XP2()
        ' Follows the same flow as PROCEDURE_OPD_XP1, but for charge item '15' with the script row
        ' PROCEDURE_OPD2 and without the dental exception.
        Cursor.Current = Cursors.WaitCursor
        Dim dsm, ds, dss As DataSet
        Dim SQL1, SQl2, SQl3, SQl4, fieldD_UPDATE As String
        Dim count_in As Integer = 0 ' จำนวน นำเข้าได้
        Dim tmpD_UPDATE As String = ""
        Dim Last_D_UPDATE As String = tmpUpdateTime

        ' The resume point comes only from rows this routine writes, FILE_ID '0' with CHARGEITEM
        ' '15', so it is independent of the charge item 13 import.
        dss = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", "m_procedure_opd", " WHERE IFNULL(FILE_ID,'') = '0' AND CHARGEITEM = '15' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If dss.Tables(0).Rows.Count > 0 Then
            tmpD_UPDATE = dss.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            tmpD_UPDATE = "00000000000000"
        End If

        SQL1 = ""
        SQl2 = ""
        SQl3 = ""
        SQl4 = ""
        fieldD_UPDATE = ""
        dsm = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'PROCEDURE_OPD2' ")
        If dsm.Tables(0).Rows.Count > 0 Then
            SQL1 = dsm.Tables(0).Rows(0).Item("SQL1")
            SQl2 = dsm.Tables(0).Rows(0).Item("SQl2")
            SQl3 = dsm.Tables(0).Rows(0).Item("SQl3")
            SQl4 = dsm.Tables(0).Rows(0).Item("SQl4")
            fieldD_UPDATE = dsm.Tables(0).Rows(0).Item("D_UPDATE")
        End If

        If chkDate.Checked = True Then
            tmpD_UPDATE = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            Last_D_UPDATE = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If
        ' Unlike PROCEDURE_OPD_XP1, SQl3 is placed as the first WHERE condition and ANDed with the
        ' date range. For this script row it must therefore hold a complete condition and must not
        ' be empty.
        ds = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & SQL1 & " FROM " & SQl2 & " WHERE " & SQl3 & " AND ((" & fieldD_UPDATE & ") >= '" & tmpD_UPDATE & "' AND (" & fieldD_UPDATE & ") < '" & Last_D_UPDATE & "') " & SQl4 & " ")

        If ds.Tables(0).Rows.Count > 0 Then
            Dim pid, SEQ, CLINIC, PROCEDCODE As String
            Dim D_UPDATE As Object
            Dim dsb As DataSet
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                'เช็คว่ามีข้อมูลหรือยัง
                pid = ""
                If IsDBNull(ds.Tables(0).Rows(i).Item("PID")) = False Then
                    pid = ds.Tables(0).Rows(i).Item("PID")
                End If

                SEQ = ""
                If IsDBNull(ds.Tables(0).Rows(i).Item("SEQ")) = False Then
                    SEQ = ds.Tables(0).Rows(i).Item("SEQ")
                End If

                CLINIC = ""
                If IsDBNull(ds.Tables(0).Rows(i).Item("CLINIC")) = False Then
                    CLINIC = ds.Tables(0).Rows(i).Item("CLINIC")
                End If

                PROCEDCODE = ""
                If IsDBNull(ds.Tables(0).Rows(i).Item("PROCEDCODE")) = False Then
                    PROCEDCODE = ds.Tables(0).Rows(i).Item("PROCEDCODE")
                End If
                D_UPDATE = ds.Tables(0).Rows(i).Item("D_UPDATE")

                dsb = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", " m_procedure_opd ", " WHERE PID = '" & SqlText(pid) & "' AND SEQ  = '" & SqlText(SEQ) & "' AND CLINIC  = '" & SqlText(CLINIC) & "' AND PROCEDCODE  = '" & SqlText(PROCEDCODE) & "' ")
                If dsb.Tables(0).Rows.Count > 0 Then
                    If dsb.Tables(0).Rows(0).Item("D_UPDATE") < D_UPDATE Then
                        ' Here a newer source row always replaces the stored one (delete, then
                        ' insert), which keeps one stored row per key.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_procedure_opd ", " WHERE PID = '" & SqlText(pid) & "' AND SEQ  = '" & SqlText(SEQ) & "' AND CLINIC  = '" & SqlText(CLINIC) & "' AND PROCEDCODE  = '" & SqlText(PROCEDCODE) & "' ")
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_procedure_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,PROCEDCODE,SERVICEPRICE,PAYPRICE,COST,PROVIDER,CHARGEITEM,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "'" & vHcode & "','" & SqlText(ds.Tables(0).Rows(i).Item("PID")) & "'," & "'" & SqlText(SEQ) & "'," & "'" & SqlText(ds.Tables(0).Rows(i).Item("DATE_SERV")) & "'," & "'" & SqlText(CLINIC) & "'," & "'" & SqlText(PROCEDCODE) & "'," & "'" & SqlText(ds.Tables(0).Rows(i).Item("SERVICEPRICE")) & "'," & "''," &
                                                             "'" & SqlText(ds.Tables(0).Rows(i).Item("COST")) & "'," & "'" & SqlText(ds.Tables(0).Rows(i).Item("PROVIDER")) & "','15'," & "'" & SqlText(ds.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & "'" & vUSERID & "','2','0'" & "")
                    End If
                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_procedure_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,PROCEDCODE,SERVICEPRICE,PAYPRICE,COST,PROVIDER,CHARGEITEM,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "'" & vHcode & "','" & SqlText(ds.Tables(0).Rows(i).Item("PID")) & "'," & "'" & SqlText(SEQ) & "'," & "'" & SqlText(ds.Tables(0).Rows(i).Item("DATE_SERV")) & "'," & "'" & SqlText(CLINIC) & "'," & "'" & SqlText(PROCEDCODE) & "'," & "'" & SqlText(ds.Tables(0).Rows(i).Item("SERVICEPRICE")) & "'," & "''," &
                                                         "'" & SqlText(ds.Tables(0).Rows(i).Item("COST")) & "'," & "'" & SqlText(ds.Tables(0).Rows(i).Item("PROVIDER")) & "','15'," & "'" & SqlText(ds.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & "'" & vUSERID & "','2','0'" & "")

                End If
                ' As in PROCEDURE_OPD_XP1, this counts rows processed, including those left
                ' unchanged.
                count_in += 1
                Label8.Text = "นำเข้าได้ " & count_in & " รายการ"
                Label8.Refresh()
                ProgressBar1.Value = CInt(((i + 1) * 100) / ds.Tables(0).Rows.Count)
                ProgressBar1.Refresh()

            Next
        End If
        Cursor.Current = Cursors.Default
    End Sub
#End Region

End Class
