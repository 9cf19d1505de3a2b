' Moves freshly imported rows from TMP_ staging tables into the matching m_ master tables, one
' routine per imported file type. Each routine follows the same order: it drops staged rows whose
' HOSPCODE differs from vHcode, then discards staged rows that are no older than their master
' match, then flags master rows that are older than their staged match, and finally copies what is
' left into the master table and empties the staging table. After the merge it calls Check_DATA,
' counts the master rows for the upload tmpROWID, writes that count into m_upload and redraws
' lsvResult. CARD alone switches to batched merging for large loads, and the OPD diagnosis and
' both procedure routines can also add missing lookup rows.
Imports System.Data
Imports System.IO.StreamReader
Imports System.Text.RegularExpressions
Imports System.IO.Directory
Imports MySql.Data.MySqlClient
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports FenvaTro.ClsBusiness
Imports FenvaTro.ClsBusinessEntity
Partial Public Class frmInput43Files
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Merges TMP_CARD into m_card on PID. When tmpCardAmount is below 50000 it does one pass;
    ''' otherwise it merges in batches keyed on characters 5 and 6 of STARTDATE so each statement
    ''' touches a smaller slice.
    ''' </summary>
    Private Sub CheckCARD()
        sbr1.Text = "นำเข้าข้อมูลแฟ้ม CARD"
        StatusStrip1.Refresh()
        If tmpCardAmount < 50000 Then
            ' Staged rows from any other hospital are removed first, so the later joins and the
            ' insert see only rows for vHcode.
            Lc_BusinessEntity.Delete_table("TMP_CARD", " WHERE HOSPCODE <> '" & vHcode & "'")
            ' A staged row loses when its D_UPDATE is less than or equal to the master's; a NULL
            ' staged D_UPDATE becomes fourteen zeros, so it loses to any non-null master value.
            ' Flag '7' in STATUS_AF marks the rows to drop.
            Lc_BusinessEntity.Updatem_table("TMP_CARD A JOIN m_card B ON(A.PID = B.PID)", "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
            ' Must run before the next update: the surviving staged rows are exactly those that
            ' are newer than, or have no, master match.
            Lc_BusinessEntity.Delete_table("TMP_CARD", " WHERE STATUS_AF = '7' ")
            ' The master side of each remaining match is now strictly older, so it is flagged '7'
            ' and removed next, letting the insert below replace it without a duplicate PID.
            Lc_BusinessEntity.Updatem_table("TMP_CARD A JOIN m_card B ON(A.PID = B.PID)", "B.STATUS_AF = '7'", " B.D_UPDATE < A.D_UPDATE ")
            Lc_BusinessEntity.Delete_table("m_card", " WHERE STATUS_AF = '7' ")
            ' Copies every remaining staged row into m_card; the empty third argument means no
            ' filter.
            Lc_BusinessEntity.Insert_from_tmp("m_card", "TMP_CARD", "")
            Lc_BusinessEntity.Turncate_table("TMP_CARD")
        Else
            Dim ds As New DataSet
            Dim m_BD As String = ""
            ' Lists each distinct two-character value at position 5 of STARTDATE, in ascending
            ' order. Each value becomes one batch in the loop below.
            ds = Lc_Business.SELECT_TABLE("SUBSTR(STARTDATE,5,2) AS m_BD ", "TMP_CARD", " GROUP BY SUBSTR(STARTDATE,5,2)  ORDER BY SUBSTR(STARTDATE,5,2)")
            If ds.Tables(0).Rows.Count > 0 Then
                ToolStripProgressBar1.Value = 0
                ToolStripProgressBar1.Maximum = 100
                For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    ' The batch key is escaped before it is pasted into the SQL filters that
                    ' follow.
                    m_BD = MySqlHelper.EscapeString(ds.Tables(0).Rows(i).Item("m_BD").ToString())

                    ' Repeated on every pass; after the first batch it finds nothing left to
                    ' delete.
                    Lc_BusinessEntity.Delete_table("TMP_CARD", " WHERE HOSPCODE <> '" & vHcode & "'")
                    ' Same newer-wins rule as the single-pass branch, but only staged rows in the
                    ' current batch are compared against m_card.
                    Lc_BusinessEntity.Updatem_table("TMP_CARD A JOIN m_card B ON(A.PID = B.PID)", "A.STATUS_AF = '7'", " SUBSTR(A.STARTDATE,5,2) = '" & m_BD & "' AND IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
                    Lc_BusinessEntity.Delete_table("TMP_CARD", " WHERE STATUS_AF = '7' ")
                    Lc_BusinessEntity.Updatem_table("TMP_CARD A JOIN m_card B ON(A.PID = B.PID)", "B.STATUS_AF = '7'", " SUBSTR(A.STARTDATE,5,2) = '" & m_BD & "' AND B.D_UPDATE < A.D_UPDATE ")

                    ' Deletes every m_card row carrying '7'. Only rows flagged in this pass remain
                    ' flagged, because earlier passes already deleted theirs.
                    Lc_BusinessEntity.Delete_table("m_card", " WHERE STATUS_AF = '7' ")
                    ' Inserts only this batch and then deletes it from staging, so the next pass
                    ' never re-inserts the same rows.
                    Lc_BusinessEntity.Insert_from_tmp("m_card", "TMP_CARD", " WHERE SUBSTR(STARTDATE,5,2) = '" & m_BD & "'")
                    Lc_BusinessEntity.Delete_table("TMP_CARD", " WHERE SUBSTR(STARTDATE,5,2) = '" & m_BD & "' ")
                    ' Percentage of batches done. For example, with 3 batches the Double values
                    ' 33.3, 66.7 and 100 are rounded to the Integer values 33, 67 and 100.
                    ToolStripProgressBar1.Value = ((i + 1) * 100) / ds.Tables(0).Rows.Count
                    StatusStrip1.Refresh()
                Next
            End If
            ' Clears whatever the loop did not move. A NULL STARTDATE groups as NULL, reads back
            ' as an empty string, matches no batch filter, and so is discarded here.
            Lc_BusinessEntity.Turncate_table("TMP_CARD")
        End If

        ' Runs after the merge so it sees the final contents of m_card.
        Check_DATA("m_card")

        Dim dt As DataSet
        dt = Lc_Business.countm_upload("m_card", tmpROWID)
        ' The row count is formatted with thousands separators, so 12345 is stored as the text
        ' "12,345".
        tmpAmount = CInt(dt.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        ' Writes the count into the m_upload row for this upload whose FILENAME is 'CARD'.
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'CARD' AND UPLOAD_ID = '" & tmpROWID & "'")
        ' Re-reads every m_upload row for this upload and shows them, so the list reflects the
        ' count just written.
        dt = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(dt)
        lsvResult.Refresh()
    End Sub

    ''' <summary>
    ''' Merges TMP_DEATH into m_death keyed on PID with the same newer-wins sequence as the CARD
    ''' single pass, then records and displays the count for DEATH.
    ''' </summary>
    Private Sub CheckDEATH()
        sbr1.Text = "นำเข้าข้อมูลแฟ้ม DEATH"
        StatusStrip1.Refresh()
        Lc_BusinessEntity.Delete_table("TMP_DEATH", " WHERE HOSPCODE <> '" & vHcode & "'")
        Lc_BusinessEntity.Updatem_table("TMP_DEATH A JOIN m_death B ON(A.PID = B.PID)", "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_DEATH", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Updatem_table("TMP_DEATH A JOIN m_death B ON(A.PID = B.PID)", "B.STATUS_AF = '7'", " B.D_UPDATE < A.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("m_death", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Insert_from_tmp("m_death", "TMP_DEATH", "")
        Lc_BusinessEntity.Turncate_table("TMP_DEATH")

        Check_DATA("DEATH")

        Dim dt As DataSet
        dt = Lc_Business.countm_upload("m_death", tmpROWID)
        tmpAmount = CInt(dt.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'DEATH' AND UPLOAD_ID = '" & tmpROWID & "'")
        dt = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(dt)
        lsvResult.Refresh()
    End Sub

    ''' <summary>
    ''' Same staging merge for TMP_SERVICE into m_service, matching a staged row to a master row on
    ''' both PID and SEQ.
    ''' </summary>
    Private Sub CheckSERVICE()
        sbr1.Text = "นำเข้าข้อมูลแฟ้ม SERVICE"
        StatusStrip1.Refresh()
        Lc_BusinessEntity.Delete_table("TMP_SERVICE", " WHERE HOSPCODE <> '" & vHcode & "'")
        ' The IFNULL default puts a staged row with no D_UPDATE below any non-null master value,
        ' so such a row is discarded whenever it has a match.
        Lc_BusinessEntity.Updatem_table("TMP_SERVICE A JOIN m_service B ON(A.PID = B.PID AND A.SEQ = B.SEQ)", "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_SERVICE", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Updatem_table("TMP_SERVICE A JOIN m_service B ON(A.PID = B.PID AND A.SEQ = B.SEQ)", "B.STATUS_AF = '7'", " B.D_UPDATE < A.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_SERVICE", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Insert_from_tmp("m_service", "TMP_SERVICE", "")
        Lc_BusinessEntity.Turncate_table("TMP_SERVICE")
        Check_DATA("SERVICE")

        Dim dt As DataSet
        ' countm_upload is given the master table and tmpROWID, and the result is read from the
        ' C_AMOUNT column of its first row.
        dt = Lc_Business.countm_upload("m_service", tmpROWID)
        tmpAmount = CInt(dt.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'SERVICE' AND UPLOAD_ID = '" & tmpROWID & "'")
        dt = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(dt)
        lsvResult.Refresh()
    End Sub

    ''' <summary>
    ''' Same staging merge for TMP_APPOINTMENT into m_appointment on PID plus SEQ, followed by the
    ''' count update for APPOINTMENT.
    ''' </summary>
    Private Sub CheckAPPOINTMENT()
        sbr1.Text = "นำเข้าข้อมูลแฟ้ม APPOINTMENT"
        StatusStrip1.Refresh()
        Lc_BusinessEntity.Delete_table("TMP_APPOINTMENT", " WHERE HOSPCODE <> '" & vHcode & "'")
        Lc_BusinessEntity.Updatem_table("TMP_APPOINTMENT A JOIN m_appointment B ON(A.PID = B.PID AND A.SEQ = B.SEQ)", "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_APPOINTMENT", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Updatem_table("TMP_APPOINTMENT A JOIN m_appointment B ON(A.PID = B.PID AND A.SEQ = B.SEQ)", "B.STATUS_AF = '7'", " B.D_UPDATE < A.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_APPOINTMENT", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Insert_from_tmp("m_appointment", "TMP_APPOINTMENT", "")
        Lc_BusinessEntity.Turncate_table("TMP_APPOINTMENT")
        Check_DATA("m_appointment")

        Dim dt As DataSet
        dt = Lc_Business.countm_upload("m_appointment", tmpROWID)
        tmpAmount = CInt(dt.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'APPOINTMENT' AND UPLOAD_ID = '" & tmpROWID & "'")
        dt = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(dt)
        lsvResult.Refresh()
    End Sub

    ''' <summary>
    ''' Merges TMP_DIAGNOSIS_OPD into m_diagnosis_opd on PID plus SEQ. When chkClinic is ticked, it
    ''' then registers any clinic codes not yet present in l_clinic_hosp.
    ''' </summary>
    Private Sub CheckDIAGNOSIS_OPD()
        sbr1.Text = "นำเข้าข้อมูลแฟ้ม DIAGNOSIS_OPD"
        StatusStrip1.Refresh()
        Lc_BusinessEntity.Delete_table("TMP_DIAGNOSIS_OPD", " WHERE HOSPCODE <> '" & vHcode & "'")
        Lc_BusinessEntity.Updatem_table("TMP_DIAGNOSIS_OPD A JOIN m_diagnosis_opd B ON(A.PID = B.PID AND A.SEQ = B.SEQ) ", "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_DIAGNOSIS_OPD", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Updatem_table("TMP_DIAGNOSIS_OPD A JOIN m_diagnosis_opd B ON(A.PID = B.PID AND A.SEQ = B.SEQ)", "B.STATUS_AF = '7'", " B.D_UPDATE < A.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_DIAGNOSIS_OPD", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Insert_from_tmp("m_diagnosis_opd", "TMP_DIAGNOSIS_OPD", "")
        Lc_BusinessEntity.Turncate_table("TMP_DIAGNOSIS_OPD")
        ' The clinic step runs after the insert, so it sees codes from this upload together with
        ' everything already held in m_diagnosis_opd.
        If chkClinic.Checked = True Then
            Try
                'หา Clinic ที่ยังไม่ได้บันทึก
                Dim ds As DataSet
                ' Picks each non-empty CLINIC in m_diagnosis_opd that is absent from
                ' l_clinic_hosp.CLINIC_CODE; GROUP BY yields each code once.
                ds = Lc_Business.SELECT_TABLE("CLINIC", "m_diagnosis_opd", " WHERE IFNULL(CLINIC,'') <> '' AND CLINIC NOT IN(SELECT CLINIC_CODE FROM l_clinic_hosp) GROUP BY CLINIC ")
                If ds.Tables(0).Rows.Count > 0 Then
                    For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                        Dim CLINIC As String = MySqlHelper.EscapeString(CStr(ds.Tables(0).Rows(i).Item("CLINIC")))
                        ' New clinic codes are stored with STATUS '0'. Any exception in this block
                        ' is caught and ignored, so Check_DATA and the count update still run.
                        Lc_BusinessEntity.Insertm_table("l_clinic_hosp (CLINIC_CODE,STATUS)", "'" & CLINIC & "','0'")
                    Next
                End If
            Catch ex As Exception

            End Try

        End If
        Check_DATA("DIAGNOSIS_OPD")

        Dim dt As DataSet
        dt = Lc_Business.countm_upload("m_diagnosis_opd", tmpROWID)
        tmpAmount = CInt(dt.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'DIAGNOSIS_OPD' AND UPLOAD_ID = '" & tmpROWID & "'")
        dt = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(dt)
        lsvResult.Refresh()
    End Sub

    ''' <summary>
    ''' Merges TMP_DIAGNOSIS_IPD into m_diagnosis_ipd, matching rows on PID plus AN rather than SEQ,
    ''' then records the count for DIAGNOSIS_IPD.
    ''' </summary>
    Private Sub CheckDIAGNOSIS_IPD()
        sbr1.Text = "นำเข้าข้อมูลแฟ้ม DIAGNOSIS_IPD"
        StatusStrip1.Refresh()
        Lc_BusinessEntity.Delete_table("TMP_DIAGNOSIS_IPD", " WHERE HOSPCODE <> '" & vHcode & "'")
        Lc_BusinessEntity.Updatem_table("TMP_DIAGNOSIS_IPD A JOIN m_diagnosis_ipd B ON(A.PID = B.PID AND A.AN = B.AN) ", "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_DIAGNOSIS_IPD", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Updatem_table("TMP_DIAGNOSIS_IPD A JOIN m_diagnosis_ipd B ON(A.PID = B.PID AND A.AN = B.AN)", "B.STATUS_AF = '7'", " B.D_UPDATE < A.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_DIAGNOSIS_IPD", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Insert_from_tmp("m_diagnosis_ipd", "TMP_DIAGNOSIS_IPD", "")
        Lc_BusinessEntity.Turncate_table("TMP_DIAGNOSIS_IPD")
        Check_DATA("DIAGNOSIS_IPD")

        Dim dt As DataSet
        dt = Lc_Business.countm_upload("m_diagnosis_ipd", tmpROWID)
        tmpAmount = CInt(dt.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'DIAGNOSIS_IPD' AND UPLOAD_ID = '" & tmpROWID & "'")
        dt = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(dt)
        lsvResult.Refresh()
    End Sub

    ''' <summary>
    ''' Merges TMP_PROCEDURE_OPD into m_procedure_opd on PID plus SEQ. When chkProced is ticked, it
    ''' then adds a price-list row for every procedure code missing from l_procedprice.
    ''' </summary>
    Private Sub CheckPROCEDURE_OPD()
        sbr1.Text = "นำเข้าข้อมูลแฟ้ม PROCEDURE_OPD"
        StatusStrip1.Refresh()
        Lc_BusinessEntity.Delete_table("TMP_PROCEDURE_OPD", " WHERE HOSPCODE <> '" & vHcode & "'")
        Lc_BusinessEntity.Updatem_table("TMP_PROCEDURE_OPD A JOIN m_procedure_opd  B ON(A.PID = B.PID AND A.SEQ = B.SEQ) ", "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_PROCEDURE_OPD", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Updatem_table("TMP_PROCEDURE_OPD A JOIN m_procedure_opd B ON(A.PID = B.PID AND A.SEQ = B.SEQ)", "B.STATUS_AF = '7'", " B.D_UPDATE < A.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_PROCEDURE_OPD", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Insert_from_tmp("m_procedure_opd", "TMP_PROCEDURE_OPD", "")
        Lc_BusinessEntity.Turncate_table("TMP_PROCEDURE_OPD")
        If chkProced.Checked = True Then
            'หารหัสหัตถการที่ไม่มีในรายการราคา
            Dim ds As DataSet
            ' Finds non-empty PROCEDCODE values absent from l_procedprice, once per code; the
            ' query does not say which row's SERVICEPRICE is kept for a code, and a NULL price
            ' becomes 0.00.
            ds = Lc_Business.SELECT_TABLE("PROCEDCODE, IFNULL(SERVICEPRICE,0.00) AS SERVICEPRICE", "m_procedure_opd", " WHERE IFNULL(PROCEDCODE,'') <> '' AND PROCEDCODE NOT IN(SELECT PROCEDCODE FROM l_procedprice)  GROUP BY PROCEDCODE ")
            If ds.Tables(0).Rows.Count > 0 Then
                'ถ้ามีต้อง บันทึกข้อมูลราคาใหม่
                Dim D_Update As String = (Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                Dim PROCEDCODE As String
                Dim SERVICEPRICE As String
                For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    PROCEDCODE = MySqlHelper.EscapeString(ds.Tables(0).Rows(i).Item("PROCEDCODE").ToString)
                    SERVICEPRICE = MySqlHelper.EscapeString(CStr(ds.Tables(0).Rows(i).Item("SERVICEPRICE")))
                    ' Each new price row gets CHARGEITEM '11', SERVICECOST '0.00', the current
                    ' vUSERID as USER_REC, and STATUS '1'. Code and price are escaped before being
                    ' placed in the SQL.
                    Lc_BusinessEntity.Insertm_table("l_procedprice (CHARGEITEM,PROCEDCODE,SERVICEPRICE,SERVICECOST,USER_REC,D_UPDATE,STATUS)", "'11','" & PROCEDCODE & "', '" & SERVICEPRICE & "','0.00','" & vUSERID & "','" & D_Update & "','1'")
                Next
            End If
        End If

        Check_DATA("PROCEDURE_OPD")

        Dim dt As DataSet
        dt = Lc_Business.countm_upload("m_procedure_opd", tmpROWID)
        tmpAmount = CInt(dt.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'PROCEDURE_OPD' AND UPLOAD_ID = '" & tmpROWID & "'")
        dt = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(dt)
        lsvResult.Refresh()
    End Sub


    ''' <summary>
    ''' Merges TMP_PROCEDURE_IPD into m_procedure_ipd on PID plus AN, then applies the same optional
    ''' price-list fill as the OPD routine, reading codes from m_procedure_ipd.
    ''' </summary>
    Private Sub CheckPROCEDURE_IPD()
        sbr1.Text = "นำเข้าข้อมูลแฟ้ม PROCEDURE_IPD"
        StatusStrip1.Refresh()
        Lc_BusinessEntity.Delete_table("TMP_PROCEDURE_IPD", " WHERE HOSPCODE <> '" & vHcode & "'")
        Lc_BusinessEntity.Updatem_table("TMP_PROCEDURE_IPD A JOIN m_procedure_ipd B ON(A.PID = B.PID AND A.AN = B.AN) ", "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_PROCEDURE_IPD", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Updatem_table("TMP_PROCEDURE_IPD A JOIN m_procedure_ipd B ON(A.PID = B.PID AND A.AN = B.AN)", "B.STATUS_AF = '7'", " B.D_UPDATE < A.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_PROCEDURE_IPD", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Insert_from_tmp("m_procedure_ipd", "TMP_PROCEDURE_IPD", "")
        Lc_BusinessEntity.Turncate_table("TMP_PROCEDURE_IPD")
        If chkProced.Checked = True Then
            'หารหัสหัตถการที่ไม่มีในรายการราคา
            Dim ds As DataSet
            ds = Lc_Business.SELECT_TABLE("PROCEDCODE, IFNULL(SERVICEPRICE,0.00) AS SERVICEPRICE", "m_procedure_ipd", " WHERE IFNULL(PROCEDCODE,'') <> '' AND PROCEDCODE NOT IN(SELECT PROCEDCODE FROM l_procedprice) GROUP BY PROCEDCODE ")
            If ds.Tables(0).Rows.Count > 0 Then
                'ถ้ามีต้อง บันทึกข้อมูลราคาใหม่
                Dim D_Update As String = (Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                Dim PROCEDCODE As String
                Dim SERVICEPRICE As String
                For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    PROCEDCODE = MySqlHelper.EscapeString(ds.Tables(0).Rows(i).Item("PROCEDCODE").ToString)
                    SERVICEPRICE = MySqlHelper.EscapeString(CStr(ds.Tables(0).Rows(i).Item("SERVICEPRICE")))
                    Lc_BusinessEntity.Insertm_table("l_procedprice (CHARGEITEM,PROCEDCODE,SERVICEPRICE,SERVICECOST,USER_REC,D_UPDATE,STATUS)", "'11','" & PROCEDCODE & "', '" & SERVICEPRICE & "','0.00','" & vUSERID & "','" & D_Update & "','1'")
                Next
            End If
        End If

        Check_DATA("PROCEDURE_IPD")

        Dim dt As DataSet
        dt = Lc_Business.countm_upload("m_procedure_ipd", tmpROWID)
        ' The count for m_procedure_ipd under tmpROWID is stored against FILENAME 'PROCEDURE_IPD',
        ' and the m_upload rows are then redisplayed.
        tmpAmount = CInt(dt.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'PROCEDURE_IPD' AND UPLOAD_ID = '" & tmpROWID & "'")
        dt = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(dt)
        lsvResult.Refresh()
    End Sub

End Class
