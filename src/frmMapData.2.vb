' Maintenance handlers on the map-data form that repair and back-fill records in the main
' database, mostly by copying values found in a second database reached through ClsBusiness2. Each
' handler reads a DataSet, walks its first table row by row, and writes back through Insertm_table
' or Updatem_table with values quoted and passed through SqlText. Button5 and Button6 open the
' second connection with getDB_Conn_db2 before querying it. Besides the form's globals (vHcode,
' vUSERID, vProgram, vJHCIS), the handlers share no state. Each shows a wait cursor while it loops
' and a confirmation box when it ends.
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports DPUruNet
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging


Partial Public Class frmMapData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds diagnosis rows for screening visits that have none yet.
    ''' </summary>
    Private Sub cmdS1_Click(sender As System.Object, e As System.EventArgs) Handles cmdS1.Click
        ' ลงข้อมูล diag ncd
        Cursor.Current = Cursors.WaitCursor
        Dim rsncd As DataSet
        ' The LEFT JOIN with B.ROWID IS NULL keeps only visits with no m_diagnosis_opd row at all,
        ' so once this handler has inserted diagnoses for a visit, a second run no longer selects
        ' it.
        rsncd = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,A.PID,A.SEQ,A.DATE_SERV,A.D_UPDATE,A.USER_REC,A.FILE_ID", _
                                                      "m_service A LEFT JOIN m_diagnosis_opd B ON(A.PID = B.PID AND A.SEQ = B.SEQ)", _
                                                     " WHERE CHIEFCOMP = 'ตรวจคัดกรองโรคเบาหวาน/ความดันโลหิตสูง' AND B.ROWID IS NULL ")
        Dim SEQ, PID, x1, x2, x3, x4 As String
        If rsncd.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To rsncd.Tables(0).Rows.Count - 1
                ' Every working variable is reset first, so a blank column in this row cannot
                ' carry over the previous row's value.
                PID = ""
                SEQ = ""
                x1 = ""
                x2 = ""
                x3 = ""
                x4 = ""
                If rsncd.Tables(0).Rows(i)("PID") <> "" Then PID = rsncd.Tables(0).Rows(i)("PID").ToString
                If rsncd.Tables(0).Rows(i)("SEQ") <> "" Then SEQ = rsncd.Tables(0).Rows(i)("SEQ").ToString
                If rsncd.Tables(0).Rows(i)("DATE_SERV") <> "" Then x1 = rsncd.Tables(0).Rows(i)("DATE_SERV").ToString
                If rsncd.Tables(0).Rows(i)("D_UPDATE") <> "" Then x3 = rsncd.Tables(0).Rows(i)("D_UPDATE").ToString
                If rsncd.Tables(0).Rows(i)("USER_REC") <> "" Then x4 = rsncd.Tables(0).Rows(i)("USER_REC").ToString
                If rsncd.Tables(0).Rows(i)("FILE_ID") <> "" Then x2 = rsncd.Tables(0).Rows(i)("FILE_ID").ToString

                ' First of two rows for the same visit, with DIAGTYPE '1' and code Z131. HOSPCODE
                ' comes from vHcode, not the selected A.HOSPCODE. CLINIC, PROVIDER and STATUS_AF
                ' are fixed literals.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_diagnosis_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE,CLINIC,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                                                  "'" & SqlText(vHcode) & "','" & SqlText(PID) & "','" & SqlText(SEQ) & "','" & SqlText(x1) & "','1','Z131','00000','000001','" & SqlText(x3) & "','" & SqlText(x4) & "','2','" & SqlText(x2) & "'")

                ' Second row for the same PID and SEQ, differing only in DIAGTYPE '2' and code
                ' Z136.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_diagnosis_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE,CLINIC,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                                                  "'" & SqlText(vHcode) & "','" & SqlText(PID) & "','" & SqlText(SEQ) & "','" & SqlText(x1) & "','2','Z136','00000','000001','" & SqlText(x3) & "','" & SqlText(x4) & "','2','" & SqlText(x2) & "'")
            Next
        End If
        Cursor.Current = Cursors.Default
        MessageBox.Show("บันทึกข้อมูลเรียบร้อย", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    ''' <summary>
    ''' Copies house coordinates from the second database's house table into m_home, stamping each
    ''' row with the current date and user.
    ''' </summary>
    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        If ClsDataAccess2.Lc_DataAcc2.getDB_Conn_db2() = False Then MessageBox.Show("ไม่สามารถทำการเชื่อมต่อ database ได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Cursor.Current = Cursors.WaitCursor
        Dim rshouse As DataSet
        ' IFNULL turns missing coordinates into '', so the later <> "" tests skip conversion for
        ' them and the update writes an empty value.
        rshouse = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2("HOUSE_ID,IFNULL(LATITUDE,'') AS LATITUDE,IFNULL(LONGITUDE,'') AS LONGITUDE", "house", "")
        Dim i As Integer
        Dim LATITUDE, LONGITUDE As String
        If rshouse.Tables(0).Rows.Count > 0 Then
            For i = 0 To rshouse.Tables(0).Rows.Count - 1

                LATITUDE = ""
                LONGITUDE = ""
                If rshouse.Tables(0).Rows(i)("LATITUDE") <> "" Then
                    Dim bLatitude As Double
                    ' A value that will not convert to Double is caught and stored as an empty
                    ' string rather than stopping the loop.
                    Try
                        bLatitude = rshouse.Tables(0).Rows(i)("LATITUDE")
                        ' The format pads to three integer digits and six decimals. For example,
                        ' 13.7563 becomes "013.756300".
                        LATITUDE = bLatitude.ToString("000.000000")
                    Catch ex As Exception
                        LATITUDE = ""
                    End Try
                End If
                If rshouse.Tables(0).Rows(i)("LONGITUDE") <> "" Then
                    Dim bLongitude As Double
                    Try
                        bLongitude = rshouse.Tables(0).Rows(i)("LONGITUDE")
                        LONGITUDE = bLongitude.ToString("000.000000")
                    Catch ex As Exception
                        LONGITUDE = ""
                    End Try
                End If


                Dim HID = rshouse.Tables(0).Rows(i)("HOUSE_ID")
                ' Takes the first four characters of MySQL_Sysdate as a number, subtracts 543 and
                ' appends the next ten characters. For example, a value starting "2567" yields
                ' "2024" followed by characters 5 to 14. It is recomputed for every house.
                Dim D_UPDATE As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

                ' Each source house updates the m_home row whose HID equals its HOUSE_ID. Houses
                ' with no such row change nothing.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_home", _
                                                                  "LATITUDE = '" & SqlText(LATITUDE) & "',LONGITUDE = '" & SqlText(LONGITUDE) & "',D_UPDATE = '" & SqlText(D_UPDATE) & "',USER_REC = '" & SqlText(vUSERID) & "'", _
                                                                  " HID = '" & SqlText(HID) & "'")
            Next
        End If
        Cursor.Current = Cursors.Default
        MessageBox.Show("บันทึกข้อมูลเรียบร้อย", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    ''' <summary>
    ''' Fills in missing LMP or EDC on m_prenatal from the second database's pregnancy visit
    ''' records.
    ''' </summary>
    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        If ClsDataAccess2.Lc_DataAcc2.getDB_Conn_db2() = False Then MessageBox.Show("ไม่สามารถทำการเชื่อมต่อ database ได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Cursor.Current = Cursors.WaitCursor
        Dim rs, rspre As DataSet
        rs = ClsBusiness.Lc_Business.SELECT_TABLE("PID,GRAVIDA,IFNULL(LMP,'') AS LMP,IFNULL(EDC,'') AS EDC", _
                                                      "m_prenatal", " WHERE IFNULL(LMP,'') = '' OR  IFNULL(EDC,'') = '' ")
        Dim i As Integer
        Dim PID, getPregno, LMP, EDC As String
        If rs.Tables(0).Rows.Count > 0 Then
            For i = 0 To rs.Tables(0).Rows.Count - 1
                PID = ""
                getPregno = ""
                If rs.Tables(0).Rows(i)("PID") <> "" Then PID = rs.Tables(0).Rows(i)("PID").ToString
                If rs.Tables(0).Rows(i)("GRAVIDA") <> "" Then getPregno = rs.Tables(0).Rows(i)("GRAVIDA").ToString
                ' The lookup matches on PID and on PREGNO against the local GRAVIDA. DATE_FORMAT
                ' returns compact dates, such as 2024-01-15 as "20240115".
                rspre = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2("DATE_FORMAT(LMP,'%Y%m%d') AS LMP,DATE_FORMAT(EDC,'%Y%m%d') AS EDC", _
                                                                   "VISITANCPREGNANCY", " WHERE PREGNO = '" & SqlText(getPregno) & "' AND PID = '" & SqlText(PID) & "' AND (IFNULL(LMP,'') <> '' OR  IFNULL(EDC,'') <> '')")
                If rspre.Tables(0).Rows.Count > 0 Then
                    ' Only the first matching visit is used, and both columns are overwritten,
                    ' including one that was already filled.
                    LMP = rspre.Tables(0).Rows(0)("LMP")
                    EDC = rspre.Tables(0).Rows(0)("EDC")
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_prenatal", "LMP = '" & SqlText(LMP) & "',EDC = '" & SqlText(EDC) & "'", " GRAVIDA = '" & SqlText(getPregno) & "' AND PID = '" & SqlText(PID) & "'")
                End If
            Next
        End If
        Cursor.Current = Cursors.Default
        MessageBox.Show("บันทึกข้อมูลเรียบร้อย", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    ' fix ความดัน
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        ' Nothing in the loop runs unless the user answers Yes.
        Dim result As Integer = MessageBox.Show("หากต้องการให้ดำเนินการกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        If result = DialogResult.Yes Then
            Cursor.Current = Cursors.WaitCursor
            Dim rs, rs1 As DataSet
            ' Picks screenings not at STATUS_AF '8' whose second systolic reading is missing or
            ' not positive. It joins m_person to get the HN the second database uses.
            rs = ClsBusiness.Lc_Business.SELECT_TABLE("A.ROWID,SBP_1,DBP_1,SBP_2,DBP_2,SEQ,DATE_SERV,HN", "m_ncdscreen A JOIN m_person B ON(A.PID = B.PID)", _
                                                      " WHERE A.STATUS_AF <> '8' AND (IFNULL(SBP_2,0) <= 0) ")

            If rs.Tables(0).Rows.Count > 0 Then
                Dim SBP1, DBP1, SBP2, DBP2, SEQ, DATE_SERV, HN, ROWID, SBP_, DBP_ As String
                For i As Integer = 0 To rs.Tables(0).Rows.Count - 1
                    SBP1 = rs.Tables(0).Rows(i)("SBP_1")
                    DBP1 = rs.Tables(0).Rows(i)("DBP_1")
                    SBP2 = rs.Tables(0).Rows(i)("SBP_2")
                    DBP2 = rs.Tables(0).Rows(i)("DBP_2")
                    SEQ = rs.Tables(0).Rows(i)("SEQ")
                    DATE_SERV = rs.Tables(0).Rows(i)("DATE_SERV")
                    HN = rs.Tables(0).Rows(i)("HN")
                    ROWID = rs.Tables(0).Rows(i)("ROWID")
                    ' First source: the OPD screen for the same HN and date supplies SBP_1 and
                    ' DBP_1.
                    Try
                        ' REPLACE strips dashes so a VSTDATE like 2024-01-15 compares equal to a
                        ' DATE_SERV stored as 20240115.
                        rs1 = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2(" IFNULL(BPS,0) AS BPS,IFNULL(BPD,0) AS BPD ", " OPDSCREEN ", _
                                                                         " WHERE REPLACE(VSTDATE,'-','')  = '" & SqlText(DATE_SERV) & "' AND HN = '" & SqlText(HN) & "' AND (IFNULL(BPD,'') <> ''  AND IFNULL(BPS,'') <> '') ")
                        If rs1.Tables(0).Rows.Count > 0 Then
                            SBP_ = rs1.Tables(0).Rows(0)("BPS")
                            DBP_ = rs1.Tables(0).Rows(0)("BPD")
                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen", "SBP_1 = '" & SqlText(SBP_) & "',DBP_1 = '" & SqlText(DBP_) & "'", " ROWID = '" & SqlText(ROWID) & "'")
                        End If
                    Catch ex As Exception
                    End Try
                    ' Second source, in its own Try, so a failure in the first lookup still lets
                    ' SBP_2 and DBP_2 be filled. Rows are matched by FAKE_SEQ_ID equal to SEQ and
                    ' by screening date.
                    Try
                        rs1 = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2(" IFNULL(LAST_BPS,0) AS LAST_BPS,IFNULL(LAST_BPD,0) AS LAST_BPD ", _
                                                                         " PERSON_DMHT_SCREEN_SUMMARY A JOIN PERSON_DMHT_RISK_SCREEN_HEAD B ON(A.PERSON_DMHT_SCREEN_SUMMARY_ID = B.PERSON_DMHT_SCREEN_SUMMARY_ID) ", _
                                                                         " WHERE A.FAKE_SEQ_ID = '" & SqlText(SEQ) & "' AND REPLACE(SCREEN_DATE,'-','')  = '" & SqlText(DATE_SERV) & "' AND (IFNULL(LAST_BPD,'') <> '' AND IFNULL(LAST_BPS,'') <> '')")
                        ' When either lookup finds nothing, the existing values on that row stay
                        ' as they were.
                        If rs1.Tables(0).Rows.Count > 0 Then
                            SBP_ = rs1.Tables(0).Rows(0)("LAST_BPS")
                            DBP_ = rs1.Tables(0).Rows(0)("LAST_BPD")
                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen", "SBP_2 = '" & SqlText(SBP_) & "',DBP_2 = '" & SqlText(DBP_) & "'", " ROWID = '" & SqlText(ROWID) & "'")
                        End If
                    Catch ex As Exception
                    End Try

                Next
            End If

        End If
        ' Table-wide, not limited to the rows above: every m_ncdscreen row whose DBP_1 is '0' gets
        ' DBP_1 copied from its own DBP_2.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen", "DBP_1 = DBP_2 ", " DBP_1 = '0' ")
        Cursor.Current = Cursors.Default
        MessageBox.Show("บันทึกข้อมูลเรียบร้อย", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub cmdLabJ_Click(sender As System.Object, e As System.EventArgs) Handles cmdLabJ.Click
        ' vJHCIS is "1" only while the modal dialog is open. ShowDialog blocks until it closes,
        ' and the flag is then cleared.
        vJHCIS = "1"
        Dim frm As New frmLABFU_MAP
        frm.ShowDialog()
        vJHCIS = ""


    End Sub


End Class
