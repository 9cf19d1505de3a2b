' Moves each of several upload file types from its staging TMP_ table into the matching m_ table,
' then records how many rows the current upload added. Every Check routine runs the same steps in
' order: drop staged rows whose HOSPCODE differs from vHcode, settle clashes with rows already in
' the m_ table by comparing D_UPDATE, copy the remaining rows across with Insert_from_tmp, empty
' the staging table, run Check_DATA, then write the row count into m_upload and redraw lsvResult.
' The routines share the form fields vHcode, tmpROWID and tmpAmount, so tmpROWID must already
' identify the upload before any of them runs. STATUS_AF = '7' serves as a temporary mark on rows
' picked out for deletion. CheckADMISSION also gathers ward codes into clinic lookup tables when
' chkClinic is ticked.
Imports ZipForge2003
Imports System.CodeDom.Compiler
Imports System.Data.OleDb
Imports System.Math
Imports Microsoft.Reporting.WinForms

Partial Public Class frmInput43Files
    Inherits System.Windows.Forms.Form

#Region "Declaration"
#End Region

    '===  SECTION 1, Input 43 Files
    Private Sub CheckSPECIALPP()
        ' Puts the name of the file being imported in the status bar. Refresh repaints the strip
        ' at once, so the message shows before the blocking database calls that follow.
        sbr1.Text = "นำเข้าข้อมูลแฟ้ม SPECIALPP"
        StatusStrip1.Refresh()
        ' Only rows whose HOSPCODE equals vHcode survive, so rows from other hospital codes never
        ' reach the matching steps or m_specialpp.
        Lc_BusinessEntity.Delete_table("TMP_SPECIALPP", " WHERE HOSPCODE <> '" & vHcode & "'")
        ' Staged and existing rows are matched on PID plus SEQ. A staged row is marked when it is
        ' not newer than the existing one. A NULL staged D_UPDATE becomes '00000000000000', so it
        ' loses to any non-NULL existing value. On equal timestamps the staged row is marked, so
        ' the existing row wins ties. If B.D_UPDATE is NULL the comparison is NULL, and the staged
        ' row is not marked.
        Lc_BusinessEntity.Updatem_table("TMP_SPECIALPP A JOIN m_specialpp B ON(A.PID = B.PID AND A.SEQ = B.SEQ) ", "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
        ' Discards the staged rows marked as stale just above, so they are never copied into
        ' m_specialpp.
        Lc_BusinessEntity.Delete_table("TMP_SPECIALPP", " WHERE STATUS_AF = '7' ")
        ' Any matched staged row still present is strictly newer, so this time the existing
        ' m_specialpp row gets the '7' mark. When B.D_UPDATE is NULL, neither this comparison nor
        ' the earlier one is true, and both rows are left as they are.
        Lc_BusinessEntity.Updatem_table("TMP_SPECIALPP A JOIN m_specialpp B ON(A.PID = B.PID AND A.SEQ = B.SEQ)", "B.STATUS_AF = '7'", " B.D_UPDATE < A.D_UPDATE ")
        ' This delete runs against TMP_SPECIALPP rather than m_specialpp. The master rows marked
        ' on the previous line therefore stay in the table carrying STATUS_AF '7'.
        Lc_BusinessEntity.Delete_table("TMP_SPECIALPP", " WHERE STATUS_AF = '7' ")
        ' Copies every staged row that survived the filters into m_specialpp.
        Lc_BusinessEntity.Insert_from_tmp("m_specialpp", "TMP_SPECIALPP", "")
        ' Empties the staging table so the next import of this file starts with no leftover rows.
        Lc_BusinessEntity.Turncate_table("TMP_SPECIALPP")
        ' Runs only after the rows are in m_specialpp and staging is empty.
        Check_DATA("SPECIALPP")
        Dim strError As DataSet
        ' countm_upload is expected to return C_AMOUNT in its first row. If the result holds no
        ' rows, Rows(0) throws before m_upload is touched.
        strError = Lc_Business.countm_upload("m_specialpp", tmpROWID)
        ' The count is formatted with thousands separators before it is stored. For example, 12345
        ' becomes "12,345", so INPUT holds text rather than a plain number.
        tmpAmount = CInt(strError.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        ' Picks out the single m_upload row for this file type within the current upload by
        ' FILENAME plus UPLOAD_ID.
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'SPECIALPP' AND UPLOAD_ID = '" & tmpROWID & "'")
        ' Reloads every m_upload row for this upload, so the list shows all file types processed
        ' so far, not only this one.
        strError = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(strError)
        lsvResult.Refresh()
    End Sub
    ''' <summary>
    ''' Same pipeline as CheckSPECIALPP. Here staged and existing rows are matched on PID plus
    ''' DATE_SERV.
    ''' </summary>
    Private Sub CheckNCDSCREEN()
        sbr1.Text = "นำเข้าข้อมูลแฟ้ม NCDSCREEN"
        StatusStrip1.Refresh()
        Lc_BusinessEntity.Delete_table("TMP_NCDSCREEN", " WHERE HOSPCODE <> '" & vHcode & "'")
        Lc_BusinessEntity.Updatem_table("TMP_NCDSCREEN A JOIN m_ncdscreen B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_NCDSCREEN", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Updatem_table("TMP_NCDSCREEN A JOIN m_ncdscreen B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "B.STATUS_AF = '7'", " B.D_UPDATE < A.D_UPDATE ")
        ' Unlike CheckSPECIALPP, this delete targets m_ncdscreen. Existing rows that are older
        ' than a matching staged row are removed, and the newer staged row takes their place on
        ' the insert that follows.
        Lc_BusinessEntity.Delete_table("m_ncdscreen", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Insert_from_tmp("m_ncdscreen", "TMP_NCDSCREEN", "")
        Lc_BusinessEntity.Turncate_table("TMP_NCDSCREEN")
        Check_DATA("NCDSCREEN")
        Dim strError As DataSet
        strError = Lc_Business.countm_upload("m_ncdscreen", tmpROWID)
        tmpAmount = CInt(strError.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'NCDSCREEN' AND UPLOAD_ID = '" & tmpROWID & "'")
        strError = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(strError)
        lsvResult.Refresh()
    End Sub
    ''' <summary>
    ''' Same pipeline, with rows matched on PID plus CHRONIC.
    ''' </summary>
    Private Sub CheckCHRONIC()
        sbr1.Text = "นำเข้าข้อมูลแฟ้ม CHRONIC"
        StatusStrip1.Refresh()
        Lc_BusinessEntity.Delete_table("TMP_CHRONIC", " WHERE HOSPCODE <> '" & vHcode & "'")
        Lc_BusinessEntity.Updatem_table("TMP_CHRONIC A JOIN m_chronic B ON(A.PID = B.PID AND A.CHRONIC = B.CHRONIC)", "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_CHRONIC", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Updatem_table("TMP_CHRONIC A JOIN m_chronic B ON(A.PID = B.PID AND A.CHRONIC = B.CHRONIC)", "B.STATUS_AF = '7'", " B.D_UPDATE < A.D_UPDATE ")
        ' Deletes from m_chronic itself, as in CheckNCDSCREEN. An older chronic row is replaced by
        ' the newer staged row with the same PID and CHRONIC code.
        Lc_BusinessEntity.Delete_table("m_chronic", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Insert_from_tmp("m_chronic", "TMP_CHRONIC", "")
        Lc_BusinessEntity.Turncate_table("TMP_CHRONIC")
        Check_DATA("CHRONIC")
        Dim strError As DataSet
        strError = Lc_Business.countm_upload("m_chronic", tmpROWID)
        tmpAmount = CInt(strError.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'CHRONIC' AND UPLOAD_ID = '" & tmpROWID & "'")
        strError = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(strError)
        lsvResult.Refresh()
    End Sub
    ''' <summary>
    ''' Same pipeline, with rows matched on PID plus DATE_SERV. The second delete again runs on the
    ''' staging table, as in CheckSPECIALPP.
    ''' </summary>
    Private Sub CheckCHRONICFU()
        sbr1.Text = "นำเข้าข้อมูลแฟ้ม CHRONICFU"
        StatusStrip1.Refresh()
        Lc_BusinessEntity.Delete_table("TMP_CHRONICFU", " WHERE HOSPCODE <> '" & vHcode & "'")
        Lc_BusinessEntity.Updatem_table("TMP_CHRONICFU A JOIN  m_chronicfu B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV) ", "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_CHRONICFU", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Updatem_table("TMP_CHRONICFU A JOIN  m_chronicfu B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "B.STATUS_AF = '7'", " B.D_UPDATE < A.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_CHRONICFU", " WHERE STATUS_AF = '7' ")
        ' The target table name is passed with a leading space. The count call below passes the
        ' same spelling.
        Lc_BusinessEntity.Insert_from_tmp(" m_chronicfu", "TMP_CHRONICFU", "")
        Lc_BusinessEntity.Turncate_table("TMP_CHRONICFU")
        Check_DATA("CHRONICFU")
        Dim strError As DataSet
        strError = Lc_Business.countm_upload(" m_chronicfu", tmpROWID)
        tmpAmount = CInt(strError.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'CHRONICFU' AND UPLOAD_ID = '" & tmpROWID & "'")
        strError = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(strError)
        lsvResult.Refresh()
    End Sub
    ''' <summary>
    ''' Same pipeline, with rows matched on PID plus SEQ.
    ''' </summary>
    Private Sub CheckCOMMUNITY_SERVICE()
        sbr1.Text = "นำเข้าข้อมูลแฟ้ม COMMUNITY_SERVICE"
        StatusStrip1.Refresh()
        Lc_BusinessEntity.Delete_table("TMP_COMMUNITY_SERVICE", " WHERE HOSPCODE <> '" & vHcode & "'")
        Lc_BusinessEntity.Updatem_table("TMP_COMMUNITY_SERVICE A JOIN m_community_service B ON(A.PID = B.PID AND A.SEQ = B.SEQ) ", "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_COMMUNITY_SERVICE", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Updatem_table("TMP_COMMUNITY_SERVICE A JOIN m_community_service B ON(A.PID = B.PID AND A.SEQ = B.SEQ)", "B.STATUS_AF = '7'", " B.D_UPDATE < A.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_COMMUNITY_SERVICE", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Insert_from_tmp("m_community_service", "TMP_COMMUNITY_SERVICE", "")
        Lc_BusinessEntity.Turncate_table("TMP_COMMUNITY_SERVICE")
        Check_DATA("COMMUNITY_SERVICE")
        Dim strError As DataSet
        strError = Lc_Business.countm_upload("m_community_service", tmpROWID)
        tmpAmount = CInt(strError.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'COMMUNITY_SERVICE' AND UPLOAD_ID = '" & tmpROWID & "'")
        strError = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(strError)
        lsvResult.Refresh()
    End Sub
    ''' <summary>
    ''' Same pipeline, with rows matched on PID plus DISABTYPE, so each person keeps at most one
    ''' matched row per disability type from this merge.
    ''' </summary>
    Private Sub CheckDISABILITY()
        sbr1.Text = "นำเข้าข้อมูลแฟ้ม DISABILITY"
        StatusStrip1.Refresh()
        Lc_BusinessEntity.Delete_table("TMP_DISABILITY", " WHERE HOSPCODE <> '" & vHcode & "'")
        Lc_BusinessEntity.Updatem_table("TMP_DISABILITY A JOIN m_disability B ON(A.PID = B.PID AND A.DISABTYPE = B.DISABTYPE) ", "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_DISABILITY", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Updatem_table("TMP_DISABILITY A JOIN m_disability B ON(A.PID = B.PID AND A.DISABTYPE = B.DISABTYPE)", "B.STATUS_AF = '7'", " B.D_UPDATE < A.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_DISABILITY", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Insert_from_tmp("m_disability", "TMP_DISABILITY", "")
        Lc_BusinessEntity.Turncate_table("TMP_DISABILITY")
        Check_DATA("DISABILITY")
        Dim strError As DataSet
        strError = Lc_Business.countm_upload("m_disability", tmpROWID)
        tmpAmount = CInt(strError.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'DISABILITY' AND UPLOAD_ID = '" & tmpROWID & "'")
        strError = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(strError)
        lsvResult.Refresh()
    End Sub
    ''' <summary>
    ''' Same pipeline, with rows matched on PID plus DATE_SERV.
    ''' </summary>
    Private Sub CheckREHABILITATION()
        sbr1.Text = "นำเข้าข้อมูลแฟ้ม REHABILITATION"
        StatusStrip1.Refresh()
        Lc_BusinessEntity.Delete_table("TMP_REHABILITATION", " WHERE HOSPCODE <> '" & vHcode & "'")
        Lc_BusinessEntity.Updatem_table("TMP_REHABILITATION A JOIN m_rehabilitation B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV) ", "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_REHABILITATION", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Updatem_table("TMP_REHABILITATION A JOIN m_rehabilitation B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "B.STATUS_AF = '7'", " B.D_UPDATE < A.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_REHABILITATION", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Insert_from_tmp("m_rehabilitation", "TMP_REHABILITATION", "")
        Lc_BusinessEntity.Turncate_table("TMP_REHABILITATION")
        Check_DATA("REHABILITATION")
        Dim strError As DataSet
        strError = Lc_Business.countm_upload("m_rehabilitation", tmpROWID)
        tmpAmount = CInt(strError.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'REHABILITATION' AND UPLOAD_ID = '" & tmpROWID & "'")
        strError = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(strError)
        lsvResult.Refresh()
    End Sub
    ''' <summary>
    ''' Same pipeline, but keyed on VID alone with no PID. An incoming village row is compared with
    ''' the existing row for that village only.
    ''' </summary>
    Private Sub CheckVILLAGE()
        sbr1.Text = "นำเข้าข้อมูลแฟ้ม VILLAGE"
        StatusStrip1.Refresh()
        Lc_BusinessEntity.Delete_table("TMP_VILLAGE", " WHERE HOSPCODE <> '" & vHcode & "'")
        Lc_BusinessEntity.Updatem_table("TMP_VILLAGE A JOIN m_village B ON(A.VID = B.VID) ", "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_VILLAGE", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Updatem_table("TMP_VILLAGE A JOIN m_village B ON(A.VID = B.VID)", "B.STATUS_AF = '7'", " B.D_UPDATE < A.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_VILLAGE", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Insert_from_tmp("m_village", "TMP_VILLAGE", "")
        Lc_BusinessEntity.Turncate_table("TMP_VILLAGE")
        Check_DATA("VILLAGE")
        Dim strError As DataSet
        strError = Lc_Business.countm_upload("m_village", tmpROWID)
        tmpAmount = CInt(strError.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'VILLAGE' AND UPLOAD_ID = '" & tmpROWID & "'")
        strError = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(strError)
        lsvResult.Refresh()
    End Sub
    ''' <summary>
    ''' Same pipeline, with rows matched on VID plus DATE_START.
    ''' </summary>
    Private Sub CheckCOMMUNITY_ACTIVITY()
        sbr1.Text = "นำเข้าข้อมูลแฟ้ม COMMUNITY_ACTIVITY"
        StatusStrip1.Refresh()
        Lc_BusinessEntity.Delete_table("TMP_COMMUNITY_ACTIVITY", " WHERE HOSPCODE <> '" & vHcode & "'")
        Lc_BusinessEntity.Updatem_table("TMP_COMMUNITY_ACTIVITY A JOIN m_community_activity B ON(A.VID = B.VID AND A.DATE_START = B.DATE_START) ", "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_COMMUNITY_ACTIVITY", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Updatem_table("TMP_COMMUNITY_ACTIVITY A JOIN m_community_activity B ON(A.VID = B.VID AND A.DATE_START = B.DATE_START)", "B.STATUS_AF = '7'", " B.D_UPDATE < A.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_COMMUNITY_ACTIVITY", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Insert_from_tmp("m_community_activity", "TMP_COMMUNITY_ACTIVITY", "")
        Lc_BusinessEntity.Turncate_table("TMP_COMMUNITY_ACTIVITY")
        Check_DATA("COMMUNITY_ACTIVITY")
        Dim strError As DataSet
        strError = Lc_Business.countm_upload("m_community_activity", tmpROWID)
        tmpAmount = CInt(strError.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'COMMUNITY_ACTIVITY' AND UPLOAD_ID = '" & tmpROWID & "'")
        strError = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(strError)
        lsvResult.Refresh()
    End Sub
    ''' <summary>
    ''' Same merge, with rows matched on PID plus AN. When chkClinic is ticked, it also collects
    ''' admit and discharge ward codes before running Check_DATA.
    ''' </summary>
    Private Sub CheckADMISSION()
        sbr1.Text = "นำเข้าข้อมูลแฟ้ม ADMISSION"
        StatusStrip1.Refresh()
        Lc_BusinessEntity.Delete_table("TMP_ADMISSION", " WHERE HOSPCODE <> '" & vHcode & "'")
        Lc_BusinessEntity.Updatem_table("TMP_ADMISSION A JOIN m_admission B ON(A.PID = B.PID AND A.AN = B.AN) ", "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_ADMISSION", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Updatem_table("TMP_ADMISSION A JOIN m_admission B ON(A.PID = B.PID AND A.AN = B.AN)", "B.STATUS_AF = '7'", " B.D_UPDATE < A.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_ADMISSION", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Insert_from_tmp("m_admission", "TMP_ADMISSION", "")
        Lc_BusinessEntity.Turncate_table("TMP_ADMISSION")
        Dim strError As DataSet
        ' Ward collection happens only when the clinic option is ticked. Otherwise strError stays
        ' unset until the count query further down.
        If chkClinic.Checked = True Then
            ' GROUP BY returns each distinct admit ward once. NOT IN skips codes already listed in
            ' l_clinic_hosp, so rerunning the import adds only new codes. The scan covers all of
            ' m_admission, not just rows from this upload.
            strError = Lc_Business.SELECT_TABLE("WARDADMIT", "m_admission", " WHERE IFNULL(WARDADMIT,'') <> '' AND WARDADMIT NOT IN(SELECT CLINIC_CODE FROM l_clinic_hosp)  GROUP BY WARDADMIT ")
            If strError.Tables(0).Rows.Count > 0 Then
                Dim i As Integer
                For i = 0 To strError.Tables(0).Rows.Count - 1
                    Dim sWard As String
                    ' The IFNULL filter in the query excludes NULL and empty wards, so the
                    ' implicit conversion to String always receives a real value.
                    sWard = strError.Tables(0).Rows(i).Item("WARDADMIT")
                    ' Doubles each backslash and each single quote so the code can sit inside the
                    ' quoted literal built below. For example, A'B becomes A''B and A\B becomes
                    ' A\\B.
                    sWard = sWard.Replace("\", "\\").Replace("'", "''")
                    ' New admit ward codes are inserted with STATUS '0'.
                    Lc_BusinessEntity.Insertm_table("l_clinic_hosp (CLINIC_CODE,STATUS)", "'" & sWard & "','0'")
                Next
            End If
        End If
        If chkClinic.Checked = True Then
            Dim strError4 As DataSet
            ' This query has no NOT IN filter against l_clinic_hosp_ipd. Every distinct discharge
            ' ward in m_admission is sent to the insert on each run, and what happens to codes
            ' already present depends on that table and on Insertm_table.
            strError4 = Lc_Business.SELECT_TABLE("WARDDISCH", "m_admission", " WHERE IFNULL(WARDDISCH,'') <> ''  GROUP BY WARDDISCH ")
            If strError4.Tables(0).Rows.Count > 0 Then
                Dim i As Integer
                For i = 0 To strError4.Tables(0).Rows.Count - 1
                    Dim sWard As String
                    sWard = strError4.Tables(0).Rows(i).Item("WARDDISCH")
                    ' Uses the same escaping as the admit ward loop.
                    sWard = sWard.Replace("\", "\\").Replace("'", "''")
                    Lc_BusinessEntity.Insertm_table("l_clinic_hosp_ipd (CLINIC_CODE,STATUS)", "'" & sWard & "','0'")
                Next
            End If
        End If

        ' Here Check_DATA runs after the ward lists are filled, and from this point the routine
        ' follows the shared count and display steps.
        Check_DATA("ADMISSION")
        strError = Lc_Business.countm_upload("m_admission", tmpROWID)
        tmpAmount = CInt(strError.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'ADMISSION' AND UPLOAD_ID = '" & tmpROWID & "'")
        strError = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(strError)
        lsvResult.Refresh()
    End Sub
    ''' <summary>
    ''' Same pipeline, with rows matched on PID plus SEQ.
    ''' </summary>
    Private Sub CheckICF()
        sbr1.Text = "นำเข้าข้อมูลแฟ้ม ICF"
        StatusStrip1.Refresh()
        Lc_BusinessEntity.Delete_table("TMP_ICF", " WHERE HOSPCODE <> '" & vHcode & "'")
        Lc_BusinessEntity.Updatem_table("TMP_ICF A JOIN m_icf B ON(A.PID = B.PID AND A.SEQ = B.SEQ) ", "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_ICF", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Updatem_table("TMP_ICF A JOIN m_icf B ON(A.PID = B.PID AND A.SEQ = B.SEQ)", "B.STATUS_AF = '7'", " B.D_UPDATE < A.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_ICF", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Insert_from_tmp("m_icf", "TMP_ICF", "")
        Lc_BusinessEntity.Turncate_table("TMP_ICF")
        Check_DATA("ICF")
        Dim strError As DataSet
        strError = Lc_Business.countm_upload("m_icf", tmpROWID)
        tmpAmount = CInt(strError.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'ICF' AND UPLOAD_ID = '" & tmpROWID & "'")
        strError = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(strError)
        lsvResult.Refresh()
    End Sub
    ''' <summary>
    ''' Same pipeline, with rows matched on PID plus SEQ. The second delete runs on TMP_FUNCTIONAL,
    ''' as in CheckSPECIALPP.
    ''' </summary>
    Private Sub CheckFUNCTIONAL()
        sbr1.Text = "นำเข้าข้อมูลแฟ้ม FUNCTIONAL"
        StatusStrip1.Refresh()
        Lc_BusinessEntity.Delete_table("TMP_FUNCTIONAL", " WHERE HOSPCODE <> '" & vHcode & "'")
        Lc_BusinessEntity.Updatem_table("TMP_FUNCTIONAL A JOIN m_functional B ON(A.PID = B.PID AND A.SEQ = B.SEQ) ", "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_FUNCTIONAL", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Updatem_table("TMP_FUNCTIONAL A JOIN m_functional B ON(A.PID = B.PID AND A.SEQ = B.SEQ)", "B.STATUS_AF = '7'", " B.D_UPDATE < A.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_FUNCTIONAL", " WHERE STATUS_AF = '7' ")
        Lc_BusinessEntity.Insert_from_tmp("m_functional", "TMP_FUNCTIONAL", "")
        Lc_BusinessEntity.Turncate_table("TMP_FUNCTIONAL")
        Check_DATA("FUNCTIONAL")
        Dim strError As DataSet
        strError = Lc_Business.countm_upload("m_functional", tmpROWID)
        ' Uses the same count formatting as the other routines. The resulting text is then written
        ' to the FUNCTIONAL row of m_upload for tmpROWID.
        tmpAmount = CInt(strError.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'FUNCTIONAL' AND UPLOAD_ID = '" & tmpROWID & "'")
        strError = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(strError)
        lsvResult.Refresh()
    End Sub

End Class
