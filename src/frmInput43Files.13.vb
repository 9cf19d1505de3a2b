' Merges each uploaded record type from its staging table (TMP_*) into its main table (m_*),
' keeping the more recently updated copy of any record found in both. Every Check method runs the
' same outline: it shows progress, drops staging rows whose HOSPCODE is not vHcode, runs two
' D_UPDATE comparisons that flag the losing rows with STATUS_AF '7' and delete them, inserts what
' remains, empties the staging table, runs Check_DATA, then writes the resulting count into
' m_upload. The methods share form state: vHcode selects the facility, tmpROWID names the upload
' batch and tmpAmount carries the formatted count. STATUS_AF '7' is only a short-lived delete
' marker between a flag step and the delete that follows it.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports Microsoft.Reporting.WinForms

Partial Public Class frmInput43Files
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Merges TMP_EPI into m_epi, treating a staging row and a stored row as the same record when
    ''' PID, DATE_SERV and VACCINETYPE all match.
    ''' </summary>
    Private Sub CheckEPI()

        ' The strip is refreshed right away because the merge runs on the UI thread, so the label
        ' would not repaint until the method returned.
        sbr1.Text = "นำเข้าข้อมูลแฟ้ม EPI"
        StatusStrip1.Refresh()

        ' Rows coded for another facility are removed before any comparison, so they can neither
        ' replace stored rows nor be inserted.
        Lc_BusinessEntity.Delete_table("TMP_EPI", " WHERE HOSPCODE <> '" & vHcode & "'")

        '----- compare time ----------------
        Lc_BusinessEntity.Updatem_table("TMP_EPI A JOIN m_epi B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV AND A.VACCINETYPE = B.VACCINETYPE)", "A.STATUS_AF = '7'", _
        " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")

        ' The update above flagged each staging row whose D_UPDATE is not later than its stored
        ' match. A null staging D_UPDATE counts as fourteen zeros and never wins, and equal stamps
        ' keep the stored row. Any staging row that already carried '7' is dropped here as well.
        Lc_BusinessEntity.Delete_table("TMP_EPI", " WHERE STATUS_AF = '7' ")

        ' Only staging rows newer than their match are left, so this flags the stored rows they
        ' will replace. If a stored D_UPDATE is null, neither comparison holds, so neither row is
        ' flagged and both rows stay.
        Lc_BusinessEntity.Updatem_table("TMP_EPI A JOIN m_epi B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV AND A.VACCINETYPE = B.VACCINETYPE)", "B.STATUS_AF = '7'", _
        " B.D_UPDATE < A.D_UPDATE ")
        ' Deletes every m_epi row marked '7', including rows that held '7' before this run, so the
        ' insert adds the newer version rather than a second copy.
        Lc_BusinessEntity.Delete_table("m_epi", " WHERE STATUS_AF = '7' ")
        '------------------------------------

        Lc_BusinessEntity.Insert_from_tmp("m_epi", "TMP_EPI", "")

        'เคลียร์ข้อมูลใน table TMP

        Lc_BusinessEntity.Turncate_table("TMP_EPI")

        ' Runs after the staging table is emptied and before counting, so the count reflects
        ' whatever state Check_DATA leaves in place.
        Check_DATA("EPI")

        ' The DataSet's first row holds C_AMOUNT for this table and batch. The next line reads
        ' Rows(0) directly, so at least one row must come back.
        Dim ds As DataSet = Lc_Business.countm_upload("m_epi", tmpROWID)

        ' "#,##0" adds group separators for the current culture. For example, 1234 becomes "1,234"
        ' and 0 stays "0", and that text is what INPUT stores.
        tmpAmount = CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        '---- ปรับจำนวนนำเข้า ใน m_upload ----
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'EPI' AND UPLOAD_ID = '" & tmpROWID & "'")

        ' Loads every m_upload row of the batch, not only this file's row, so DisplayData redraws
        ' the whole batch summary in lsvResult.
        ds = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        Call DisplayData(ds)
        lsvResult.Refresh()

    End Sub

    ''' <summary>
    ''' Same merge for TMP_FP into m_fp, matching on PID, DATE_SERV and FPTYPE.
    ''' </summary>
    Private Sub CheckFP()


        sbr1.Text = "นำเข้าข้อมูลแฟ้ม FP"
        StatusStrip1.Refresh()

        '*** ไม่แน้ารับข้อมูลจากเครื่องนั้น เพราะ ถ้าใส่รหัสผิด จะเก็บข้อมูลเครื่องผิด
        Lc_BusinessEntity.Delete_table("TMP_FP", " WHERE HOSPCODE <> '" & vHcode & "'")
        '----- compare time ----------------

        Lc_BusinessEntity.Updatem_table("TMP_FP A JOIN m_fp B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV AND A.FPTYPE = B.FPTYPE)", "A.STATUS_AF = '7'", _
        " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
        ' Removes staging rows that lost to, or tied with, the stored copy. A tie keeps the stored
        ' row because the comparison uses <=.
        Lc_BusinessEntity.Delete_table("TMP_FP", " WHERE STATUS_AF = '7' ")

        ' Flags stored rows that a strictly newer staging row will replace.
        Lc_BusinessEntity.Updatem_table("TMP_FP A JOIN m_fp B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV AND A.FPTYPE = B.FPTYPE)", "B.STATUS_AF = '7'", _
       " B.D_UPDATE < A.D_UPDATE ")

        ' The flagged stored rows must be deleted before the insert, or the replaced record and
        ' its newer copy would both remain in m_fp.
        Lc_BusinessEntity.Delete_table("m_fp", " WHERE STATUS_AF = '7' ")
        '*******************************

        Lc_BusinessEntity.Insert_from_tmp("m_fp", "TMP_FP", "")

        Lc_BusinessEntity.Turncate_table("TMP_FP")

        ' The count below is taken after this call, so it reflects whatever Check_DATA leaves in
        ' m_fp.
        Check_DATA("FP")

        Dim ds As DataSet = Lc_Business.countm_upload("m_fp", tmpROWID)

        ' The count from countm_upload becomes display text here; a count of 12500 is stored as
        ' "12,500".
        tmpAmount = CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        '---- ปรับจำนวนนำเข้า ใน m_upload ----
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'FP' AND UPLOAD_ID = '" & tmpROWID & "'")

        ' Refreshes the summary list so the new FP input count shows immediately.
        ds = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        Call DisplayData(ds)
        lsvResult.Refresh()


    End Sub

    ''' <summary>
    ''' Merges TMP_PRENATAL into m_prenatal. Records match on PID and GRAVIDA only, so each pair
    ''' holds a single row after the merge.
    ''' </summary>
    Private Sub CheckPRENATAL()

        sbr1.Text = "นำเข้าข้อมูลแฟ้ม PRENATAL"
        StatusStrip1.Refresh()

        ' Keeps only staging rows whose HOSPCODE equals vHcode.
        Lc_BusinessEntity.Delete_table("TMP_PRENATAL", " WHERE HOSPCODE <> '" & vHcode & "'")

        '----- compare time ----------------
        Lc_BusinessEntity.Updatem_table("TMP_PRENATAL A JOIN m_prenatal B ON(A.PID = B.PID AND A.GRAVIDA = B.GRAVIDA) ", "A.STATUS_AF = '7'", _
        " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")

        ' Drops staging rows that are not newer than the stored row with the same PID and GRAVIDA;
        ' a null staging stamp always loses.
        Lc_BusinessEntity.Delete_table("TMP_PRENATAL", " WHERE STATUS_AF = '7' ")

        Lc_BusinessEntity.Updatem_table("TMP_PRENATAL A JOIN m_prenatal B ON(A.PID = B.PID AND A.GRAVIDA = B.GRAVIDA)", "B.STATUS_AF = '7'", _
        " B.D_UPDATE < A.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_PRENATAL", " WHERE STATUS_AF = '7' ")
        '*******************************


        Lc_BusinessEntity.Insert_from_tmp("m_prenatal", "TMP_PRENATAL", "")

        'เคลียร์ข้อมูลใน table TMP

        Lc_BusinessEntity.Turncate_table("TMP_PRENATAL")

        ' Runs the shared data check for PRENATAL before the batch count is read.
        Check_DATA("PRENATAL")

        Dim ds As DataSet = Lc_Business.countm_upload("m_prenatal", tmpROWID)

        ' Formats the count for m_upload.INPUT, for example 3 becomes "3".
        tmpAmount = CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        '---- ปรับจำนวนนำเข้า ใน m_upload ----
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'PRENATAL' AND UPLOAD_ID = '" & tmpROWID & "'")

        ' Shows the batch's m_upload rows, now including the PRENATAL count.
        ds = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        Call DisplayData(ds)
        lsvResult.Refresh()

    End Sub


    ''' <summary>
    ''' Merges TMP_ANC into m_anc, with one record per PID and DATE_SERV.
    ''' </summary>
    Private Sub CheckANC()

        sbr1.Text = "นำเข้าข้อมูลแฟ้ม ANC"
        StatusStrip1.Refresh()

        ' Filters out rows for other facilities before comparing.
        Lc_BusinessEntity.Delete_table("TMP_ANC", " WHERE HOSPCODE <> '" & vHcode & "'")

        '----- compare time ----------------
        Lc_BusinessEntity.Updatem_table("TMP_ANC A JOIN m_anc B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "A.STATUS_AF = '7'", _
        " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")

        ' Discards staging rows whose D_UPDATE is equal to or older than the stored row for the
        ' same PID and DATE_SERV.
        Lc_BusinessEntity.Delete_table("TMP_ANC", " WHERE STATUS_AF = '7' ")

        ' Marks the stored rows that are about to be superseded by newer staging rows.
        Lc_BusinessEntity.Updatem_table("TMP_ANC A JOIN m_anc B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "B.STATUS_AF = '7'", _
        " B.D_UPDATE < A.D_UPDATE ")

        ' Clears the superseded rows so the insert below cannot duplicate a PID and DATE_SERV
        ' pair.
        Lc_BusinessEntity.Delete_table("m_anc", " WHERE STATUS_AF = '7' ")
        '*******************************


        Lc_BusinessEntity.Insert_from_tmp("m_anc", "TMP_ANC", "")

        'เคลียร์ข้อมูลใน table TMP

        Lc_BusinessEntity.Turncate_table("TMP_ANC")

        ' The check runs on the merged m_anc data, after the staging table has been emptied.
        Check_DATA("ANC")

        Dim ds As DataSet = Lc_Business.countm_upload("m_anc", tmpROWID)

        ' The formatted count, for example "2,048" for 2048, is written as text into INPUT.
        tmpAmount = CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        '---- ปรับจำนวนนำเข้า ใน m_upload ----
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'ANC' AND UPLOAD_ID = '" & tmpROWID & "'")

        ' Re-reads the batch's m_upload rows so the list view shows the new ANC count.
        ds = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        Call DisplayData(ds)
        lsvResult.Refresh()

    End Sub

    ''' <summary>
    ''' Merges TMP_LABOR into m_labor, matching on PID and GRAVIDA.
    ''' </summary>
    Private Sub CheckLABOR()

        sbr1.Text = "นำเข้าข้อมูลแฟ้ม LABOR"
        StatusStrip1.Refresh()

        ' Removes rows whose HOSPCODE does not match vHcode.
        Lc_BusinessEntity.Delete_table("TMP_LABOR", " WHERE HOSPCODE <> '" & vHcode & "'")

        '----- compare time ----------------
        Lc_BusinessEntity.Updatem_table("TMP_LABOR A JOIN m_labor B ON(A.PID = B.PID AND A.GRAVIDA = B.GRAVIDA)", "A.STATUS_AF = '7'", _
        " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")

        ' Keeps only staging rows newer than their stored match, or rows with no stored match at
        ' all.
        Lc_BusinessEntity.Delete_table("TMP_LABOR", " WHERE STATUS_AF = '7' ")

        ' Flags stored rows that a newer staging row overrides.
        Lc_BusinessEntity.Updatem_table("TMP_LABOR A JOIN m_labor B ON(A.PID = B.PID AND A.GRAVIDA = B.GRAVIDA)", "B.STATUS_AF = '7'", _
        " B.D_UPDATE < A.D_UPDATE ")
        ' After this delete, each remaining PID and GRAVIDA pair has at most one candidate from
        ' each side.
        Lc_BusinessEntity.Delete_table("m_labor", " WHERE STATUS_AF = '7' ")
        '*******************************

        Lc_BusinessEntity.Insert_from_tmp("m_labor", "TMP_LABOR", "")

        'เคลียร์ข้อมูลใน table TMP

        Lc_BusinessEntity.Turncate_table("TMP_LABOR")

        ' LABOR data is checked before it is counted.
        Check_DATA("LABOR")

        Dim ds As DataSet = Lc_Business.countm_upload("m_labor", tmpROWID)

        ' The count is stored in INPUT as separated text.
        tmpAmount = CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        '---- ปรับจำนวนนำเข้า ใน m_upload ----
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'LABOR' AND UPLOAD_ID = '" & tmpROWID & "'")

        ' Redraws the batch summary with the LABOR count.
        ds = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        Call DisplayData(ds)
        lsvResult.Refresh()


    End Sub

    ''' <summary>
    ''' Merges TMP_NEWBORN into m_newborn, matching on PID alone, so a staging row competes with
    ''' every stored row for that PID.
    ''' </summary>
    Private Sub CheckNEWBORN()

        sbr1.Text = "นำเข้าข้อมูลแฟ้ม NEWBORN"
        StatusStrip1.Refresh()

        ' Filters staging rows to the current facility code.
        Lc_BusinessEntity.Delete_table("TMP_NEWBORN", " WHERE HOSPCODE <> '" & vHcode & "'")

        '----- compare time ----------------
        Lc_BusinessEntity.Updatem_table("TMP_NEWBORN A JOIN m_newborn B ON(A.PID = B.PID)", "A.STATUS_AF = '7'", _
        " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")

        ' Drops staging rows not newer than a stored row for the same PID.
        Lc_BusinessEntity.Delete_table("TMP_NEWBORN", " WHERE STATUS_AF = '7' ")

        ' Flags stored rows for the same PID that are older than the incoming row.
        Lc_BusinessEntity.Updatem_table("TMP_NEWBORN A JOIN m_newborn B ON(A.PID = B.PID)", "B.STATUS_AF = '7'", _
        " B.D_UPDATE < A.D_UPDATE ")
        ' Deleting the flagged rows lets the insert add the newer row for that PID.
        Lc_BusinessEntity.Delete_table("m_newborn", " WHERE STATUS_AF = '7' ")
        '*******************************

        Lc_BusinessEntity.Insert_from_tmp("m_newborn", "TMP_NEWBORN", "")

        'เคลียร์ข้อมูลใน table TMP

        Lc_BusinessEntity.Turncate_table("TMP_NEWBORN")

        ' NEWBORN data is checked before it is counted.
        Check_DATA("NEWBORN")

        Dim ds As DataSet = Lc_Business.countm_upload("m_newborn", tmpROWID)

        ' The count becomes display text for INPUT.
        tmpAmount = CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        '---- ปรับจำนวนนำเข้า ใน m_upload ----
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'NEWBORN' AND UPLOAD_ID = '" & tmpROWID & "'")

        ' Shows the batch's m_upload rows, now with the NEWBORN count.
        ds = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        Call DisplayData(ds)
        lsvResult.Refresh()

    End Sub

    ''' <summary>
    ''' Merges TMP_ACCIDENT into m_accident, matching on PID and SEQ.
    ''' </summary>
    Private Sub CheckACCIDENT()
        sbr1.Text = "นำเข้าข้อมูลแฟ้ม ACCIDENT"
        StatusStrip1.Refresh()

        ' Only rows whose HOSPCODE equals vHcode take part in the merge.
        Lc_BusinessEntity.Delete_table("TMP_ACCIDENT", " WHERE HOSPCODE <> '" & vHcode & "'")

        '----- compare time ----------------
        Lc_BusinessEntity.Updatem_table("TMP_ACCIDENT A JOIN m_accident B ON(A.PID = B.PID AND A.SEQ = B.SEQ) ", "A.STATUS_AF = '7'", _
        " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")

        ' Removes staging rows that tie with, or are older than, the stored row for the same PID
        ' and SEQ.
        Lc_BusinessEntity.Delete_table("TMP_ACCIDENT", " WHERE STATUS_AF = '7' ")

        Lc_BusinessEntity.Updatem_table("TMP_ACCIDENT A JOIN m_accident B ON(A.PID = B.PID AND A.SEQ = B.SEQ)", "B.STATUS_AF = '7'", _
        " B.D_UPDATE < A.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_ACCIDENT", " WHERE STATUS_AF = '7' ")
        '*******************************

        Lc_BusinessEntity.Insert_from_tmp("m_accident", "TMP_ACCIDENT", "")

        'เคลียร์ข้อมูลใน table TMP

        Lc_BusinessEntity.Turncate_table("TMP_ACCIDENT")

        ' ACCIDENT data is checked before its batch count is read.
        Check_DATA("ACCIDENT")

        Dim ds As DataSet = Lc_Business.countm_upload("m_accident", tmpROWID)

        ' Count text such as "1,000" goes into INPUT.
        tmpAmount = CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        '---- ปรับจำนวนนำเข้า ใน m_upload ----
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'ACCIDENT' AND UPLOAD_ID = '" & tmpROWID & "'")

        ds = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        Call DisplayData(ds)
        lsvResult.Refresh()
    End Sub

    ''' <summary>
    ''' Merges TMP_SURVEILLANCE into m_surveillance. DIAGCODE is part of the match, so rows for the
    ''' same PID and SEQ with different codes never replace each other.
    ''' </summary>
    Private Sub CheckSURVEILLANCE()
        sbr1.Text = "นำเข้าข้อมูลแฟ้ม SURVEILLANCE"
        StatusStrip1.Refresh()

        ' Discards rows for other facilities.
        Lc_BusinessEntity.Delete_table("TMP_SURVEILLANCE", " WHERE HOSPCODE <> '" & vHcode & "'")

        '----- compare time ----------------
        Lc_BusinessEntity.Updatem_table("TMP_SURVEILLANCE A JOIN m_surveillance B ON(A.PID = B.PID AND A.SEQ = B.SEQ AND A.DIAGCODE = B.DIAGCODE)", "A.STATUS_AF = '7'", _
        " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")

        ' Drops staging rows that are not newer than the stored row with the same PID, SEQ and
        ' DIAGCODE.
        Lc_BusinessEntity.Delete_table("TMP_SURVEILLANCE", " WHERE STATUS_AF = '7' ")

        ' Flags stored rows that a newer staging row replaces.
        Lc_BusinessEntity.Updatem_table("TMP_SURVEILLANCE A JOIN m_surveillance B ON(A.PID = B.PID AND A.SEQ = B.SEQ AND A.DIAGCODE = B.DIAGCODE)", "B.STATUS_AF = '7'", _
        " B.D_UPDATE < A.D_UPDATE ")

        ' Removes the flagged stored rows before the insert.
        Lc_BusinessEntity.Delete_table("m_surveillance", " WHERE STATUS_AF = '7' ")
        '*******************************


        Lc_BusinessEntity.Insert_from_tmp("m_surveillance", "TMP_SURVEILLANCE", "")

        'เคลียร์ข้อมูลใน table TMP

        Lc_BusinessEntity.Turncate_table("TMP_SURVEILLANCE")

        ' SURVEILLANCE data is checked before counting.
        Check_DATA("SURVEILLANCE")

        Dim ds As DataSet = Lc_Business.countm_upload("m_surveillance", tmpROWID)

        ' The integer count becomes separated text for INPUT.
        tmpAmount = CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        '---- ปรับจำนวนนำเข้า ใน m_upload ----
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'SURVEILLANCE' AND UPLOAD_ID = '" & tmpROWID & "'")

        ' Updates the list view with the batch's m_upload rows.
        ds = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        Call DisplayData(ds)
        lsvResult.Refresh()

    End Sub

    ''' <summary>
    ''' Merges TMP_WOMEN into m_women, matching on PID alone.
    ''' </summary>
    Private Sub CheckWOMEN()

        sbr1.Text = "นำเข้าข้อมูลแฟ้ม WOMEN"
        StatusStrip1.Refresh()

        ' Staging rows whose HOSPCODE differs from vHcode are removed.
        Lc_BusinessEntity.Delete_table("TMP_WOMEN", " WHERE HOSPCODE <> '" & vHcode & "'")

        '----- compare time ----------------
        Lc_BusinessEntity.Updatem_table("TMP_WOMEN A JOIN m_women B ON(A.PID = B.PID)", _
         "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")

        ' Drops staging rows whose stamp is not later than the stored row for that PID.
        Lc_BusinessEntity.Delete_table("TMP_WOMEN", " WHERE STATUS_AF = '7' ")

        ' Flags stored rows for the same PID that are older than the incoming row.
        Lc_BusinessEntity.Updatem_table("TMP_WOMEN A JOIN m_women B ON(A.PID = B.PID)", "B.STATUS_AF = '7'", _
        " B.D_UPDATE < A.D_UPDATE ")
        ' Removes the flagged rows so the newer row for each PID is the one inserted.
        Lc_BusinessEntity.Delete_table("m_women", " WHERE STATUS_AF = '7' ")
        '*******************************

        Lc_BusinessEntity.Insert_from_tmp("m_women", "TMP_WOMEN", "")


        'เคลียร์ข้อมูลใน table TMP

        Lc_BusinessEntity.Turncate_table("TMP_WOMEN")

        ' WOMEN data is checked before counting.
        Check_DATA("WOMEN")

        Dim ds As DataSet = Lc_Business.countm_upload("m_women", tmpROWID)

        ' The count text is what m_upload.INPUT receives.
        tmpAmount = CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        '---- ปรับจำนวนนำเข้า ใน m_upload ----
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'WOMEN' AND UPLOAD_ID = '" & tmpROWID & "'")

        ds = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        Call DisplayData(ds)
        lsvResult.Refresh()

    End Sub

    ''' <summary>
    ''' Merges TMP_NUTRITION into m_nutrition, comparing on PID and DATE_SERV, but inserting through
    ''' an explicit column list with grouping.
    ''' </summary>
    Private Sub CheckNUTRITION()

        sbr1.Text = "นำเข้าข้อมูลแฟ้ม NUTRITION"
        StatusStrip1.Refresh()

        ' Restricts staging rows to the current facility.
        Lc_BusinessEntity.Delete_table("TMP_NUTRITION", " WHERE HOSPCODE <> '" & vHcode & "'")

        '----- compare time ----------------
        Lc_BusinessEntity.Updatem_table("TMP_NUTRITION A JOIN m_nutrition B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", _
        "A.STATUS_AF = '7'", " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")

        ' Removes staging rows that are not newer than the stored row for the same PID and
        ' DATE_SERV.
        Lc_BusinessEntity.Delete_table("TMP_NUTRITION", " WHERE STATUS_AF = '7' ")

        ' Flags stored rows that a newer staging row replaces.
        Lc_BusinessEntity.Updatem_table("TMP_NUTRITION A JOIN m_nutrition B ON(A.PID = B.PID AND A.DATE_SERV = B.DATE_SERV)", "B.STATUS_AF = '7'", _
        " B.D_UPDATE < A.D_UPDATE ")

        ' The insert that follows lists its columns and groups them by SEQ, DATE_SERV, WEIGHT and
        ' HEIGHT, so staging rows that share all four values go in as one row. The count can
        ' therefore be lower than the staged count.
        Lc_BusinessEntity.Delete_table("m_nutrition", " WHERE STATUS_AF = '7' ")
        '*******************************

        Lc_BusinessEntity.Insert_from_tmp2("m_nutrition", "ROWID,HOSPCODE,PID,SEQ,DATE_SERV,NUTRITIONPLACE,WEIGHT,HEIGHT,HEADCIRCUM,CHILDDEVELOP,FOOD,BOTTLE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,CODE_ID,FILE_ID,AGEMONTH,NLEVEL,NLEVEL_2,NLEVEL_3,REMARK,NU_CODE1,NU_CODE2,IMPORT_TYPE FROM TMP_NUTRITION", " GROUP BY SEQ,DATE_SERV,WEIGHT,HEIGHT")

        'เคลียร์ข้อมูลใน table TMP

        Lc_BusinessEntity.Turncate_table("TMP_NUTRITION")

        ' NUTRITION data is checked after the grouped insert.
        Check_DATA("NUTRITION")

        Dim ds As DataSet = Lc_Business.countm_upload("m_nutrition", tmpROWID)

        ' For example, 15 grouped rows are stored as "15".
        tmpAmount = CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        '---- ปรับจำนวนนำเข้า ใน m_upload ----
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'NUTRITION' AND UPLOAD_ID = '" & tmpROWID & "'")

        ' Shows the batch summary with the NUTRITION count.
        ds = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        Call DisplayData(ds)
        lsvResult.Refresh()


    End Sub


    ''' <summary>
    ''' Merges TMP_POSTNATAL into m_postnatal, matching on PID and PPCARE.
    ''' </summary>
    Private Sub CheckPOSTNATAL()

        sbr1.Text = "นำเข้าข้อมูลแฟ้ม POSTNATAL"
        StatusStrip1.Refresh()

        ' Drops staging rows for any other facility code.
        Lc_BusinessEntity.Delete_table("TMP_POSTNATAL", " WHERE HOSPCODE <> '" & vHcode & "'")

        '----- compare time ----------------
        Lc_BusinessEntity.Updatem_table("TMP_POSTNATAL A JOIN m_postnatal B ON(A.PID = B.PID AND A.PPCARE = B.PPCARE)", "A.STATUS_AF = '7'", _
        " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")

        ' Keeps only staging rows newer than their stored PID and PPCARE match.
        Lc_BusinessEntity.Delete_table("TMP_POSTNATAL", " WHERE STATUS_AF = '7' ")

        ' Flags stored rows that a newer staging row supersedes.
        Lc_BusinessEntity.Updatem_table("TMP_POSTNATAL A JOIN m_postnatal B ON(A.PID = B.PID AND A.PPCARE = B.PPCARE)", "B.STATUS_AF = '7'", _
        " B.D_UPDATE < A.D_UPDATE ")

        ' Removes the flagged rows ahead of the insert.
        Lc_BusinessEntity.Delete_table("m_postnatal", " WHERE STATUS_AF = '7' ")
        '*******************************

        Lc_BusinessEntity.Insert_from_tmp("m_postnatal", "TMP_POSTNATAL", "")


        'เคลียร์ข้อมูลใน table TMP

        Lc_BusinessEntity.Turncate_table("TMP_POSTNATAL")

        ' POSTNATAL data is checked before counting.
        Check_DATA("POSTNATAL")

        Dim ds As DataSet = Lc_Business.countm_upload("m_postnatal", tmpROWID)

        ' Formats the count for INPUT.
        tmpAmount = CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        '---- ปรับจำนวนนำเข้า ใน m_upload ----
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'POSTNATAL' AND UPLOAD_ID = '" & tmpROWID & "'")

        ' Refreshes the list with the batch's m_upload rows.
        ds = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        Call DisplayData(ds)
        lsvResult.Refresh()

    End Sub


    ''' <summary>
    ''' Merges TMP_NEWBORNCARE into m_newborncare, matching on PID and BCARE.
    ''' </summary>
    Private Sub CheckNEWBORNCARE()

        sbr1.Text = "นำเข้าข้อมูลแฟ้ม NEWBORNCARE"
        StatusStrip1.Refresh()
        ' Removes staging rows whose HOSPCODE is not vHcode.
        Lc_BusinessEntity.Delete_table("TMP_NEWBORNCARE", " WHERE HOSPCODE <> '" & vHcode & "'")

        '----- compare time ----------------
        Lc_BusinessEntity.Updatem_table("TMP_NEWBORNCARE A JOIN m_newborncare B ON(A.PID = B.PID AND A.BCARE = B.BCARE)", "A.STATUS_AF = '7'", _
        " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")

        ' Drops staging rows that tie with, or are older than, their stored match.
        Lc_BusinessEntity.Delete_table("TMP_NEWBORNCARE", " WHERE STATUS_AF = '7' ")

        ' Flags stored rows that an incoming row replaces.
        Lc_BusinessEntity.Updatem_table("TMP_NEWBORNCARE A JOIN m_newborncare B ON(A.PID = B.PID AND A.BCARE = B.BCARE)", "B.STATUS_AF = '7'", _
        " B.D_UPDATE < A.D_UPDATE ")
        ' Deletes the flagged rows before the insert.
        Lc_BusinessEntity.Delete_table("m_newborncare", " WHERE STATUS_AF = '7' ")
        '*******************************

        Lc_BusinessEntity.Insert_from_tmp("m_newborncare", "TMP_NEWBORNCARE", "")

        'เคลียร์ข้อมูลใน table TMP

        Lc_BusinessEntity.Turncate_table("TMP_NEWBORNCARE")

        ' NEWBORNCARE data is checked before counting.
        Check_DATA("NEWBORNCARE")

        Dim ds As DataSet = Lc_Business.countm_upload("m_newborncare", tmpROWID)

        ' The count is written into INPUT as text.
        tmpAmount = CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        '---- ปรับจำนวนนำเข้า ใน m_upload ----
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'NEWBORNCARE' AND UPLOAD_ID = '" & tmpROWID & "'")

        ' Shows the updated batch summary.
        ds = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        Call DisplayData(ds)
        lsvResult.Refresh()

    End Sub

    ''' <summary>
    ''' Merges TMP_DENTAL into m_dental, matching on PID and SEQ.
    ''' </summary>
    Private Sub CheckDENTAL()
        sbr1.Text = "นำเข้าข้อมูลแฟ้ม DENTAL"
        StatusStrip1.Refresh()

        ' Keeps only staging rows for the current facility.
        Lc_BusinessEntity.Delete_table("TMP_DENTAL", " WHERE HOSPCODE <> '" & vHcode & "'")

        '----- compare time ----------------
        Lc_BusinessEntity.Updatem_table("TMP_DENTAL A JOIN m_dental B ON(A.PID = B.PID AND A.SEQ = B.SEQ) ", "A.STATUS_AF = '7'", _
        " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")

        ' Removes staging rows that are not newer than the stored row for the same PID and SEQ.
        Lc_BusinessEntity.Delete_table("TMP_DENTAL", " WHERE STATUS_AF = '7' ")

        Lc_BusinessEntity.Updatem_table("TMP_DENTAL A JOIN m_dental B ON(A.PID = B.PID AND A.SEQ = B.SEQ)", "B.STATUS_AF = '7'", _
        " B.D_UPDATE < A.D_UPDATE ")
        Lc_BusinessEntity.Delete_table("TMP_DENTAL", " WHERE STATUS_AF = '7' ")
        '*******************************

        Lc_BusinessEntity.Insert_from_tmp("m_dental", "TMP_DENTAL", "")

        'เคลียร์ข้อมูลใน table TMP

        Lc_BusinessEntity.Turncate_table("TMP_DENTAL")

        ' DENTAL data is checked before its count is read.
        Check_DATA("DENTAL")

        Dim ds As DataSet = Lc_Business.countm_upload("m_dental", tmpROWID)

        ' The count becomes separated text for INPUT.
        tmpAmount = CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        '---- ปรับจำนวนนำเข้า ใน m_upload ----
        Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'DENTAL' AND UPLOAD_ID = '" & tmpROWID & "'")

        ' Redraws the batch summary, now including the DENTAL count.
        ds = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        Call DisplayData(ds)
        lsvResult.Refresh()


    End Sub


End Class
