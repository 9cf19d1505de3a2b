' The form loads outpatient charge rows into the local m_charge_opd table from one of two source
' schemas, picked by ModVariable.vImport43 ("1" uses visit tables, any other value uses ovst
' tables). CHARGE_OPD first takes the newest D_UPDATE already stored with FILE_ID '0'. With no
' such row it does a full load grouped by visit year; otherwise it does an incremental load per
' visit number or vn. For each group it fetches a stored query script from l_script_43_p1 or
' l_script_43_p2, runs it against the source, and upserts each returned row on SEQ, CHARGEITEM and
' CLINIC. Label8 and ProgressBar1 show progress, and tmpUpdateTime must be set before the call.
Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form

#Region "m_charge_opd"
    Private Sub CHARGE_OPD()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim ds_insert As DataSet
        Dim i As Integer = 0

        Dim dp As String = ""
        Dim dpUpdateTime As String = Me.tmpUpdateTime '---- เวลามากสุดที่รับไฟล์
        ds_insert = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_charge_opd ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If ds_insert.Tables(0).Rows.Count > 0 Then
            ' The date part is kept and the time is zeroed, so "20240315143022" becomes
            ' "20240315000000". The incremental load then restarts from midnight of the last
            ' imported day, and the stored D_UPDATE text must have at least 8 characters.
            dp = ds_insert.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 8) & "000000" '---- ดึงเฉพาะวันที่ จาก D_UPDATE จาก Text แล้ว
        Else
            ' This all-zero value marks an empty target table and switches every branch below to
            ' the full, year-grouped load.
            dp = "00000000000000"
        End If

        ds = New DataSet
        If ModVariable.vImport43 = "1" Then
            If dp = "00000000000000" Then
                ' The full load lists the distinct visit years up to today. Blank or zero dates
                ' map to '', which fails the string test >= '2000', while a date such as
                ' '20230115' passes it.
                ds = ClsBusiness2.Lc_Business2.SELECT_SQL("SELECT IF(visit.visitdate IS NULL OR TRIM(visit.visitdate)='' OR visit.visitdate LIKE '0000-00-00%','',DATE_FORMAT(visit.visitdate,'%Y')) AS DATE_SERV FROM visit " & _
                                      " WHERE IF(visit.visitdate IS NULL OR TRIM(visit.visitdate)='' OR visit.visitdate LIKE '0000-00-00%','',DATE_FORMAT(visit.visitdate,'%Y%m%d')) <= DATE_FORMAT(NOW(),'%Y%m%d')" & _
                                      " AND IF(visit.visitdate IS NULL OR TRIM(visit.visitdate)='' OR visit.visitdate LIKE '0000-00-00%','',DATE_FORMAT(visit.visitdate,'%Y%m%d')) >= '2000' " & _
                                      " GROUP BY IF(visit.visitdate IS NULL OR TRIM(visit.visitdate)='' OR visit.visitdate LIKE '0000-00-00%','',DATE_FORMAT(visit.visitdate,'%Y'))")
            Else
                ' Each visit counts as changed when its dateupdate, or its visitdate if dateupdate
                ' is blank, formatted as yyyyMMddHHmmss, is at or after dp.
                ds = ClsBusiness2.Lc_Business2.SELECT_SQL("SELECT visit.visitno AS DATE_SERV FROM visit " & _
                                      " WHERE IF( visit.dateupdate IS NULL OR TRIM(visit.dateupdate)='' OR visit.dateupdate LIKE '0000-00-00%',DATE_FORMAT(visit.visitdate,'%Y%m%d%H%i%s'),DATE_FORMAT(visit.dateupdate,'%Y%m%d%H%i%s') ) >= '" & dp & "' " & _
                                      " AND IF(visit.visitdate IS NULL OR TRIM(visit.visitdate)='' OR visit.visitdate LIKE '0000-00-00%','',DATE_FORMAT(visit.visitdate,'%Y%m%d')) <= '" & dpUpdateTime & "' ")
            End If
        Else
            If dp = "00000000000000" Then
                ' dp and dpUpdateTime are concatenated without quotes, so the comparison is
                ' numeric. Only visits with a non-empty ovst_seq.seq_id are taken, and with dp all
                ' zeros the lower bound is 0.
                ds = ClsBusiness2.Lc_Business2.SELECT_TABLE("DATE_FORMAT(ov.vstdate ,'%Y') AS DATE_SERV", " ovst ov LEFT OUTER JOIN ovst_seq ovq ON ovq.vn = ov.vn ", "WHERE (DATE_FORMAT(CONCAT(ov.vstdate,' ',ov.vsttime),'%Y%m%d%H%i%s') >= " & dp & _
                    " AND DATE_FORMAT(CONCAT(ov.vstdate,' ',ov.vsttime),'%Y%m%d%H%i%s') < " & dpUpdateTime & _
                    ") AND DATE_FORMAT(CONCAT(ov.vstdate,' ',ov.vsttime),'%Y%m%d%H%i%s') <= DATE_FORMAT(NOW(),'%Y%m%d%H%i%s') AND IFNULL(ovq.seq_id,'') <> '' " & _
                    " GROUP BY DATE_FORMAT(ov.vstdate ,'%Y') ORDER BY DATE_FORMAT(ov.vstdate ,'%Y')  ")
            Else
                ' The incremental branch returns one row per changed vn instead of per year.
                ds = ClsBusiness2.Lc_Business2.SELECT_TABLE("ov.vn AS DATE_SERV", " ovst ov LEFT OUTER JOIN ovst_seq ovq ON ovq.vn = ov.vn ", "WHERE (DATE_FORMAT(CONCAT(ov.vstdate,' ',ov.vsttime),'%Y%m%d%H%i%s') >= " & dp & _
                    " AND DATE_FORMAT(CONCAT(ov.vstdate,' ',ov.vsttime),'%Y%m%d%H%i%s') < " & dpUpdateTime & _
                    ") AND DATE_FORMAT(CONCAT(ov.vstdate,' ',ov.vsttime),'%Y%m%d%H%i%s') <= DATE_FORMAT(NOW(),'%Y%m%d%H%i%s') AND IFNULL(ovq.seq_id,'') <> '' " & _
                    " GROUP BY ov.vn ORDER BY ov.vn  ")
            End If
        End If

        ' If no group rows come back, nothing is written and only the cursor is reset.
        If ds.Tables(0).Rows.Count > 0 Then
            ProgressBar1.Value = 0
            For b As Integer = 0 To ds.Tables(0).Rows.Count - 1
                ' The DATE_SERV column holds a year in the full-load branches and a visitno or vn
                ' in the incremental ones. It is turned into a WHERE fragment below.
                Dim tmpVisitno As String = ds.Tables(0).Rows(b).Item("DATE_SERV")
                If ModVariable.vImport43 = "1" Then
                    If dp = "00000000000000" Then
                        ' The aliases v, o1 and o2 used in these fragments must match the aliases
                        ' inside the stored scripts they are appended to.
                        tmpVisitno = " IF(v.visitdate IS NULL OR TRIM(v.visitdate)='' OR v.visitdate LIKE '0000-00-00%','',DATE_FORMAT(v.visitdate,'%Y')) = '" & SqlText(tmpVisitno) & "'"
                    Else
                        tmpVisitno = " v.visitno = '" & SqlText(tmpVisitno) & "'"
                    End If
                Else
                    If dp = "00000000000000" Then
                        tmpVisitno = " DATE_FORMAT(o2.vstdate ,'%Y') = '" & SqlText(tmpVisitno) & "'"
                    Else
                        tmpVisitno = " o1.vn = '" & SqlText(tmpVisitno) & "'"
                    End If
                End If

                Dim SQL1 As String = ""
                Dim SQl2 As String = ""
                Dim SQl3 As String = ""
                Dim SQl4 As String = ""
                Dim D_UPDATE As String = ""

                Dim ds_p As DataSet
                If ModVariable.vImport43 = "1" Then
                    ' The script row is looked up again on every group, even though the FILENAME
                    ' filter stays the same.
                    ds_p = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'CHARGE_OPD' ")
                Else
                    ds_p = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'CHARGE_OPD' ")
                End If
                If ds_p.Tables(0).Rows.Count > 0 Then
                    ' Only the first script row is used. SQl3 and SQl4 arrive as '' when NULL,
                    ' through the IFNULL in the select list.
                    SQL1 = ds_p.Tables(0).Rows(0).Item("SQL1")
                    SQl2 = ds_p.Tables(0).Rows(0).Item("SQl2")
                    SQl3 = ds_p.Tables(0).Rows(0).Item("SQl3")
                    SQl4 = ds_p.Tables(0).Rows(0).Item("SQl4")
                    D_UPDATE = ds_p.Tables(0).Rows(0).Item("D_UPDATE")
                End If
                Dim ds_fp As New DataSet
                ' The query is assembled as SELECT SQL1 FROM SQl2 WHERE SQl3 AND key SQl4. Its
                ' result must expose SEQ, CHARGEITEM, CLINIC, D_UPDATE, PID, DATE_SERV, QUANTITY,
                ' INSTYPE, COST and PRICE, because those columns are read by name below.
                ds_fp = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & SQL1 & " FROM " & SQl2 & " WHERE " & SQl3 & " AND " & tmpVisitno & " " & SQl4 & "  ")
                If ds_fp.Tables(0).Rows.Count > 0 Then
                    For l As Integer = 0 To ds_fp.Tables(0).Rows.Count - 1
                        Dim seq As Object = ds_fp.Tables(0).Rows(l).Item("SEQ")
                        Dim CHARGEITEM As Object = ds_fp.Tables(0).Rows(l).Item("CHARGEITEM")
                        Dim CLINIC As Object = ds_fp.Tables(0).Rows(l).Item("CLINIC")
                        Dim UPDATE_TIME As Object = ds_fp.Tables(0).Rows(l).Item("D_UPDATE")

                        Dim ds_insert_test As DataSet
                        ' SEQ, CHARGEITEM and CLINIC together identify a charge row in the target
                        ' table.
                        ds_insert_test = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ,D_UPDATE", "m_charge_opd", " WHERE SEQ = '" & SqlText(seq) & "' AND CHARGEITEM = '" & SqlText(CHARGEITEM) & "' AND CLINIC = '" & SqlText(CLINIC) & "' ")
                        If ds_insert_test.Tables(0).Rows.Count > 0 Then
                            ' The two values are compared late-bound as Objects. When the stored
                            ' row is not older, it is left unchanged and nothing is written.
                            If ds_insert_test.Tables(0).Rows(0).Item("D_UPDATE") < UPDATE_TIME Then
                                ' A newer source row replaces the old one by deleting and then
                                ' inserting, rather than updating in place.
                                ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_charge_opd", " WHERE SEQ = '" & SqlText(seq) & "' AND CHARGEITEM = '" & SqlText(CHARGEITEM) & "' AND CLINIC = '" & SqlText(CLINIC) & "' ")
                                ' CHARGELIST '000000', PAYPRICE '0.00', STATUS_AF '2' and FILE_ID
                                ' '0' are fixed values. FILE_ID '0' is exactly what the D_UPDATE
                                ' lookup at the top filters on, so these rows set the start point
                                ' of the next incremental run.
                                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_charge_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,CHARGEITEM,CHARGELIST,QUANTITY,INSTYPE,COST,PRICE,PAYPRICE,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "'" & ModVariable.vHcode & "','" & SqlText(ds_fp.Tables(0).Rows(l).Item("PID")) & "'," & _
                                            "'" & SqlText(ds_fp.Tables(0).Rows(l).Item("SEQ")) & "'," & _
                                            "'" & SqlText(ds_fp.Tables(0).Rows(l).Item("DATE_SERV")) & "'," & _
                                            "'" & SqlText(ds_fp.Tables(0).Rows(l).Item("CLINIC")) & "'," & _
                                            "'" & SqlText(ds_fp.Tables(0).Rows(l).Item("CHARGEITEM")) & "'," & _
                                            "'" & "000000" & "'," & _
                                            "'" & SqlText(ds_fp.Tables(0).Rows(l).Item("QUANTITY")) & "'," & _
                                            "'" & SqlText(ds_fp.Tables(0).Rows(l).Item("INSTYPE")) & "'," & _
                                            "'" & SqlText(ds_fp.Tables(0).Rows(l).Item("COST")) & "'," & _
                                            "'" & SqlText(ds_fp.Tables(0).Rows(l).Item("PRICE")) & "'," & _
                                            "'" & "0.00" & "'," & _
                                            "'" & SqlText(ds_fp.Tables(0).Rows(l).Item("D_UPDATE")) & "'," & _
                                            "'" & ModVariable.vUSERID & "'," & _
                                            "'" & "2" & "'," & _
                                            "'" & "0" & "' " & _
                                            "")
                            End If
                        Else
                            ' A key not yet present is inserted with the same fixed column values
                            ' as the replacement path.
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_charge_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,CHARGEITEM,CHARGELIST,QUANTITY,INSTYPE,COST,PRICE,PAYPRICE,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", "'" & ModVariable.vHcode & "','" & SqlText(ds_fp.Tables(0).Rows(l).Item("PID")) & "'," & _
                                            "'" & SqlText(ds_fp.Tables(0).Rows(l).Item("SEQ")) & "'," & _
                                            "'" & SqlText(ds_fp.Tables(0).Rows(l).Item("DATE_SERV")) & "'," & _
                                            "'" & SqlText(ds_fp.Tables(0).Rows(l).Item("CLINIC")) & "'," & _
                                            "'" & SqlText(ds_fp.Tables(0).Rows(l).Item("CHARGEITEM")) & "'," & _
                                            "'" & "000000" & "'," & _
                                            "'" & SqlText(ds_fp.Tables(0).Rows(l).Item("QUANTITY")) & "'," & _
                                            "'" & SqlText(ds_fp.Tables(0).Rows(l).Item("INSTYPE")) & "'," & _
                                            "'" & SqlText(ds_fp.Tables(0).Rows(l).Item("COST")) & "'," & _
                                            "'" & SqlText(ds_fp.Tables(0).Rows(l).Item("PRICE")) & "'," & _
                                            "'" & "0.00" & "'," & _
                                            "'" & SqlText(ds_fp.Tables(0).Rows(l).Item("D_UPDATE")) & "'," & _
                                            "'" & ModVariable.vUSERID & "'," & _
                                            "'" & "2" & "'," & _
                                            "'" & "0" & "' " & _
                                            "")
                        End If
                        ' The counter rises for every source row handled, including rows skipped
                        ' because the stored copy was not older.
                        i += 1
                        Label8.Text = "นำเข้าได้ " & i & " รายการ"
                        Label8.Refresh()
                    Next
                End If
                ' Progress is measured per group, not per charge row. For example, after group 3
                ' of 8, CInt(37.5) gives 38.
                ProgressBar1.Value = CInt(((b + 1) * 100) / ds.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next
        End If
        ' The cursor is reset only after the loops finish normally.
        Cursor.Current = Cursors.Default
    End Sub

#End Region

End Class
