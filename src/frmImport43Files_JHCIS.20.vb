' Copies service-visit records from the source database into the local m_service table, and their
' diagnosis text into n_service_remark. ModVariable.vImport43 picks one of two source schemas: the
' visit table when it is "1", and ovst joined to ovst_seq otherwise. SERVICE first sets a time
' window, then lists the keys (dates, years or visit numbers) that fall inside it. For each key it
' runs a query template stored in l_script_43_p1 or l_script_43_p2 and inserts or replaces each
' returned row by SEQ. Progress is shown on ProgressBar1 and Label8 as it goes.
Imports System.Data
Imports System.Windows.Forms
Imports System.Drawing.Design
Imports System.Data.OleDb
Imports System.Math
Imports MySql.Data.MySqlClient
Imports MySql.Data.Types
Imports ICSharpCode.SharpZipLib.Zip
Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole import on the UI thread, which is why it sets the wait cursor and refreshes
    ''' the controls by hand between rows.
    ''' </summary>
    Private Sub SERVICE()
        Cursor.Current = Cursors.WaitCursor
        'ดึงข้อมูลเพื่อนำไปใส่ Temp
        Dim ds_service_non, ds_del, ds1, ds2, ds_service As DataSet
        Dim cou_service As Integer = 0
        Dim dbrowindex, rowindex As Integer
        Dim t_seq, sql_update_date, update_date, xsql1, xsql2, xsql3, xsql4, xupdate As String
        sql_update_date = ""
        update_date = tmpUpdateTime
        ' The lower bound comes from the newest D_UPDATE among rows whose FILE_ID is '0'. The
        ' inserts below write FILE_ID '0', so each run starts from where the last one reached.
        ds_del = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_service ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If ds_del.Tables(0).Rows.Count > 0 Then
            ' Only the first eight characters, the date part, are kept, and zeros are appended so
            ' the rescan starts at midnight of that day. For example, "20230515143000" becomes
            ' "20230515000000".
            sql_update_date = ds_del.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            ' The all-zero value means nothing has been imported yet. It sends both the key query
            ' and the key filter below down their full-load branches.
            sql_update_date = "00000000000000"
        End If
        ' A checked chkDate replaces both bounds with the picker dates. The start is padded with
        ' "000000" and the end with "999999", so the end sorts above any real time on that day.
        If chkDate.Checked = True Then
            ' The year digits from the picker have 543 subtracted. For example, a picker year of
            ' 2566 on 1 March gives "20230301000000".
            sql_update_date = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            update_date = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If

        ds_service_non = New DataSet
        If ModVariable.vImport43 = "1" Then
            If sql_update_date = "00000000000000" Then
                ' Full load on the visit schema lists each distinct visit date up to today. The
                ' '2000' test is a string comparison, so any 'yyyyMMdd' value from year 2000
                ' onward passes.
                ds_service_non = ClsBusiness2.Lc_Business2.SELECT_SQL("SELECT DATE_FORMAT(visit.visitdate,'%Y-%m-%d') AS DATE_SERV FROM visit  WHERE IF(visit.visitdate IS NULL OR TRIM(visit.visitdate)='' OR visit.visitdate LIKE '0000-00-00%','',DATE_FORMAT(visit.visitdate,'%Y%m%d')) <= DATE_FORMAT(NOW(),'%Y%m%d') AND IF(visit.visitdate IS NULL OR TRIM(visit.visitdate)='' OR visit.visitdate LIKE '0000-00-00%','',DATE_FORMAT(visit.visitdate,'%Y%m%d')) >= '2000'  GROUP BY visit.visitdate ")
            Else
                ' Incremental load lists visit numbers whose dateupdate falls between the two
                ' bounds, both ends inclusive. When dateupdate is empty or zero, visitdate is used
                ' in its place.
                ds_service_non = ClsBusiness2.Lc_Business2.SELECT_SQL("SELECT visit.visitno AS DATE_SERV FROM visit  WHERE IF( visit.dateupdate IS NULL OR TRIM(visit.dateupdate)='' OR visit.dateupdate LIKE '0000-00-00%',DATE_FORMAT(visit.visitdate,'%Y%m%d%H%i%s'),DATE_FORMAT(visit.dateupdate,'%Y%m%d%H%i%s') ) >= '" & sql_update_date & "'  AND IF( visit.dateupdate IS NULL OR TRIM(visit.dateupdate)='' OR visit.dateupdate LIKE '0000-00-00%',DATE_FORMAT(visit.visitdate,'%Y%m%d%H%i%s'),DATE_FORMAT(visit.dateupdate,'%Y%m%d%H%i%s') ) <= '" & update_date & "' ")
            End If
        Else
            If sql_update_date = "00000000000000" Then
                ' Full load on the ovst schema lists distinct visit years. The upper bound here is
                ' strict, and only visits that have a non-empty ovst_seq.seq_id are included.
                ds_service_non = ClsBusiness2.Lc_Business2.SELECT_TABLE("DATE_FORMAT(ov.vstdate ,'%Y') AS DATE_SERV", " ovst ov LEFT OUTER JOIN ovst_seq ovq ON ovq.vn = ov.vn ", "WHERE (DATE_FORMAT(CONCAT(ov.vstdate,' ',ov.vsttime),'%Y%m%d%H%i%s') >= " & sql_update_date & " AND DATE_FORMAT(CONCAT(ov.vstdate,' ',ov.vsttime),'%Y%m%d%H%i%s') < " & update_date & ") AND DATE_FORMAT(CONCAT(ov.vstdate,' ',ov.vsttime),'%Y%m%d%H%i%s') <= DATE_FORMAT(NOW(),'%Y%m%d%H%i%s') AND IFNULL(ovq.seq_id,'') <> ''  GROUP BY DATE_FORMAT(ov.vstdate ,'%Y') ORDER BY DATE_FORMAT(ov.vstdate ,'%Y')  ")
            Else
                ' Incremental load on the ovst schema lists each visit number in the window, with
                ' the same seq_id requirement.
                ds_service_non = ClsBusiness2.Lc_Business2.SELECT_TABLE("ov.vn AS DATE_SERV", " ovst ov LEFT OUTER JOIN ovst_seq ovq ON ovq.vn = ov.vn ", "WHERE (DATE_FORMAT(CONCAT(ov.vstdate,' ',ov.vsttime),'%Y%m%d%H%i%s') >= " & sql_update_date & " AND DATE_FORMAT(CONCAT(ov.vstdate,' ',ov.vsttime),'%Y%m%d%H%i%s') < " & update_date & ") AND DATE_FORMAT(CONCAT(ov.vstdate,' ',ov.vsttime),'%Y%m%d%H%i%s') <= DATE_FORMAT(NOW(),'%Y%m%d%H%i%s') AND IFNULL(ovq.seq_id,'') <> ''  GROUP BY ov.vn ORDER BY ov.vn  ")
            End If
        End If
        ' When no keys are found, nothing is imported and the progress bar is left as it was.
        If ds_service_non.Tables(0).Rows.Count > 0 Then
            ProgressBar1.Value = 0
            For rowindex = 0 To ds_service_non.Tables(0).Rows.Count - 1
                ' DATE_SERV is only an alias. It holds a date, a year or a visit number, depending
                ' on which query ran above.
                t_seq = ds_service_non.Tables(0).Rows(rowindex)("DATE_SERV")
                ' Turns the key into a WHERE condition of the matching kind. The four cases here
                ' must stay in step with the four key queries above.
                If ModVariable.vImport43 = "1" Then
                    If sql_update_date = "00000000000000" Then
                        t_seq = " visit.visitdate = '" & t_seq & "'"
                    Else
                        t_seq = " visit.visitno = '" & t_seq & "'"
                    End If
                Else
                    If sql_update_date = "00000000000000" Then
                        t_seq = " DATE_FORMAT(ov.vstdate ,'%Y') = '" & t_seq & "'"
                    Else
                        t_seq = " ov.vn = '" & t_seq & "'"
                    End If
                End If
                xsql1 = ""
                xsql2 = ""
                xsql3 = ""
                xsql4 = ""
                xupdate = ""
                If ModVariable.vImport43 = "1" Then
                    ' Loads the 'SERVICE' template: SQL1 is the select list, SQl2 the FROM clause,
                    ' SQl3 a base condition and SQl4 text appended after the filter. The same row
                    ' is fetched again for every key.
                    ds_service = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'SERVICE' ")
                Else
                    ds_service = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'SERVICE' ")
                End If
                If ds_service.Tables(0).Rows.Count > 0 Then
                    xsql1 = ds_service.Tables(0).Rows(0)("SQL1")
                    xsql2 = ds_service.Tables(0).Rows(0)("SQl2")
                    xsql3 = ds_service.Tables(0).Rows(0)("SQl3")
                    xsql4 = ds_service.Tables(0).Rows(0)("SQl4")
                    xupdate = ds_service.Tables(0).Rows(0)("D_UPDATE")
                End If
                ds1 = New DataSet
                If ModVariable.vImport43 = "1" Then
                    ' On the visit schema the key filter is ANDed onto SQl3. On the other schema
                    ' it forms the whole WHERE clause and SQl3 is not used. The template must
                    ' return SEQ, D_UPDATE, DX and every column read in the inserts.
                    ds1 = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & xsql1 & " FROM " & xsql2 & " WHERE " & xsql3 & " AND " & t_seq & " " & xsql4 & "  ")
                Else
                    ds1 = ClsBusiness2.Lc_Business2.SELECT_SQL(" SELECT " & xsql1 & " FROM " & xsql2 & " WHERE " & t_seq & " " & xsql4 & "  ")
                End If

                If ds1.Tables(0).Rows.Count > 0 Then
                    For dbrowindex = 0 To ds1.Tables(0).Rows.Count - 1
                        ' SEQ is the identity used to match a source row against m_service.
                        Dim mSeq As Object = ds1.Tables(0).Rows(dbrowindex)("SEQ")
                        Dim mDUpdate As String = ""
                        ' A null D_UPDATE becomes an empty string. That empty string is both
                        ' compared below and written into the new row.
                        If IsDBNull(ds1.Tables(0).Rows(dbrowindex)("D_UPDATE")) = False Then
                            mDUpdate = ds1.Tables(0).Rows(dbrowindex)("D_UPDATE")
                        Else
                            mDUpdate = ""
                        End If
                        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ,D_UPDATE", "m_service", " WHERE SEQ = '" & mSeq & "'")
                        If ds2.Tables(0).Rows.Count > 0 Then
                            ' An existing row is replaced only when its stored D_UPDATE is older
                            ' than the incoming one. For example, stored "20230101..." against
                            ' incoming "20230315..." is replaced, while equal or newer stored
                            ' values are left alone.
                            If ds2.Tables(0).Rows(0)("D_UPDATE") < mDUpdate Then
                                ' The service row and its remark are both deleted before the
                                ' insert. This drops the old remark even when the new row has no
                                ' DX.
                                ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_service", " WHERE SEQ = '" & mSeq & "' ")
                                ClsBusinessEntity.Lc_BusinessEntity.Delete_table("n_service_remark", " WHERE SEQ = '" & mSeq & "' ")
                                ' HOSPCODE comes from vHcode, WAIST goes into WAIST_CM and
                                ' USER_REC holds vUSERID. STATUS_AF is '2' and FILE_ID is '0'. In
                                ' CHIEFCOMP, quotes are backslash-escaped and slashes and pipes
                                ' become spaces.
                                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_service (HOSPCODE,PID,HN,SEQ,DATE_SERV,TIME_SERV,LOCATION,INTIME,INSTYPE,INSID,MAIN,HSUB,TYPEIN,REFERINHOSP,CAUSEIN,CHIEFCOMP,SERVPLACE,BTEMP,SBP,DBP,SBP2,DBP2,PR,RR,TYPEOUT,REFEROUTHOSP,CAUSEOUT,COST,PRICE,PAYPRICE,ACTUALPAY,D_UPDATE,WEIGHT,HEIGHT,WAIST_CM,USER_REC,STATUS_AF,FILE_ID)", "'" & ModVariable.vHcode & "','" & ds1.Tables(0).Rows(dbrowindex)("PID") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("HN") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("SEQ") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("DATE_SERV") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("TIME_SERV") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("LOCATION") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("INTIME") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("INSTYPE") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("INSID") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("MAIN") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("HSUB") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("TYPEIN") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("REFERINHOSP") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("CAUSEIN") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("CHIEFCOMP").ToString.Replace("'", "\'").Replace("/", " ").Replace("|", " ") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("SERVPLACE") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("BTEMP") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("SBP") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("DBP") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("SBP2") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("DBP2") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("PR") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("RR") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("TYPEOUT") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("REFEROUTHOSP") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("CAUSEOUT") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("COST") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("PRICE") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("PAYPRICE") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("ACTUALPAY") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("D_UPDATE") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("WEIGHT") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("HEIGHT") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("WAIST") & "'," & "'" & ModVariable.vUSERID & "'," & "'2'," & "'0'" & "")
                                ' Any failure while writing the remark, such as a missing or null
                                ' DX, is swallowed, so the service row already inserted stays in
                                ' place.
                                Try
                                    If ds1.Tables(0).Rows(dbrowindex)("DX") <> "" Then
                                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" n_service_remark (PID,SEQ,DATE_SERV,DX_REMARK,STATUS_AF)", "'" & ds1.Tables(0).Rows(dbrowindex)("PID") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("SEQ") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("DATE_SERV") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("DX") & "'," & "'1'" & "")
                                    End If
                                Catch ex As Exception

                                End Try
                            End If
                        Else
                            ' A SEQ not yet in m_service is inserted with the same column mapping
                            ' as the replace branch.
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_service (HOSPCODE,PID,HN,SEQ,DATE_SERV,TIME_SERV,LOCATION,INTIME,INSTYPE,INSID,MAIN,HSUB,TYPEIN,REFERINHOSP,CAUSEIN,CHIEFCOMP,SERVPLACE,BTEMP,SBP,DBP,SBP2,DBP2,PR,RR,TYPEOUT,REFEROUTHOSP,CAUSEOUT,COST,PRICE,PAYPRICE,ACTUALPAY,D_UPDATE,WEIGHT,HEIGHT,WAIST_CM,USER_REC,STATUS_AF,FILE_ID)", "'" & ModVariable.vHcode & "','" & ds1.Tables(0).Rows(dbrowindex)("PID") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("HN") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("SEQ") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("DATE_SERV") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("TIME_SERV") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("LOCATION") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("INTIME") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("INSTYPE") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("INSID") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("MAIN") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("HSUB") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("TYPEIN") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("REFERINHOSP") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("CAUSEIN") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("CHIEFCOMP").ToString.Replace("'", "\'").Replace("/", " ").Replace("|", " ") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("SERVPLACE") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("BTEMP") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("SBP") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("DBP") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("SBP2") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("DBP2") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("PR") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("RR") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("TYPEOUT") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("REFEROUTHOSP") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("CAUSEOUT") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("COST") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("PRICE") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("PAYPRICE") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("ACTUALPAY") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("D_UPDATE") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("WEIGHT") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("HEIGHT") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("WAIST") & "'," & "'" & ModVariable.vUSERID & "'," & "'2'," & "'0'" & "")
                            Try
                                If ds1.Tables(0).Rows(dbrowindex)("DX") <> "" Then
                                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" n_service_remark (PID,SEQ,DATE_SERV,DX_REMARK,STATUS_AF)", "'" & ds1.Tables(0).Rows(dbrowindex)("PID") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("SEQ") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("DATE_SERV") & "'," & "'" & ds1.Tables(0).Rows(dbrowindex)("DX") & "'," & "'1'" & "")
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                        ' The counter counts every fetched row, including rows skipped because the
                        ' stored copy was not older.
                        cou_service = cou_service + 1
                        Label8.Text = "นำเข้าได้ " & cou_service & " รายการ"
                        Label8.Refresh()
                    Next
                End If
                ' Progress is the share of keys done. For example, 3 of 8 keys gives 37.5, which
                ' is rounded to 38 when stored in the Integer property, and the last key always
                ' gives 100.
                ProgressBar1.Value = ((rowindex + 1) * 100) / ds_service_non.Tables(0).Rows.Count
                ProgressBar1.Refresh()
            Next
        End If

        ' Restores the normal cursor once every key has been processed.
        Cursor.Current = Cursors.Default
    End Sub
End Class
