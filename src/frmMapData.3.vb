' Button handlers on this form copy clinic data from the second database, reached through the
' `_db2` helpers, into local export tables. The chronic follow-up, outpatient diagnosis and
' body-measure handlers all start from local `m_service` visits. For each visit they look up
' matching source rows by sequence id, then insert or update local rows. All SQL is built by
' string concatenation, with each value passed through `MySqlHelper.EscapeString`. New rows carry
' `vHcode`, `vUSERID` and `STATUS_AF` '2'. The disability handler instead stages source rows in
' `TMP_DISABILITY`, keeps only those newer than existing `m_disability` rows, then copies the
' survivors and empties the staging table.
Imports MySql.Data.MySqlClient
Imports ICSharpCode.SharpZipLib
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Net.Mail
Imports DPUruNet
Imports System.Text.RegularExpressions

Partial Public Class frmMapData
    Inherits Form

    ''' <summary>
    ''' Builds `m_chronicfu` rows for visits that have none yet, then refines their FOOT and RETINA
    ''' codes from the source screening tables.
    ''' </summary>
    Private Sub cmdHospXPchronicFU_Click(sender As Object, e As EventArgs) Handles cmdHospXPchronicFU.Click
        ' `getDB_Conn_db2` is called before any `SELECT_TABLE_db2` query; when it returns False
        ' the handler only shows an error message.
        If ClsDataAccess2.Lc_DataAcc2.getDB_Conn_db2() = False Then
            MessageBox.Show("ไม่สามารถทำการเชื่อมต่อ database ได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Dim date_u As String
        Dim date_s As String
        Dim file_id As String
        Dim Pid As String

        Cursor.Current = Cursors.WaitCursor
        Try

            ' The LEFT JOIN with `B.ROWID IS NULL` keeps only `m_service` visits with no
            ' `m_chronicfu` row, so a visit imported on an earlier run is skipped on the next one.
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.SEQ,A.PID,A.DATE_SERV,IFNULL(A.FILE_ID,'') AS FILE_ID,B.ROWID", "m_service A LEFT JOIN  m_chronicfu B ON(A.SEQ = B.SEQ)", " WHERE B.ROWID IS NULL ")
            If ds.Tables(0).Rows.Count > 0 Then
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    ' Subtracting 543 from the first four characters relies on VB's implicit
                    ' string-to-number conversion. For example, sysdate text starting "2567"
                    ' yields "2024" followed by the next ten characters.
                    date_u = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
                    file_id = ds.Tables(0).Rows(i).Item("FILE_ID")
                    Pid = ds.Tables(0).Rows(i).Item("PID")
                    date_s = ds.Tables(0).Rows(i).Item("DATE_SERV")
                    Dim seq_id As String = ds.Tables(0).Rows(i).Item("SEQ")
                    Try
                        ' Source rows are matched on `OVST_SEQ.SEQ_ID` equal to the local SEQ.
                        ' Only clinic codes '001' or '021' are used, grouped by HN, and the
                        ' OPDUSER join limits rows to screens whose `UPDATE_STAFF` has a login
                        ' entry.
                        Dim ds_pcu As DataSet = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2("A.HN,B.VN,FORMAT(IFNULL(BPS,0),0) AS BPS,FORMAT(IFNULL(BPD,0),0) AS BPD,FORMAT(IFNULL(BW,0),1) WEIGHT,FORMAT(IFNULL(WAIST,0),0) AS WAIST,FORMAT(IFNULL(HEIGHT,0),0) AS HEIGHT,DATE_FORMAT(VSTDATE,'%Y%m%d') AS DATE_SERV,C.SEQ_ID,DO_EYE_SCREEN,DO_FOOT_SCREEN,UPDATE_STAFF,DATE_FORMAT(D.UPDATE_DATETIME,'%Y%m%d%H%i%s') AS D_UPDATE,CLINICMEMBER_CORMOBIDITY_SCREEN_ID,IFNULL(DOCTORCODE,'') AS DOCTORCODE", "CLINICMEMBER A JOIN OPDSCREEN B ON(A.HN = B.HN) JOIN OVST_SEQ C ON(B.VN = C.VN) JOIN CLINICMEMBER_CORMOBIDITY_SCREEN D ON(B.VN = D.VN) JOIN OPDUSER E ON(D.UPDATE_STAFF = E.LOGINNAME) ", " WHERE C.SEQ_ID = '" & MySqlHelper.EscapeString(seq_id) & "'  AND (CLINIC = '001' OR CLINIC = '021') GROUP BY HN ")
                        If ds_pcu.Tables(0).Rows.Count > 0 Then
                            For a = 0 To ds_pcu.Tables(0).Rows.Count - 1
                                Dim t_bps As String = ds_pcu.Tables(0).Rows(a).Item("BPS")
                                Dim t_bpd As String = ds_pcu.Tables(0).Rows(a).Item("BPD")
                                Dim t_weight As String = ds_pcu.Tables(0).Rows(a).Item("WEIGHT")
                                Dim t_height As String = ds_pcu.Tables(0).Rows(a).Item("HEIGHT")
                                Dim t_waist As String = ds_pcu.Tables(0).Rows(a).Item("WAIST")
                                Dim seq_id_c As String = ds_pcu.Tables(0).Rows(a).Item("SEQ_ID")
                                Dim t_provider As String = ds_pcu.Tables(0).Rows(a).Item("DOCTORCODE")
                                Dim t_d_update As String = ds_pcu.Tables(0).Rows(a).Item("D_UPDATE")
                                Dim CLINICMEMBER_CORMOBIDITY_SCREEN_ID As String = ds_pcu.Tables(0).Rows(a).Item("CLINICMEMBER_CORMOBIDITY_SCREEN_ID")
                                Dim t_retina As String = ""
                                Dim t_foot As String = ""
                                ' DO_EYE_SCREEN "N" sets RETINA to '8'; any other value sets '0',
                                ' which only marks the row for the eye-screen lookup below.
                                If ds_pcu.Tables(0).Rows(a).Item("DO_EYE_SCREEN") = "N" Then
                                    t_retina = "8"
                                Else
                                    t_retina = "0"
                                End If
                                ' DO_FOOT_SCREEN "N" sets FOOT to '2'; any other value sets '0' so
                                ' the foot-screen lookup below replaces it.
                                If ds_pcu.Tables(0).Rows(a).Item("DO_FOOT_SCREEN") = "N" Then
                                    t_foot = "2"
                                Else
                                    t_foot = "0"
                                End If
                                ' The row is inserted first with the provisional FOOT and RETINA
                                ' codes, because the updates below change the row already stored
                                ' and match it by SEQ.
                                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_chronicfu (HOSPCODE,PID,SEQ,DATE_SERV,WEIGHT,HEIGHT,SBP,DBP,WAIST_CM,FOOT,RETINA,PROVIDER,D_UPDATE,USER_REC,FILE_ID,STATUS_AF)", "'" & vHcode & "','" & MySqlHelper.EscapeString(Pid) & "','" & MySqlHelper.EscapeString(seq_id_c) & "','" & MySqlHelper.EscapeString(date_s) & "','" & MySqlHelper.EscapeString(t_weight) & "','" & MySqlHelper.EscapeString(t_height) & "','" & MySqlHelper.EscapeString(t_bps) & "','" & MySqlHelper.EscapeString(t_bpd) & "','" & MySqlHelper.EscapeString(t_waist) & "','" & t_foot & "','" & t_retina & "','" & MySqlHelper.EscapeString(t_provider) & "','" & MySqlHelper.EscapeString(t_d_update) & "','" & vUSERID & "','" & MySqlHelper.EscapeString(file_id) & "','2'")
                                If t_foot = "0" Then
                                    ' Any row in the foot-screen table for this screen id turns
                                    ' FOOT into '3'; no row turns it into '1'. The update is keyed
                                    ' by the `m_service` SEQ of the current visit.
                                    Dim ds_foot As DataSet = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2("CLINICMEMBER_CORMOBIDITY_SCREEN_ID", "CLINICMEMBER_CORMOBIDITY_FOOT_SCREEN", " WHERE CLINICMEMBER_CORMOBIDITY_SCREEN_ID = '" & MySqlHelper.EscapeString(CLINICMEMBER_CORMOBIDITY_SCREEN_ID) & "' ")
                                    If ds_foot.Tables(0).Rows.Count > 0 Then
                                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_chronicfu", "FOOT = '3'", " SEQ = '" & MySqlHelper.EscapeString(seq_id) & "'")
                                    Else
                                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_chronicfu", "FOOT = '1'", " SEQ = '" & MySqlHelper.EscapeString(seq_id) & "'")
                                    End If

                                End If
                                ' RETINA '0' means an eye screen was recorded, so the eye-screen
                                ' table decides the final code.
                                If t_retina = "0" Then
                                    Dim ds_retina As DataSet = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2("CLINICMEMBER_CORMOBIDITY_SCREEN_ID,IFNULL(DMHT_EYE_SCREEN_RESULT_LEFT_ID,'0') AS L_EYE,IFNULL(DMHT_EYE_SCREEN_RESULT_RIGHT_ID,'0') AS R_EYE,DMHT_EYE_SCREEN_TYPE_ID", "CLINICMEMBER_CORMOBIDITY_EYE_SCREEN", " WHERE CLINICMEMBER_CORMOBIDITY_SCREEN_ID = '" & MySqlHelper.EscapeString(CLINICMEMBER_CORMOBIDITY_SCREEN_ID) & "'")
                                    If ds_retina.Tables(0).Rows.Count > 0 Then
                                        ' Only the first eye-screen row is read. Screen type "1"
                                        ' gives '1' when both eyes are "1", else '3'; any other
                                        ' type gives '2' or '4' the same way. For example, type
                                        ' "2" with left "1" and right "0" gives '4'. A NULL eye
                                        ' result becomes '0' through IFNULL, so it never counts as
                                        ' "1".
                                        If ds_retina.Tables(0).Rows(0).Item("DMHT_EYE_SCREEN_TYPE_ID").ToString = "1" Then
                                            If ds_retina.Tables(0).Rows(0).Item("L_EYE").ToString = "1" And ds_retina.Tables(0).Rows(0).Item("R_EYE").ToString = "1" Then
                                                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_chronicfu", "RETINA = '1'", " SEQ = '" & MySqlHelper.EscapeString(seq_id) & "'")
                                            Else
                                                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_chronicfu", "RETINA = '3'", " SEQ = '" & MySqlHelper.EscapeString(seq_id) & "'")
                                            End If
                                        Else
                                            If ds_retina.Tables(0).Rows(0).Item("L_EYE").ToString = "1" And ds_retina.Tables(0).Rows(0).Item("R_EYE").ToString = "1" Then
                                                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_chronicfu", "RETINA = '2'", " SEQ = '" & MySqlHelper.EscapeString(seq_id) & "'")
                                            Else
                                                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_chronicfu", "RETINA = '4'", " SEQ = '" & MySqlHelper.EscapeString(seq_id) & "'")
                                            End If
                                        End If
                                    Else
                                        ' A screen flagged for eye screening but with no
                                        ' eye-screen row ends as RETINA '8', the same code as
                                        ' DO_EYE_SCREEN "N".
                                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_chronicfu", "RETINA = '8'", " SEQ = '" & MySqlHelper.EscapeString(seq_id) & "'")
                                    End If
                                End If
                            Next
                        End If
                    Catch ex As Exception
                        ' A failure on one visit is reported with the suffix "0002", and the loop
                        ' continues with the next visit.
                        MessageBox.Show(ex.ToString & "0002")
                    End Try
                Next
            End If
        Catch ex As Exception
            ' The suffix "0001" marks a failure outside the per-visit block, such as in the first
            ' query, which ends the whole loop.
            MessageBox.Show(ex.ToString & "0001")
        End Try
        Cursor.Current = Cursors.Default
        MessageBox.Show("นำเข้าข้อมูลเรียบร้อยแล้ว ควรตรวจสอบข้อมูลแฟ้ม CHRONICFU อีกครั้ง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Copies outpatient diagnoses into `m_diagnosis_opd` for `m_service` visits that have no
    ''' diagnosis rows yet. No Try block wraps this handler, so an exception leaves it before the
    ''' wait cursor is reset.
    ''' </summary>
    Private Sub cmdDIAG_OPD_Click(sender As Object, e As EventArgs) Handles cmdDIAG_OPD.Click
        If ClsDataAccess2.Lc_DataAcc2.getDB_Conn_db2() = False Then
            MessageBox.Show("ไม่สามารถทำการเชื่อมต่อ database ได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Cursor.Current = Cursors.WaitCursor


        Dim date_u As String
        Dim date_s As String
        Dim file_id As String
        Dim Pid As String
        ' The same anti-join pattern as the chronic handler selects visits lacking any
        ' `m_diagnosis_opd` row. One inserted diagnosis is enough to exclude the visit on later
        ' runs.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.SEQ,A.PID,A.DATE_SERV,A.FILE_ID,B.ROWID", "m_service A LEFT JOIN m_diagnosis_opd B ON(A.SEQ = B.SEQ)", " WHERE B.ROWID IS NULL ")
        If ds.Tables(0).Rows.Count > 0 Then
            For i = 0 To ds.Tables(0).Rows.Count - 1
                date_u = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
                file_id = ds.Tables(0).Rows(i).Item("FILE_ID")
                Pid = ds.Tables(0).Rows(i).Item("PID")
                date_s = ds.Tables(0).Rows(i).Item("DATE_SERV")
                Dim seq_id As String = ds.Tables(0).Rows(i).Item("SEQ")

                ' Every `OVSTDIAG` row for the visit's `SEQ_ID` with an ICD10 code of at most six
                ' characters becomes one diagnosis row. The SPCLTY join supplies `PROVIS_CODE`.
                Dim ds_pcu As DataSet = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2("A.HCODE,PCU_PERSON_ID,SEQ_ID,DATE_FORMAT(A.VSTDATE,'%Y%m%d') AS DATE_SERV,DIAGTYPE,ICD10,PROVIS_CODE,A.DOCTOR,DATE_FORMAT(B.UPDATE_DATETIME,'%Y%m%d%H%i%s') AS D_UPDATE ", "OVSTDIAG A JOIN OVST_SEQ B ON(A.VN = B.VN) JOIN OVST C ON(A.VN = C.VN) JOIN SPCLTY D ON(C.SPCLTY = D.SPCLTY)", " WHERE B.SEQ_ID = '" & MySqlHelper.EscapeString(seq_id) & "' AND LENGTH(ICD10) <= 6 ")

                If ds_pcu.Tables(0).Rows.Count > 0 Then
                    For a = 0 To ds_pcu.Tables(0).Rows.Count - 1
                        Dim diag_type As String = ds_pcu.Tables(0).Rows(a).Item("DIAGTYPE")
                        Dim diag As String = ds_pcu.Tables(0).Rows(a).Item("ICD10")
                        Dim spclty As String = ds_pcu.Tables(0).Rows(a).Item("PROVIS_CODE")
                        Dim provider As String = ds_pcu.Tables(0).Rows(a).Item("DOCTOR")
                        Dim d_update As String = ds_pcu.Tables(0).Rows(a).Item("D_UPDATE")
                        ' SEQ, PID, DATE_SERV and FILE_ID come from the local visit; DIAGTYPE,
                        ' DIAGCODE, CLINIC (from `PROVIS_CODE`), PROVIDER and D_UPDATE come from
                        ' the source row.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_diagnosis_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE,CLINIC,PROVIDER,D_UPDATE,USER_REC,FILE_ID,STATUS_AF)", "'" & vHcode & "','" & MySqlHelper.EscapeString(Pid) & "','" & MySqlHelper.EscapeString(seq_id) & "','" & MySqlHelper.EscapeString(date_s) & "','" & MySqlHelper.EscapeString(diag_type) & "','" & MySqlHelper.EscapeString(diag) & "','" & MySqlHelper.EscapeString(spclty) & "','" & MySqlHelper.EscapeString(provider) & "','" & MySqlHelper.EscapeString(d_update) & "','" & vUSERID & "','" & MySqlHelper.EscapeString(file_id) & "','2'")
                    Next
                End If
            Next

        End If

        Cursor.Current = Cursors.Default
        MessageBox.Show("นำเข้าข้อมูลเรียบร้อยแล้ว ควรตรวจสอบข้อมูลแฟ้ม SERVICE และ DIAGNISIS_OPD อีกครั้ง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Fills WEIGHT, HEIGHT and WAIST_CM on `m_service` rows where any of the three is NULL or
    ''' empty, using the source VISIT row.
    ''' </summary>
    Private Sub cmdJ_height_Click(sender As Object, e As EventArgs) Handles cmdJ_height.Click
        If ClsDataAccess2.Lc_DataAcc2.getDB_Conn_db2() = False Then
            MessageBox.Show("ไม่สามารถทำการเชื่อมต่อ database ได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Cursor.Current = Cursors.WaitCursor
        Dim pid As String
        Dim seq As String

        ' IFNULL(...,'') lets NULL and empty strings both match the `= ''` tests. A row missing
        ' only one value still has all three columns rewritten.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,IFNULL(SEQ,'') AS SEQ", "m_service", " WHERE IFNULL(WEIGHT,'') = '' OR IFNULL(HEIGHT,'') = '' OR IFNULL(WAIST_CM,'') = ''   ")
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                pid = ""
                seq = ""
                Dim weight As String
                Dim height As String
                Dim waist As String

                Dim ds_v As DataSet
                ' PID and SEQ default to empty strings, so a visit lacking either can only match a
                ' VISIT row whose VISITNO or PID is also empty.
                If Not ds.Tables(0).Rows(i).Item("PID").ToString = "" Then
                    pid = ds.Tables(0).Rows(i).Item("PID").ToString
                End If
                If Not ds.Tables(0).Rows(i).Item("SEQ").ToString = "" Then
                    seq = ds.Tables(0).Rows(i).Item("SEQ").ToString
                End If
                ' MySQL FORMAT rounds and adds thousands separators. For example, a weight of
                ' 65.27 becomes "65.3" and a height of 170.4 becomes "170". A NULL source value
                ' becomes "0.0" or "0" through IFNULL.
                ds_v = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2("IFNULL(PID,'') AS PID,FORMAT(IFNULL(WEIGHT,0),1) AS WEIGHT,FORMAT(IFNULL(HEIGHT,0),0) AS HEIGHT,FORMAT(IFNULL(WAIST,0),0) AS WAIST,IFNULL(VISITNO,'') AS VISITNO", "VISIT", " WHERE VISITNO = '" & MySqlHelper.EscapeString(seq) & "' AND PID = '" & MySqlHelper.EscapeString(pid) & "' ")
                If ds_v.Tables(0).Rows.Count > 0 Then
                    weight = ds_v.Tables(0).Rows(0).Item("WEIGHT").ToString
                    height = ds_v.Tables(0).Rows(0).Item("HEIGHT").ToString
                    waist = ds_v.Tables(0).Rows(0).Item("WAIST").ToString
                    ' After this update all three columns are non-empty, even when written as "0",
                    ' so the row no longer matches the query above on later runs.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service", "WEIGHT = '" & MySqlHelper.EscapeString(weight) & "',HEIGHT = '" & MySqlHelper.EscapeString(height) & "',WAIST_CM = '" & MySqlHelper.EscapeString(waist) & "'", " SEQ = '" & MySqlHelper.EscapeString(seq) & "' AND PID = '" & MySqlHelper.EscapeString(pid) & "'")
                End If
            Next
        End If
        Cursor.Current = Cursors.Default
        MessageBox.Show("นำเข้าข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Refreshes `m_disability` from the source disability tables through the `TMP_DISABILITY`
    ''' staging table, keeping the newer record per PID and DISABTYPE.
    ''' </summary>
    Private Sub cmdDISABILITY_J_Click(sender As Object, e As EventArgs) Handles cmdDISABILITY_J.Click
        If ClsDataAccess2.Lc_DataAcc2.getDB_Conn_db2() = False Then
            MessageBox.Show("ไม่สามารถทำการเชื่อมต่อ database ได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Cursor.Current = Cursors.WaitCursor
        Dim d_update As String
        Dim a_date As String
        Dim date_u As String
        ' Only TYPECODE values '101' through '106' are read. DISABTYPE is the third character, so
        ' '103' gives '3', and that character is the key used against `m_disability` below.
        Dim ds As DataSet = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2("A.PID,IFNULL(REGISTERNO,'') AS DISABID, SUBSTR(TYPECODE,3,1) AS DISABTYPE,IFNULL(DISABCAUSE,'') AS DISABCAUSE,IFNULL(DIAGCODE,'') AS DIAGCODE,IFNULL(DATE_FORMAT(DATEFOUND,'%Y%m%d'),'') AS DATE_DETECT,IFNULL(DATE_FORMAT(DATESTARTUNABLE,'%Y%m%d'),'') AS DATE_DISAB,IFNULL(DATE_FORMAT(DATEUPDATE,'%Y%m%d%H%i%s'),'') AS D_UPDATE", "PERSONUNABLE A JOIN PERSONUNABLE1TYPE B ON(A.PID = B.PID)", " WHERE TYPECODE IN('101','102','103','104','105','106') ")
        If ds.Tables(0).Rows.Count > 0 Then
            For i = 0 To ds.Tables(0).Rows.Count - 1
                Dim Pid As String = ds.Tables(0).Rows(i).Item("PID")
                ' Dashes are removed from the registration number, so "1-2345-67" is stored as
                ' "1234567".
                Dim DISABID As String = ds.Tables(0).Rows(i).Item("DISABID").ToString.Replace("-", "")
                Dim DISABTYPE As String = ds.Tables(0).Rows(i).Item("DISABTYPE")
                Dim DISABCAUSE As String = ds.Tables(0).Rows(i).Item("DISABCAUSE")
                ' Dots are removed from the diagnosis code, so "G80.9" is stored as "G809".
                Dim DIAGCODE As String = ds.Tables(0).Rows(i).Item("DIAGCODE").ToString.Replace(".", "")
                a_date = ds.Tables(0).Rows(i).Item("DATE_DETECT")
                date_u = ds.Tables(0).Rows(i).Item("DATE_DISAB")
                d_update = ds.Tables(0).Rows(i).Item("D_UPDATE")
                Dim d_update_m As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
                ' Each source row goes into staging rather than straight into `m_disability`, so
                ' the date comparisons below can run as set-based updates.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("TMP_DISABILITY (ROWID,HOSPCODE,PID,DISABID,DISABTYPE,DISABCAUSE,DIAGCODE,DATE_DETECT,DATE_DISAB,D_UPDATE,USER_REC,STATUS_AF)", "'0','" & vHcode & "','" & MySqlHelper.EscapeString(Pid) & "','" & MySqlHelper.EscapeString(DISABID) & "','" & MySqlHelper.EscapeString(DISABTYPE) & "','" & MySqlHelper.EscapeString(DISABCAUSE) & "','" & MySqlHelper.EscapeString(DIAGCODE) & "','" & MySqlHelper.EscapeString(a_date) & "','" & MySqlHelper.EscapeString(date_u) & "','" & MySqlHelper.EscapeString(d_update) & "','" & vUSERID & "','2'")
            Next
        End If
        ' Every row inserted above uses `vHcode`, so this delete only clears staging rows with a
        ' different HOSPCODE that were already in the table.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_DISABILITY", " WHERE HOSPCODE <> '" & vHcode & "'")

        ' D_UPDATE is fixed-width `yyyyMMddHHmmss` text, so string comparison orders it by time. A
        ' staging row that is not newer than the existing row for the same PID and DISABTYPE is
        ' marked '7'. A NULL staging date becomes all zeros and always loses; for example, staging
        ' 20230101120000 against existing 20230505080000 is marked.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_DISABILITY A JOIN m_disability B ON(A.PID = B.PID AND A.DISABTYPE = B.DISABTYPE) ", "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
        ' Removing the marked staging rows leaves only rows that are new or strictly newer than
        ' their `m_disability` match.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_DISABILITY", " WHERE STATUS_AF = '7' ")
        ' For each remaining match, the existing `m_disability` row is marked '7' while the newer
        ' staging row stays for insertion. This must follow the delete above, or older staging
        ' rows would also mark their `m_disability` rows.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_DISABILITY A JOIN m_disability B ON(A.PID = B.PID AND A.DISABTYPE = B.DISABTYPE)", "B.STATUS_AF = '7'", " B.D_UPDATE < A.D_UPDATE ")
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_DISABILITY", " WHERE STATUS_AF = '7' ")
        ' The surviving staging rows are handed to `Insert_from_tmp` with `m_disability` as the
        ' target.
        ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("m_disability", "TMP_DISABILITY", "")
        ' Staging is emptied so the next run starts with only freshly read source rows.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("TMP_DISABILITY")
        Cursor.Current = Cursors.Default
        MessageBox.Show("นำเข้าข้อมูลเรียบร้อยแล้ว ควรตรวจสอบข้อมูลแฟ้ม DISABILITY อีกครั้ง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
