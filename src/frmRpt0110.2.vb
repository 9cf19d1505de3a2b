' Builds a monthly service summary report from the service table and stores it in r_0110. On load,
' the form sets up four detail-view list grids and binds the month combo to the months already
' saved in r_0110. Processing runs in a fixed order. First, m_service rows in the picker range get
' their sub-insurance type and SERVICE_NEW flag set. Next, addPart recreates the month's empty
' r_0110 rows from the l_0110 template, and CountOP then writes its totals into those rows by
' SECTION and INSTYPE_TYPE. The month key tmpMonth is shared state, taken from the first picker
' and used to target every r_0110 write.
Imports System.Data
Partial Public Class frmRpt0110
    Inherits System.Windows.Forms.Form



    Private Sub frmRpt0110_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdPrintReport1.Enabled = False

        With Me.ListView1
            ' The INST column has zero width, so it is present in every grid but hidden from the
            ' user.
            .Columns.Add("INST", 0, HorizontalAlignment.Center)
            .Columns.Add("ประเภทสิทธิ", 250, HorizontalAlignment.Left)
            .Columns.Add("OP คนใหม่ในปี (ใน CUP)", 150, HorizontalAlignment.Right)
            .Columns.Add("OP คนใหม่ในปี (นอก CUP)", 150, HorizontalAlignment.Right)
            .Columns.Add("OP จำนวนครั้ง (ใน CUP)", 150, HorizontalAlignment.Right)
            .Columns.Add("OP จำนวนครั้ง (นอก CUP)", 150, HorizontalAlignment.Right)
            .Columns.Add("ส่งต่อใน CUP", 150, HorizontalAlignment.Right)
            .Columns.Add("ส่งต่อในจังหวัด", 150, HorizontalAlignment.Right)
            .Columns.Add("ส่งต่อนอกจังหวัด", 150, HorizontalAlignment.Right)
            .Columns.Add("รับภายใน CUP", 150, HorizontalAlignment.Right)
            .Columns.Add("รับในจังหวัด", 150, HorizontalAlignment.Right)
            .Columns.Add("รับนอกจังหวัด", 150, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With Me.ListView2
            .Columns.Add("INST", 0, HorizontalAlignment.Center)
            .Columns.Add("ประเภทสิทธิ", 250, HorizontalAlignment.Left)
            .Columns.Add("ตาย (OPD)", 100, HorizontalAlignment.Right)
            .Columns.Add("ANC ครั้งแรก (คน)", 150, HorizontalAlignment.Right)
            .Columns.Add("ANC ครั้งแรก (ครั้ง)", 150, HorizontalAlignment.Right)
            .Columns.Add("ตรวจหลังคลอด (คน)", 150, HorizontalAlignment.Right)
            .Columns.Add("ตรวจหลังคลอด (ครั้ง)", 150, HorizontalAlignment.Right)
            .Columns.Add("เด็กคลอดปกติ", 100, HorizontalAlignment.Right)
            .Columns.Add("เด็กคลอดผิดปกติ", 100, HorizontalAlignment.Right)
            .Columns.Add("ยาฝัง", 100, HorizontalAlignment.Right)
            .Columns.Add("ยาเม็ด/ฉีด", 100, HorizontalAlignment.Right)
            .Columns.Add("อื่นๆ", 100, HorizontalAlignment.Right)
            .Columns.Add("ทันตกรรม", 100, HorizontalAlignment.Right)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        With Me.ListView3
            .Columns.Add("INST", 0, HorizontalAlignment.Center)
            .Columns.Add("ประเภทสิทธิ", 250, HorizontalAlignment.Left)
            .Columns.Add("คลินิคสุขภาพเด็กดี", 100, HorizontalAlignment.Right)
            .Columns.Add("DTP (ครั้ง)", 150, HorizontalAlignment.Right)
            .Columns.Add("BCG (ครั้ง)", 150, HorizontalAlignment.Right)
            .Columns.Add("MMR (ครั้ง)", 150, HorizontalAlignment.Right)
            .Columns.Add("Heb B (ครั้ง)", 150, HorizontalAlignment.Right)
            .Columns.Add("0-5 ปี ขาดสารอาหาร", 100, HorizontalAlignment.Right)
            .Columns.Add("0-5 ปี โภขนาการเกิน", 100, HorizontalAlignment.Right)
            .Columns.Add("0-5 ปี ส่งเสริมทันตกรรม", 100, HorizontalAlignment.Right)
            .Columns.Add("ตรวจสุขภาพ 6-14 ปี", 100, HorizontalAlignment.Right)
            .Columns.Add("หัด MMR", 100, HorizontalAlignment.Right)
            .Columns.Add("6-14 ปี ขาดสารอาหาร", 100, HorizontalAlignment.Right)
            .Columns.Add("6-14 ปี โภขนาการเกิน", 100, HorizontalAlignment.Right)
            .Columns.Add("6-14 ปี ส่งเสริมทันตกรรม", 100, HorizontalAlignment.Right)
            .Columns.Add("ตรวจสุขภาพ 15 ปี ขึ้นไป", 100, HorizontalAlignment.Right)
            .Columns.Add("15 ปี ขึ้นไป ขาดสารอาหาร", 100, HorizontalAlignment.Right)
            .Columns.Add("15 ปี ขึ้นไป โภขนาการเกิน", 100, HorizontalAlignment.Right)
        End With
        ListView3.View = View.Details
        ListView3.GridLines = True

        With Me.ListView4
            .Columns.Add("INST", 0, HorizontalAlignment.Center)
            .Columns.Add("ประเภทสิทธิ", 250, HorizontalAlignment.Left)
            .Columns.Add("คัดกรองมะเร็งปากมดลูก", 100, HorizontalAlignment.Right)
            .Columns.Add("คัดกรองมะเร็งเต้านม", 150, HorizontalAlignment.Right)
            .Columns.Add("Thalas. คัดกรอง", 150, HorizontalAlignment.Right)
            .Columns.Add("Thalas. ตรวจยืนยันผล", 150, HorizontalAlignment.Right)
            .Columns.Add("Thalas. ตรวจในครรภ์", 150, HorizontalAlignment.Right)
            .Columns.Add("Thalas. สิ้นสุดการตั้งครรภ์", 100, HorizontalAlignment.Right)
            .Columns.Add("Iodine คัดกรอง", 150, HorizontalAlignment.Right)
            .Columns.Add("Iodine ตรวจยืนยันผล", 150, HorizontalAlignment.Right)
            .Columns.Add("Iodine 0-1 เดือน", 150, HorizontalAlignment.Right)
            .Columns.Add("ฟื้นฟู", 100, HorizontalAlignment.Right)
            .Columns.Add("เยี่ยมบ้าน (ครัวเรือน)", 100, HorizontalAlignment.Right)
            .Columns.Add("เยี่ยมบ้าน (ผู้รับบริการ)", 100, HorizontalAlignment.Right)
            .Columns.Add("อนามัยโรงเรียน (ครั้ง)", 100, HorizontalAlignment.Right)
            .Columns.Add("อนามัยโรงเรียน (คน)", 100, HorizontalAlignment.Right)
            .Columns.Add("อื่นๆ (ครั้ง)", 100, HorizontalAlignment.Right)
            .Columns.Add("อื่นๆ (คน)", 100, HorizontalAlignment.Right)
        End With
        ListView4.View = View.Details
        ListView4.GridLines = True

        Dim DS As DataSet
        ' Lists each distinct month already stored in r_0110, newest first, so index 0 is the
        ' latest processed month.
        DS = ClsBusiness.Lc_Business.SELECT_TABLE("MONTH_SERV", "r_0110", " GROUP BY MONTH_SERV ORDER BY MONTH_SERV DESC")
        ' When r_0110 is empty the combo is left unbound and nothing is selected.
        If DS.Tables(0).Rows.Count > 0 Then
            With Me.cboMonthServ
                .DataSource = DS.Tables(0)
                .DisplayMember = "MONTH_SERV"
                .ValueMember = "MONTH_SERV"
                .SelectedIndex = 0
            End With

        End If
    End Sub

    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' tmpMonth uses the picker's year as shown, with no 543 shift, unlike the DATE_SERV
        ' filters built from the same picker; the report rows are therefore keyed differently from
        ' the service dates they summarize.
        tmpMonth = DateTimePicker1.Value.ToString("yyyyMM")
        ' The two update steps must come first, because CountOP reads SUBINSTYPE and SERVICE_NEW
        ' from m_service.
        UpdateSubINSCL()
        UpdateNewCase()
        ' addPart must run before any count step, since the counts only update existing r_0110
        ' rows and an UPDATE matching no row changes nothing.
        addPart()
        CountOP()
        CountReferOut()
        CountReferIn()
        ShowPart1()

        CountDeathOP()
        CountANC()
        CountPOSTNATAL()
        CountNewborn()
        CountFP()
        CountDENTAL()
        ShowPart2()

        CountEPI1()
        CountEPI2()
        NUTRI()
        CountNUTRI()
        CountDENTAL1()
        CountDENTAL2()
        CountNCDSCREEN()
        ShowPart3()

        CountCA()
        CountREHAB()
        CountHOME_VISIT()
        CountHOME_VISIT2()
        CountHOME_VISIT3()
        CountHOME_VISIT4()
        CountHOME_VISIT5()
        CountHOME_VISIT6()
        ShowPart4()
        Dim DS As DataSet
        ' The combo is rebound after processing so that a newly generated month appears and
        ' becomes the selection.
        DS = ClsBusiness.Lc_Business.SELECT_TABLE("MONTH_SERV", "r_0110", " GROUP BY MONTH_SERV ORDER BY MONTH_SERV DESC")
        If DS.Tables(0).Rows.Count > 0 Then
            With Me.cboMonthServ
                .DataSource = DS.Tables(0)
                .DisplayMember = "MONTH_SERV"
                .ValueMember = "MONTH_SERV"
                .SelectedIndex = 0
            End With

        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds the skeleton of the month's report, with one r_0110 row per template row in l_0110.
    ''' </summary>
    Private Sub addPart()
        Dim DS As DataSet

        Dim SQL As String = ""

        Dim vRow As Integer
        tmpMonth = DateTimePicker1.Value.ToString("yyyyMM")
        ' Deleting the month first makes reprocessing replace that month's rows instead of adding
        ' duplicates beside them.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("r_0110", " WHERE MONTH_SERV = '" & tmpMonth & "'")

        DS = New DataSet
        DS = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_0110", " ORDER BY ROWID+1 ")
        If DS.Tables(0).Rows.Count > 0 Then
            For vRow = 0 To DS.Tables(0).Rows.Count - 1
                ' Each inserted row copies SECTION and stores the template's INSTYPE_CODE as
                ' INSTYPE_TYPE; these two keys are what CountOP matches on, for example SECTION
                ' '1' with INSTYPE_TYPE '1100'.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_0110 (HCODE,MONTH_SERV,SECTION,INSTYPE_TYPE)", "'" & ModVariable.vHcode & "','" & tmpMonth & "','" & DS.Tables(0).Rows(vRow)("SECTION") & "','" & DS.Tables(0).Rows(vRow)("INSTYPE_CODE") & "'")
            Next
        End If
    End Sub
    ''' <summary>
    ''' Fills a missing SUBINSTYPE on m_service from SUBINSCL in m_nhso_check, matching INSID to
    ''' CARD_ID.
    ''' </summary>
    Private Sub UpdateSubINSCL()
        ' Only rows whose SUBINSTYPE is null or empty are written, so existing values are kept and
        ' a rerun changes nothing further. The range bounds subtract 543 from the picker year and
        ' append MMdd; a picker date of 2567-03-15 gives 20240315. DATE_SERV is compared against
        ' these unquoted values, inclusive at both ends.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service A JOIN m_nhso_check B ON(A.INSID = B.CARD_ID)", " A.SUBINSTYPE = SUBINSCL ", " A.STATUS_AF <> '8' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND IFNULL(A.SUBINSTYPE,'') = '' ")
    End Sub
    ''' <summary>
    ''' Recomputes the SERVICE_NEW flag for every service in the picker range.
    ''' </summary>
    Private Sub UpdateNewCase()
        ' MinDate is 1 January of the first picker's year shifted back 543; a picker year of 2567
        ' gives 20240101.
        Dim MinDate As String = DateTimePicker1.Value.AddYears(-543).ToString("yyyy") & "0101"
        ' Every row in the range is first reset to '0', including rows with STATUS_AF '8', so a
        ' later pass only needs to set '1'.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service", " SERVICE_NEW = '0' ", " DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ")

        Dim ServiceDS As New DataSet
        Dim NewServiceDS As DataSet
        ' Services with STATUS_AF '8' are left out of the loop, so they keep the '0' from the
        ' reset.
        ServiceDS = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,PID,DATE_SERV", "m_service", " WHERE STATUS_AF <> '8' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  " & _
        " ORDER BY DATE_SERV DESC ")
        Dim row As Integer
        Dim MaxDate, SID, ROW_ID As String
        If ServiceDS.Tables(0).Rows.Count > 0 Then
            For row = 0 To ServiceDS.Tables(0).Rows.Count - 1
                SID = ServiceDS.Tables(0).Rows(row)("PID")

                MaxDate = ServiceDS.Tables(0).Rows(row)("DATE_SERV")
                ROW_ID = ServiceDS.Tables(0).Rows(row)("ROWID")

                NewServiceDS = New DataSet
                ' The check query spans from MinDate up to, but not including, the current row's
                ' DATE_SERV; a row dated 20240315 is checked against 20240101 through 20240314.
                NewServiceDS = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_service", " WHERE STATUS_AF <> '8' AND (DATE_SERV >= " & MinDate & " AND DATE_SERV < " & MaxDate & ")  ")

                ' The row is flagged '1' whenever that window query returns at least one row; it
                ' is matched by its own ROWID.
                If NewServiceDS.Tables(0).Rows.Count > 0 Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service", " SERVICE_NEW = '1' ", " ROWID = '" & ROW_ID & "' ")
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Computes section 1 of the report in one aggregate query and writes the results into the
    ''' section 1 rows that addPart created.
    ''' </summary>
    Private Sub CountOP()
        Dim DS As DataSet
        ' COUNT(DISTINCT CASE ... PID) counts persons, and plain COUNT(CASE ... PID) counts
        ' visits, because CASE yields null for rows outside the group. Rows of type 03 are split
        ' two ways: by SUBINSTYPE '89' against all others, where a null is treated as '' and falls
        ' in the others group, and by MAIN equal or not equal to ModVariable.vHmain. The filter
        ' also appends ModVariable.vICD10OP as raw SQL.
        DS = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(CASE WHEN A.SERVICE_NEW = '1' AND B.INSTYPE_TYPE = '01' THEN PID END)) AS OFC_NEW," & _
                                                  "COUNT(CASE WHEN B.INSTYPE_TYPE = '01' THEN PID END) AS OFC_COUNT," & _
                                                  "COUNT(DISTINCT(CASE WHEN A.SERVICE_NEW = '1' AND B.INSTYPE_TYPE = '02' THEN PID END)) AS SSS_NEW," & _
                                                  "COUNT(CASE WHEN B.INSTYPE_TYPE = '02' THEN PID END) AS SSS_COUNT," & _
                                                  "COUNT(DISTINCT(CASE WHEN A.SERVICE_NEW = '1' AND B.INSTYPE_TYPE = '03' AND IFNULL(SUBINSTYPE,'') = '89' AND A.MAIN = '" & ModVariable.vHmain & "' THEN PID END)) AS UC1_NEW_IN," & _
                                                  "COUNT(DISTINCT(CASE WHEN A.SERVICE_NEW = '1' AND B.INSTYPE_TYPE = '03' AND IFNULL(SUBINSTYPE,'') = '89' AND A.MAIN <> '" & ModVariable.vHmain & "' THEN PID END)) AS UC1_NEW_OUT," & _
                                                  "COUNT(CASE WHEN B.INSTYPE_TYPE = '03' AND IFNULL(SUBINSTYPE,'') = '89' AND A.MAIN = '" & ModVariable.vHmain & "' THEN PID END) AS UC1_IN_COUNT," & _
                                                  "COUNT(CASE WHEN B.INSTYPE_TYPE = '03' AND IFNULL(SUBINSTYPE,'') = '89' AND A.MAIN <> '" & ModVariable.vHmain & "' THEN PID END) AS UC1_OUT_COUNT," & _
                                                  "COUNT(DISTINCT(CASE WHEN A.SERVICE_NEW = '1' AND B.INSTYPE_TYPE = '03' AND IFNULL(SUBINSTYPE,'') <> '89' AND A.MAIN = '" & ModVariable.vHmain & "' THEN PID END)) AS UC2_NEW_IN," & _
                                                  "COUNT(DISTINCT(CASE WHEN A.SERVICE_NEW = '1' AND B.INSTYPE_TYPE = '03' AND IFNULL(SUBINSTYPE,'') <> '89' AND A.MAIN <> '" & ModVariable.vHmain & "' THEN PID END)) AS UC2_NEW_OUT," & _
                                                  "COUNT(CASE WHEN B.INSTYPE_TYPE = '03' AND IFNULL(SUBINSTYPE,'') <> '89' AND A.MAIN = '" & ModVariable.vHmain & "' THEN PID END) AS UC2_IN_COUNT," & _
                                                  "COUNT(CASE WHEN B.INSTYPE_TYPE = '03' AND IFNULL(SUBINSTYPE,'') <> '89' AND A.MAIN <> '" & ModVariable.vHmain & "' THEN PID END) AS UC2_OUT_COUNT," & _
                                                  "COUNT(DISTINCT(CASE WHEN A.SERVICE_NEW = '1' AND B.INSTYPE_TYPE = '05' THEN PID END)) AS FRG_NEW," & _
                                                  "COUNT(CASE WHEN B.INSTYPE_TYPE = '05' THEN PID END) AS FRG_COUNT," & _
                                                  "COUNT(DISTINCT(CASE WHEN A.SERVICE_NEW = '1' AND B.INSTYPE_TYPE = '06' THEN PID END)) AS OTH_NEW," & _
                                                  "COUNT(CASE WHEN B.INSTYPE_TYPE = '06' THEN PID END) AS OTH_COUNT", _
                                                  "m_service A JOIN l_instype_new B ON(A.INSTYPE = B.INSTYPE_CODE)", " WHERE (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND " & ModVariable.vICD10OP & " ")
        ' An aggregate without GROUP BY returns exactly one row, so this check passes whenever the
        ' query returns a result, and Rows(0) is the only row read.
        If DS.Tables(0).Rows.Count > 0 Then
            ' Type 01 totals go to row 1100 as F1 (persons) and F3 (visits). The counts are
            ' written as quoted text.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F1 = '" & DS.Tables(0).Rows(0)("OFC_NEW") & "',F3 = '" & DS.Tables(0).Rows(0)("OFC_COUNT") & "' ", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '1' AND INSTYPE_TYPE = '1100' ")

            ' Type 02 totals go to row 1200, but into F2 and F4 rather than F1 and F3.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F2 = '" & DS.Tables(0).Rows(0)("SSS_NEW") & "',F4 = '" & DS.Tables(0).Rows(0)("SSS_COUNT") & "' ", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '1' AND INSTYPE_TYPE = '1200' ")

            ' Row 1301 takes SUBINSTYPE '89' and row 1302 takes the rest. In both rows, F1 and F2
            ' hold person counts inside and outside vHmain, and F3 and F4 hold the matching visit
            ' counts.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F1 = '" & DS.Tables(0).Rows(0)("UC1_NEW_IN") & "',F2 = '" & DS.Tables(0).Rows(0)("UC1_NEW_OUT") & "',F3 = '" & DS.Tables(0).Rows(0)("UC1_IN_COUNT") & "',F4 = '" & DS.Tables(0).Rows(0)("UC1_OUT_COUNT") & "' ", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '1' AND INSTYPE_TYPE = '1301' ")

            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F1 = '" & DS.Tables(0).Rows(0)("UC2_NEW_IN") & "',F2 = '" & DS.Tables(0).Rows(0)("UC2_NEW_OUT") & "',F3 = '" & DS.Tables(0).Rows(0)("UC2_IN_COUNT") & "',F4 = '" & DS.Tables(0).Rows(0)("UC2_OUT_COUNT") & "' ", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '1' AND INSTYPE_TYPE = '1302' ")

            ' Types 05 and 06 follow the F1 and F3 pattern, going to rows 1400 and 1500.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F1 = '" & DS.Tables(0).Rows(0)("FRG_NEW") & "',F3 = '" & DS.Tables(0).Rows(0)("FRG_COUNT") & "' ", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '1' AND INSTYPE_TYPE = '1400' ")

            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F1 = '" & DS.Tables(0).Rows(0)("OTH_NEW") & "',F3 = '" & DS.Tables(0).Rows(0)("OTH_COUNT") & "' ", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '1' AND INSTYPE_TYPE = '1500' ")
        End If

    End Sub

End Class
