''' <summary>
''' Windows form that reports family-planning coverage by village and lists individual women,
''' reading MySQL tables through ClsBusiness.Lc_Business.SELECT_TABLE. Load fills the village combo,
''' both list views and the method filter, then ShowUpdate restores the last processed date range
''' from row 14 of l_reports and, when one exists, ShowData rebuilds the village summary. cmdProcess
''' runs ShowData for the pickers' range and saves that range back to the same row, while cmdShow2
''' runs ShowDataName for the per-person list. DisplayData and DisplayData2 fill the list views and
''' also build string tables in dsRpt2 and dsRpt, which the two print buttons bind to RDLC reports.
''' Dates move between database and screen by subtracting or adding 543 to the year.
''' </summary>
Public Class frmRptWomen

    ''' <summary>
    ''' Lower age bound, kept as text because it is pasted straight into the SQL; Load sets it to
    ''' "15", and the SQL tests age &gt;= this value, so 15 itself is included.
    ''' </summary>
    Private tmpAge1 As String = ""
    ''' <summary>
    ''' Upper age bound, pasted into the SQL as "&lt;= 49", so a woman aged exactly 49 on the end
    ''' date is still counted.
    ''' </summary>
    Private tmpAge2 As String = ""

    Private ds As DataSet
    ''' <summary>
    ''' Holds the per-person report table built by DisplayData2; cmdPrintReport2 binds its first
    ''' table, so DisplayData2 must have finished before printing.
    ''' </summary>
    Private dsRpt As New DataSet
    ''' <summary>
    ''' Holds the per-village report table built by DisplayData; cmdPrintReport1 binds its first
    ''' table.
    ''' </summary>
    Private dsRpt2 As New DataSet

    ''' <summary>
    ''' One ReportDataSource shared by both print buttons; each click renames it and points it at a
    ''' different table before adding it to a fresh viewer.
    ''' </summary>
    Private CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
    ''' <summary>
    ''' Receives the formatted last-processing timestamp in ShowUpdate, in the same "d MMM yyyy
    ''' HH:mm:ss" form appended to the window title.
    ''' </summary>
    Private tmpUpdate As String = ""

    ''' <summary>
    ''' Startup order matters: controls and combo items are prepared first, ShowUpdate then loads
    ''' the saved range into the labels and pickers, and only after that can ShowData query with
    ''' that range.
    ''' </summary>
    Private Sub frmRptWomen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both print buttons stay disabled until a query returns rows, because their report tables
        ' do not exist before DisplayData or DisplayData2 has run.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        ' Label4 doubles as the flag that a saved range exists; ShowUpdate fills it only when
        ' l_reports holds a non-empty D_UPDATE, and the last line of Load tests it.
        Label4.Text = ""
        Label5.Text = ""

        ' These two bounds are the only place the age band is defined; every age test in ShowData
        ' and ShowDataName reads them.
        tmpAge1 = "15"   '(อายุเกิน) 15 ปี
        tmpAge2 = "49"   '(ไม่เกิน) 49 ปี

        ' Village list keyed by CONCAT(TAMBOL_ID, VILLAGE), the same concatenation ShowDataName
        ' compares against CONCAT(C.TAMBON, C.VILLAGE) when the village filter is ticked; only
        ' areas joined to l_cat appear.
        Dim dstamboon As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME", _
            "l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", _
             " ORDER BY A.TAMBOL_ID,A.VILLAGE")

        ' With no rows the combo is left unbound, so SelectedValue stays empty and a ticked
        ' village filter matches nothing.
        If dstamboon.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = dstamboon.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If


        ' Column order must match the order DisplayData adds subitems: two hidden zero-width key
        ' columns, the village label, target, surveyed, coverage percent, then the nine method
        ' percentages in FPTYPE order 1 to 9.
        With ListView1
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("วางแผนแล้ว", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
            .Columns.Add("% ยาเม็ด", 100, HorizontalAlignment.Right)
            .Columns.Add("% ยาฉีด", 100, HorizontalAlignment.Right)
            .Columns.Add("% ห่วงอนามัย,", 100, HorizontalAlignment.Right)
            .Columns.Add("% ยาฝัง", 100, HorizontalAlignment.Right)
            .Columns.Add("% ถุงยาง", 100, HorizontalAlignment.Right)
            .Columns.Add("% หมันชาย", 100, HorizontalAlignment.Right)
            .Columns.Add("% หมันหญิง", 100, HorizontalAlignment.Right)
            .Columns.Add("% นับระยะ", 100, HorizontalAlignment.Right)
            .Columns.Add("% ไม่คุม", 100, HorizontalAlignment.Right)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True


        ' The zero-width ROWID column carries the m_women row id; it is blank for women with no
        ' m_women row, which DisplayData2 also marks pink. Subitem order in DisplayData2 follows
        ' these columns.
        With ListView2
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("วิธีการคุมกำเนิด", 150, HorizontalAlignment.Center)
            .Columns.Add("สาเหตุไม่คุมกำเนิด", 150, HorizontalAlignment.Center)
            .Columns.Add("วันที่ปรับปรุงข้อมูล", 150, HorizontalAlignment.Center)
        End With

        ListView2.View = View.Details
        ListView2.GridLines = True


        ' Item positions are significant: ShowDataName uses SelectedIndex 1 to 9 directly as the
        ' FPTYPE code, 0 means no method filter and 10 means not yet surveyed, so inserting or
        ' reordering items changes the query.
        With cboShow
            .Items.Add("ทั้งหมด")
            .Items.Add("ยาเม็ด")
            .Items.Add("ยาฉีด")
            .Items.Add("ห่วงอนามัย")
            .Items.Add("ยาฝัง")
            .Items.Add("ถุงยางอนามัย")
            .Items.Add("หมันชาย")
            .Items.Add("หมันหญิง")
            .Items.Add("นับระยะ")
            .Items.Add("ไม่คุม")
            .Items.Add("ยังไม่สำรวจ")
        End With
        cboShow.SelectedIndex = 0

        ' ShowUpdate must run before ShowData, because it is what sets the pickers to the saved
        ' range that ShowData reads.
        ShowUpdate()
        If Label4.Text <> "" Then ShowData()

    End Sub
    ''' <summary>
    ''' Rebuilds the window title and restores the processed range from the single l_reports row
    ''' with ROWID 14, which is the record this report uses to remember its last run.
    ''' </summary>
    Private Sub ShowUpdate()
        Me.Text = "รายงานการวางแผนครอบครัวของหญิงวัยเจริญพันธุ์ที่อยู่กินกับสามี "

        ' IFNULL turns missing values into empty strings so the comparison below does not meet
        ' DBNull.
        Dim dt As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '14' ")
        If dt.Tables(0).Rows.Count > 0 Then
            ' Labels, pickers and tmpUpdate are set only in this branch; otherwise the title just
            ' gets the not-yet-processed note and Label4 stays empty.
            If dt.Tables(0).Rows(0).Item("D_UPDATE") <> "" Then
                Dim tmpUp As String = dt.Tables(0).Rows(0).Item("D_UPDATE")
                ' D_UPDATE is read as 14 digits yyyyMMddHHmmss with a year 543 lower than the
                ' culture shows. Example: "20230115083000" gives 2023 + 543 = 2566 followed by
                ' "0115083000", i.e. "25660115083000", which is then parsed with the current
                ' culture and shown as day, month name, year and time.
                Me.Text &= " (ประมวลผลครั้งล่าสุดเมือ " & _
                    DateTime.ParseExact(CDbl(tmpUp.ToString.Substring(0, 4)) + 543 & tmpUp.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"

                tmpUpdate = DateTime.ParseExact(CDbl(tmpUp.ToString.Substring(0, 4)) + 543 & tmpUp.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")
                ' DATE_START and DATE_END use the same year shift on their first eight digits:
                ' "20230101" becomes "25660101", parsed as yyyyMMdd and shown as "1 Jan
                ' 2566"-style text in the range labels.
                Label4.Text = DateTime.ParseExact(CDbl(dt.Tables(0).Rows(0).Item("DATE_START").ToString.Substring(0, 4)) + 543 & dt.Tables(0).Rows(0).Item("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Label5.Text = DateTime.ParseExact(CDbl(dt.Tables(0).Rows(0).Item("DATE_END").ToString.Substring(0, 4)) + 543 & dt.Tables(0).Rows(0).Item("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                ' The picker receives a "dd/MM/yyyy" string that VB converts to a Date with the
                ' current culture, so the pickers land on the saved range that ShowData and
                ' ShowDataName read.
                DateTimePicker1.Value = DateTime.ParseExact(CDbl(dt.Tables(0).Rows(0).Item("DATE_START").ToString.Substring(0, 4)) + 543 & dt.Tables(0).Rows(0).Item("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                DateTimePicker2.Value = DateTime.ParseExact(CDbl(dt.Tables(0).Rows(0).Item("DATE_END").ToString.Substring(0, 4)) + 543 & dt.Tables(0).Rows(0).Item("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            Else
                Me.Text &= " (ยังไม่มีการประมวลผลข้อมูล)"
            End If
        Else
            Me.Text &= " (ยังไม่มีการประมวลผลข้อมูล)"
        End If


    End Sub
    ''' <summary>
    ''' Processing order: ShowData queries with the current picker range, then that range and the
    ''' current time are saved to l_reports row 14, then ShowUpdate reloads title, labels and
    ''' pickers from what was just saved.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        ShowData()

        'อัพเดท ว/ด/ป  ที่ประมวลผลล่าสุด
        Dim tmpToday As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' Writes the run time, the current user and both picker dates back with 543 subtracted
        ' from the year. Example: a start picker formatted "25660301" is stored as 2566 - 543 =
        ' 2023 followed by "0301", i.e. "20230301", the same form ShowUpdate reads back.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_reports", _
        "D_UPDATE = '" & tmpToday & "',USER_REC = '" & vUSERID & "',DATE_END = '" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "',DATE_START = '" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "'", _
        "ROWID = '14'")
        ' Refreshing here makes the range labels match the range just stored, which DisplayData
        ' has already copied into the report header only if they were equal before.
        ShowUpdate()
        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Builds one aggregate row per service unit, tambon and village and hands it to DisplayData;
    ''' the picker range decides both the age reference date and the survey window.
    ''' </summary>
    Private Sub ShowData()

        ' Every column repeats the same age test: year of the end date minus birth year, minus 1
        ' when the end date's month-day falls before the birthday. Example: end 20230310, birth
        ' 19800315 gives 2023 - 1980 = 43, and "00-03-10" < "00-03-15" is true, so age 42. TAGET1
        ' counts distinct PIDs in the 15 to 49 band; WOMEN1 also needs the first eight characters
        ' of B.D_UPDATE between start and end; FPTYPE1 to FPTYPE9 further require that method
        ' code. The end date enters as an unquoted yyyyMMdd number after the 543 shift.
        ' COUNT(DISTINCT PID) keeps a person with several m_women rows from being counted twice.
        ' The LEFT JOIN with IFNULL on B.STATUS_AF keeps women without an m_women row in the
        ' target, and rows with an empty village are dropped.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) THEN A.PID END)) AS TAGET1" & _
                    ",COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND (SUBSTR(B.D_UPDATE,1,8) >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND SUBSTR(B.D_UPDATE,1,8) <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") THEN A.PID END))  AS WOMEN1" & _
                    ",COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND (SUBSTR(B.D_UPDATE,1,8) >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND SUBSTR(B.D_UPDATE,1,8) <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND FPTYPE = '1' THEN A.PID END))  AS FPTYPE1" & _
                       ",COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND (SUBSTR(B.D_UPDATE,1,8) >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND SUBSTR(B.D_UPDATE,1,8) <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND FPTYPE = '2' THEN A.PID END))  AS FPTYPE2" & _
                       ",COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND (SUBSTR(B.D_UPDATE,1,8) >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND SUBSTR(B.D_UPDATE,1,8) <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND FPTYPE = '3' THEN A.PID END))  AS FPTYPE3" & _
                       ",COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND (SUBSTR(B.D_UPDATE,1,8) >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND SUBSTR(B.D_UPDATE,1,8) <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND FPTYPE = '4' THEN A.PID END))  AS FPTYPE4" & _
                       ",COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND (SUBSTR(B.D_UPDATE,1,8) >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND SUBSTR(B.D_UPDATE,1,8) <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND FPTYPE = '5' THEN A.PID END))  AS FPTYPE5" & _
                       ",COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND (SUBSTR(B.D_UPDATE,1,8) >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND SUBSTR(B.D_UPDATE,1,8) <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND FPTYPE = '6' THEN A.PID END))  AS FPTYPE6" & _
                       ",COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND (SUBSTR(B.D_UPDATE,1,8) >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND SUBSTR(B.D_UPDATE,1,8) <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND FPTYPE = '7' THEN A.PID END))  AS FPTYPE7" & _
                       ",COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND (SUBSTR(B.D_UPDATE,1,8) >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND SUBSTR(B.D_UPDATE,1,8) <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND FPTYPE = '8' THEN A.PID END))  AS FPTYPE8" & _
                       ",COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND (SUBSTR(B.D_UPDATE,1,8) >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND SUBSTR(B.D_UPDATE,1,8) <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND FPTYPE = '9' THEN A.PID END))  AS FPTYPE9", _
            "m_person A LEFT JOIN m_women B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", _
            "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0')) AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') AND SEX = '2' AND MSTATUS = '2' " & _
            " GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE ORDER BY C.TAMBON,C.VILLAGE ")

        ' With no rows the grid is cleared but the chart and dsRpt2 keep their previous contents;
        ' only the print button is disabled.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If


    End Sub
    ''' <summary>
    ''' Fills ListView1 and Chart2 from the aggregate rows and builds a parallel fifteen-column
    ''' string table that becomes dsRpt2's only table for rptWomen.rdlc.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim lvitem As ListViewItem = Nothing
        ' Running totals across all village rows, used for the "รวม" line and the chart after the
        ' loop.
        Dim intTaget, intWomen, intFptype1, intFptype2, intFptype3 As Integer
        Dim intFptype4, intFptype5, intFptype6, intFptype7, intFptype8, intFptype9 As Integer
        intTaget = 0
        intWomen = 0
        intFptype1 = 0
        intFptype2 = 0
        intFptype3 = 0
        intFptype4 = 0
        intFptype5 = 0
        intFptype6 = 0
        intFptype7 = 0
        intFptype8 = 0
        intFptype9 = 0
        Dim strTambon As String = ""

        '-----------------------------------------------------------------------------
        Dim f1, f2, f3, f4, f5, f6, f7, f8, f9, f10, f11, f12, f13, f14, f15 As DataColumn
        ' FIELD1 to FIELD15 are generic string columns; their meaning is fixed only by the
        ' assignments in the loop, so the RDLC must use the same positions.
        Dim dt As DataTable = New DataTable
        dt.Clear()

        f1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        f2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        f3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        f4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        f5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        f6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        f7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        f8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        f9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        f10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        f11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        f12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        f13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        f14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        f15 = New DataColumn("FIELD15", Type.GetType("System.String"))

        dt.Columns.Add(f1)
        dt.Columns.Add(f2)
        dt.Columns.Add(f3)
        dt.Columns.Add(f4)
        dt.Columns.Add(f5)
        dt.Columns.Add(f6)
        dt.Columns.Add(f7)
        dt.Columns.Add(f8)
        dt.Columns.Add(f9)
        dt.Columns.Add(f10)
        dt.Columns.Add(f11)
        dt.Columns.Add(f12)
        dt.Columns.Add(f13)
        dt.Columns.Add(f14)
        dt.Columns.Add(f15)
        '-----------------------------------------------------------------------------


        Try
            ' Both outputs are cleared first so a rerun replaces, rather than appends to, the
            ' previous village rows and chart points.
            ListView1.Items.Clear()
            Chart2.Series("Series1").Points.Clear()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                Dim row As DataRow = ds.Tables(0).Rows(i)
                ' dsRpt2 is emptied on every pass, and the finished table is attached only after
                ' the loop, so dsRpt2 holds exactly one table when the loop completes.
                dsRpt2.Tables.Clear()

                Dim r As DataRow = dt.NewRow

                With ListView1
                    Dim lvi As ListViewItem
                    ' Hidden column 0 holds the concatenated changwat, amphur and tambon code and
                    ' hidden column 1 the village number.
                    lvi = .Items.Add(row("TAMBON"))
                    lvitem = lvi

                    lvitem.SubItems.Add(row("VILLAGE"))
                    ' Tambon code "000000" is not looked up; it is labelled with the fixed
                    ' out-of-area text instead. Otherwise the name comes from
                    ' SELECT_NAME_ADDRESS_TAMBON and the village is shown as an integer, so "03"
                    ' becomes "3".
                    If row("TAMBON") <> "000000" Then
                        strTambon = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(row("TAMBON")) & " หมู่ " & CInt(row("VILLAGE")).ToString("0")
                        lvitem.SubItems.Add(strTambon)
                    Else
                        strTambon = "นอกเขตฯ"
                        lvitem.SubItems.Add(strTambon)
                    End If


                    lvitem.SubItems.Add(CInt(row("TAGET1")).ToString("#,##0"))
                    lvitem.SubItems.Add(CInt(row("WOMEN1")).ToString("#,##0"))

                    ' Coverage is surveyed women as a percent of the target. Example: TAGET1 80
                    ' and WOMEN1 60 give 60 * 100 / 80 = 75, shown as "75.00".
                    lvitem.SubItems.Add(CDbl(row("WOMEN1") * 100 / row("TAGET1")).ToString("#0.00"))

                    ' Each method is a percent of surveyed women, not of the target, followed by
                    ' its raw count. Example: FPTYPE1 15 of WOMEN1 60 gives "25.00 (15)".
                    lvitem.SubItems.Add(CDbl(row("FPTYPE1") * 100 / row("WOMEN1")).ToString("#0.00") & " (" & CInt(row("FPTYPE1")).ToString("#,##0") & ")")
                    lvitem.SubItems.Add(CDbl(row("FPTYPE2") * 100 / row("WOMEN1")).ToString("#0.00") & " (" & CInt(row("FPTYPE2")).ToString("#,##0") & ")")
                    lvitem.SubItems.Add(CDbl(row("FPTYPE3") * 100 / row("WOMEN1")).ToString("#0.00") & " (" & CInt(row("FPTYPE3")).ToString("#,##0") & ")")
                    lvitem.SubItems.Add(CDbl(row("FPTYPE4") * 100 / row("WOMEN1")).ToString("#0.00") & " (" & CInt(row("FPTYPE4")).ToString("#,##0") & ")")
                    lvitem.SubItems.Add(CDbl(row("FPTYPE5") * 100 / row("WOMEN1")).ToString("#0.00") & " (" & CInt(row("FPTYPE5")).ToString("#,##0") & ")")
                    lvitem.SubItems.Add(CDbl(row("FPTYPE6") * 100 / row("WOMEN1")).ToString("#0.00") & " (" & CInt(row("FPTYPE6")).ToString("#,##0") & ")")
                    lvitem.SubItems.Add(CDbl(row("FPTYPE7") * 100 / row("WOMEN1")).ToString("#0.00") & " (" & CInt(row("FPTYPE7")).ToString("#,##0") & ")")
                    lvitem.SubItems.Add(CDbl(row("FPTYPE8") * 100 / row("WOMEN1")).ToString("#0.00") & " (" & CInt(row("FPTYPE8")).ToString("#,##0") & ")")
                    lvitem.SubItems.Add(CDbl(row("FPTYPE9") * 100 / row("WOMEN1")).ToString("#0.00") & " (" & CInt(row("FPTYPE9")).ToString("#,##0") & ")")


                    ' Even-indexed rows get a tint so alternate villages are easier to read across
                    ' the wide table.
                    If lvitem.Index Mod 2 = 0 Then
                        lvitem.BackColor = Color.MintCream
                    End If

                    ' Totals are summed from the per-village counts; because each query counts
                    ' distinct PIDs per village group, a person appears in only the group of the
                    ' home she is joined to.
                    intTaget = intTaget + CInt(row("TAGET1"))
                    intWomen = intWomen + CInt(row("WOMEN1"))
                    intFptype1 = intFptype1 + CInt(row("FPTYPE1"))
                    intFptype2 = intFptype2 + CInt(row("FPTYPE2"))
                    intFptype3 = intFptype3 + CInt(row("FPTYPE3"))
                    intFptype4 = intFptype4 + CInt(row("FPTYPE4"))
                    intFptype5 = intFptype5 + CInt(row("FPTYPE5"))
                    intFptype6 = intFptype6 + CInt(row("FPTYPE6"))
                    intFptype7 = intFptype7 + CInt(row("FPTYPE7"))
                    intFptype8 = intFptype8 + CInt(row("FPTYPE8"))
                    intFptype9 = intFptype9 + CInt(row("FPTYPE9"))


                    ' FIELD1, FIELD2 and FIELD4 carry the same header text on every row; the unit
                    ' name from vHname has its "รพ.สต." abbreviation replaced by the full wording.
                    r("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    r("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                    r("FIELD4") = "แสดงข้อมูลหญิงวัยเจริญพันธุ์ที่มีการวางแผนครอบครัว"
                    ' FIELD3 is the village label, FIELD5 and FIELD6 target and surveyed, and
                    ' FIELD7 to FIELD15 the method counts 1 to 9, the order rptWomen.rdlc is bound
                    ' to.
                    r("FIELD3") = strTambon
                    r("FIELD5") = row("TAGET1")
                    r("FIELD6") = row("WOMEN1")
                    r("FIELD7") = row("FPTYPE1")
                    r("FIELD8") = row("FPTYPE2")
                    r("FIELD9") = row("FPTYPE3")
                    r("FIELD10") = row("FPTYPE4")
                    r("FIELD11") = row("FPTYPE5")
                    r("FIELD12") = row("FPTYPE6")
                    r("FIELD13") = row("FPTYPE7")
                    r("FIELD14") = row("FPTYPE8")
                    r("FIELD15") = row("FPTYPE9")
                    dt.Rows.Add(r)    'Now   add   the   rows   to   the   DataTable. 
                End With
            Next
            ' Attaching after the loop is what makes dsRpt2.Tables(0) available to
            ' cmdPrintReport1.
            dsRpt2.Tables.Add(dt)

            ' The totals row has blank hidden keys and uses the same percentage formulas as the
            ' village rows, but on the summed counts.
            lvitem = ListView1.Items.Add("")
            lvitem.SubItems.Add("")
            lvitem.SubItems.Add("รวม")
            lvitem.SubItems.Add(intTaget.ToString("#,##0"))
            lvitem.SubItems.Add(intWomen.ToString("#,##0"))

            ' Example: totals of 200 target and 150 surveyed give 150 * 100 / 200 = 75, shown as
            ' "75.00"; the "/" operator yields a Double, so the division is not truncated.
            lvitem.SubItems.Add(((intWomen * 100) / intTaget).ToString("#0.00"))

            lvitem.SubItems.Add(((intFptype1 * 100) / intWomen).ToString("#0.00") & " (" & intFptype1.ToString("#,##0") & ")")
            lvitem.SubItems.Add(((intFptype2 * 100) / intWomen).ToString("#0.00") & " (" & intFptype2.ToString("#,##0") & ")")
            lvitem.SubItems.Add(((intFptype3 * 100) / intWomen).ToString("#0.00") & " (" & intFptype3.ToString("#,##0") & ")")
            lvitem.SubItems.Add(((intFptype4 * 100) / intWomen).ToString("#0.00") & " (" & intFptype4.ToString("#,##0") & ")")
            lvitem.SubItems.Add(((intFptype5 * 100) / intWomen).ToString("#0.00") & " (" & intFptype5.ToString("#,##0") & ")")
            lvitem.SubItems.Add(((intFptype6 * 100) / intWomen).ToString("#0.00") & " (" & intFptype6.ToString("#,##0") & ")")
            lvitem.SubItems.Add(((intFptype7 * 100) / intWomen).ToString("#0.00") & " (" & intFptype7.ToString("#,##0") & ")")
            lvitem.SubItems.Add(((intFptype8 * 100) / intWomen).ToString("#0.00") & " (" & intFptype8.ToString("#,##0") & ")")
            lvitem.SubItems.Add(((intFptype9 * 100) / intWomen).ToString("#0.00") & " (" & intFptype9.ToString("#,##0") & ")")

            ' The chart gets the nine method totals in the same code order as the table columns;
            ' the points are cleared at the top of this method.
            Chart2.Series("Series1").Points.AddXY("ยาเม็ด", intFptype1)
            Chart2.Series("Series1").Points.AddXY("ยาฉีด", intFptype2)
            Chart2.Series("Series1").Points.AddXY("ห่วง", intFptype3)
            Chart2.Series("Series1").Points.AddXY("ยาฝัง", intFptype4)
            Chart2.Series("Series1").Points.AddXY("ถุงยาง", intFptype5)
            Chart2.Series("Series1").Points.AddXY("หมันชาย", intFptype6)
            Chart2.Series("Series1").Points.AddXY("หมันหญิง", intFptype7)
            Chart2.Series("Series1").Points.AddXY("นับระยะ", intFptype8)
            Chart2.Series("Series1").Points.AddXY("ไม่คุม", intFptype9)

        Catch ex As Exception
            ' Any conversion or lookup failure stops the rest of the loop and the totals row and
            ' is shown as a message box.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the per-person list for the current picker range, village checkbox and method filter.
    ''' </summary>
    Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click

        ShowDataName()
    End Sub
    ''' <summary>
    ''' Assembles extra WHERE fragments from the filters, runs one query per person and passes the
    ''' result to DisplayData2; the label and print button reflect the row count.
    ''' </summary>
    Private Sub ShowDataName()
        Cursor.Current = Cursors.WaitCursor
        Dim strErr1 As String
        Dim tmpToday As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim strTambon, strVill, strDisplay, tmpADDsql As String
        Dim ds As DataSet

        strTambon = "" : strVill = "" : strDisplay = "" : tmpADDsql = "" : strErr1 = ""

        ' When ticked, only homes whose tambon-plus-village concatenation equals the combo's value
        ' are kept; cboVillage.SelectedValue comes from the TV column built in Load.
        If chkVill.Checked = True Then
            strTambon = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'"
            strVill = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'"
        Else
            strTambon = ""
        End If

        ' Index 0 applies only the age band, so it lists every woman in the band whatever her
        ' survey date or whether she has an m_women row at all.
        If cboShow.SelectedIndex = 0 Then
            strDisplay = ""
            tmpADDsql = " AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " AND  (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & ") "
        ElseIf cboShow.SelectedIndex > 0 And cboShow.SelectedIndex <= 9 Then
            ' For indexes 1 to 9 the index itself becomes the FPTYPE code, and the survey date
            ' must also fall inside the picker range, the same window ShowData uses for WOMEN1.
            strDisplay = " AND FPTYPE = '" & cboShow.SelectedIndex.ToString & "' "
            tmpADDsql = " AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " AND  (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & ") AND (SUBSTR(B.D_UPDATE,1,8) >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND SUBSTR(B.D_UPDATE,1,8) <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")"
        ElseIf cboShow.SelectedIndex = 10 Then
            strDisplay = ""
            ' Index 10 keeps women whose latest-joined survey date is before the start date or who
            ' have no m_women row (B.ROWID IS NULL); survey dates after the end date are not
            ' included here.
            tmpADDsql = " AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " AND  (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & ") AND (SUBSTR(B.D_UPDATE,1,8) < " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "  OR B.ROWID IS NULL) "
        End If

        ' GROUP BY A.PID yields one row per person even when several m_women rows join. ORDER BY
        ' C.HOUSE+0 sorts house numbers numerically by their leading digits, so "10" follows "9"
        ' instead of "1".
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,FPTYPE,NOFPCAUSE,C.HOUSE,C.VILLAGE,B.D_UPDATE", _
            "m_person A LEFT JOIN m_women B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID)", _
             "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0'))  AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') AND SEX = '2' AND MSTATUS = '2' " & _
             tmpADDsql & strDisplay & strTambon & "  GROUP BY A.PID,A.HOSPCODE,C.TAMBON,C.VILLAGE ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")


        ' Label17 shows the number of people returned; with none, the grid is cleared, the count
        ' shows zero and printing is disabled.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString() & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Fills ListView2 one person per row and builds a fourteen-column string table that becomes
    ''' dsRpt's only table for rptWomenName.rdlc; display values and report values are computed side
    ''' by side in each step.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim lvitem As ListViewItem = Nothing
        Dim tmpHouse As String = ""
        Dim tmpNAME As String = ""
        Dim tmpPID As String = ""
        Dim tmpPID2 As String = ""
        Dim tmpAge As String = ""
        Dim tmpD_UPDATE1, tmpD_UPDATE2, tmpFPTYPE, tmpNOFPCAUSE As String
        Dim tmpAgw As String = ""
        tmpD_UPDATE1 = "" : tmpD_UPDATE2 = "" : tmpFPTYPE = "" : tmpNOFPCAUSE = "" : tmpAgw = ""

        '-----------------------------------------------------------------------------
        Dim f1, f2, f3, f4, f5, f6, f7, f8, f9, f10, f11, f12, f13, f14 As DataColumn
        ' FIELD1 to FIELD11 are assigned below; FIELD12 to FIELD14 stay empty in every row.
        Dim dt As DataTable = New DataTable
        dt.Clear()

        f1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        f2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        f3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        f4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        f5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        f6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        f7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        f8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        f9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        f10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        f11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        f12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        f13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        f14 = New DataColumn("FIELD14", Type.GetType("System.String"))

        dt.Columns.Add(f1)
        dt.Columns.Add(f2)
        dt.Columns.Add(f3)
        dt.Columns.Add(f4)
        dt.Columns.Add(f5)
        dt.Columns.Add(f6)
        dt.Columns.Add(f7)
        dt.Columns.Add(f8)
        dt.Columns.Add(f9)
        dt.Columns.Add(f10)
        dt.Columns.Add(f11)
        dt.Columns.Add(f12)
        dt.Columns.Add(f13)
        dt.Columns.Add(f14)
        '-----------------------------------------------------------------------------


        Try
            ListView2.Items.Clear()
            ' BeginUpdate suspends repainting while many rows are added; EndUpdate after the loop
            ' redraws once.
            ListView2.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                Dim row As DataRow = ds.Tables(0).Rows(i)
                ' dsRpt is emptied on each pass and receives the finished table only after the
                ' loop.
                dsRpt.Tables.Clear()

                Dim r As DataRow = dt.NewRow

                ' ROWID is blank for women with no m_women row; that same null later turns the row
                ' pink.
                If Not IsDBNull(row("ROWID")) Then
                    lvitem = ListView2.Items.Add(row("ROWID"))

                Else
                    lvitem = ListView2.Items.Add("")

                End If


                If Not IsDBNull(row("PID")) Then
                    lvitem.SubItems.Add(row("PID"))
                    tmpPID = row("PID")

                Else
                    lvitem.SubItems.Add("-")

                End If


                If Not IsDBNull(row("HN")) Then
                    lvitem.SubItems.Add(row("HN"))
                Else
                    lvitem.SubItems.Add("-")
                End If


                ' CID is shown and stored only after passing through Decode; a failure shows the
                ' error text in the grid and leaves the report value empty instead of stopping the
                ' loop.
                If Not IsDBNull(row("CID")) Then
                    Try
                        lvitem.SubItems.Add(Decode(row("CID")))
                        tmpPID2 = Decode(row("CID"))

                    Catch ex As Exception
                        lvitem.SubItems.Add("ข้อมูลผิดพลาด")

                        tmpPID2 = ""
                    End Try

                Else
                    lvitem.SubItems.Add("-")
                    tmpPID2 = ""

                End If

                ' The prename code is looked up to text and prefixed to the decoded first and last
                ' names; with a null code the name starts directly with the first name.
                Dim tmpPrename As String = ""
                If Not IsDBNull(row("PRENAME")) Then
                    tmpPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(row("PRENAME"))
                End If
                Try
                    lvitem.SubItems.Add(tmpPrename & Decode(row("NAME")) & " " & Decode(row("LNAME")))
                    tmpNAME = tmpPrename & Decode(row("NAME")) & " " & Decode(row("LNAME"))

                Catch ex As Exception
                    lvitem.SubItems.Add("ข้อมูลผิดพลาด")

                    tmpNAME = ""
                End Try


                ' The birth date, when present, gets the same plus-543 year shift before parsing,
                ' and CheckDate decides whether the date and age columns are filled or left blank.
                If IsDBNull(row("BIRTH")) Then
                    lvitem.SubItems.Add("")
                    tmpAge = ""
                Else
                    ' Example: BIRTH "19800315" becomes 1980 + 543 = 2523 followed by "0315", i.e.
                    ' "25230315".
                    Dim dt_ As String = CDbl(row("BIRTH").ToString.Substring(0, 4)) + 543 & row("BIRTH").ToString.Substring(4, 4)
                    Dim dateText As DateTime = DateTime.ParseExact(dt_, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    If CheckDate(dateText.ToString("dd/MM/yyyy")) = True Then


                        Dim D_O_B As DateTime = DateTime.ParseExact(dt_, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim tmp_H_Y, tmp_H_M, tmp_H_D As Integer
                        tmp_H_Y = 0 : tmp_H_M = 0 : tmp_H_D = 0

                        Dim tmpL As String = Nothing
                        ' A birth date that is not in the past gives "-" as the age instead of a
                        ' negative value.
                        If D_O_B < DateTime.Now Then
                            Dim ts As TimeSpan = DateTime.Now - D_O_B
                            ' Elapsed ticks are read as a date counted from 1 January of year 1,
                            ' so subtracting 1 from year, month and day gives elapsed years,
                            ' months and days. Example: 42 years, 2 months and 5 days of ticks
                            ' give year 43, month 3, day 6, i.e. 42, 2 and 5; the day-level result
                            ' can drift slightly because the month lengths come from year 1
                            ' onward, not from the birth year.
                            Dim interval As New DateTime(ts.Ticks)
                            tmp_H_Y = interval.Year - 1
                            tmp_H_M = interval.Month - 1
                            tmp_H_D = interval.Day - 1
                            tmpL = tmp_H_Y.ToString & " ปี " & tmp_H_M.ToString & " เดือน " & tmp_H_D.ToString & " วัน "
                            tmpAgw = tmp_H_Y.ToString

                        Else
                            tmpL = "วันเดือนปีเกิดไม่ถูกต้อง"
                            tmpAgw = "-"
                        End If
                        ' Only whole years go to the grid and report; the years-months-days text
                        ' in tmpL is built but not displayed here.
                        lvitem.SubItems.Add(DateTime.ParseExact(dt_, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))

                        lvitem.SubItems.Add(tmpAgw)
                        tmpAge = tmpAgw

                    Else
                        lvitem.SubItems.Add("")
                        lvitem.SubItems.Add("")
                        tmpAge = ""

                    End If
                End If

                ' The address column joins house number and village as an integer; the village
                ' number is read only when HOUSE is present.
                If Not IsDBNull(row("HOUSE")) Then
                    lvitem.SubItems.Add(row("HOUSE") & " หมู่ " & CInt(row("VILLAGE")).ToString("0"))
                    tmpHouse = row("HOUSE") & " หมู่ " & CInt(row("VILLAGE")).ToString("0")
                Else
                    lvitem.SubItems.Add("ไม่บันทึก")
                    tmpHouse = ""
                End If


                ' Codes "1" to "9" map to the same method labels used in cboShow; a null FPTYPE
                ' shows the not-surveyed text in the grid and an empty report value.
                If Not IsDBNull(row("FPTYPE")) Then
                    Select Case row("FPTYPE")
                        Case "1"
                            tmpFPTYPE = "ยาเม็ด"
                        Case "2"
                            tmpFPTYPE = "ยาฉีด"
                        Case "3"
                            tmpFPTYPE = "ห่วงอนามัย"
                        Case "4"
                            tmpFPTYPE = "ยาฝัง"
                        Case "5"
                            tmpFPTYPE = "ถุงยางอนามัย"
                        Case "6"
                            tmpFPTYPE = "หมันชาย"
                        Case "7"
                            tmpFPTYPE = "หมันหญิง"
                        Case "8"
                            tmpFPTYPE = "นับระยะ"
                        Case "9"
                            tmpFPTYPE = "ไม่คุม"
                    End Select
                    lvitem.SubItems.Add(tmpFPTYPE)
                Else
                    lvitem.SubItems.Add("ยังไม่สำรวจ")
                    tmpFPTYPE = ""
                End If

                ' Reason codes "1" to "3" map to fixed labels and an empty string stays empty;
                ' null gives an empty cell.
                If Not IsDBNull(row("NOFPCAUSE")) Then
                    Select Case row("NOFPCAUSE")
                        Case "1"
                            tmpNOFPCAUSE = "ต้องการบุตร"
                        Case "2"
                            tmpNOFPCAUSE = "หมันธรรมชาติ"
                        Case "3"
                            tmpNOFPCAUSE = "อื่นๆ"
                        Case ""
                            tmpNOFPCAUSE = ""
                    End Select
                    lvitem.SubItems.Add(tmpNOFPCAUSE)
                Else
                    lvitem.SubItems.Add("")
                    tmpNOFPCAUSE = ""
                End If

                ' The first eight characters of D_UPDATE get the plus-543 year shift and are shown
                ' as day, month name and year in both grid and report.
                If Not IsDBNull(row("D_UPDATE")) Then
                    lvitem.SubItems.Add(DateTime.ParseExact(CDbl(row("D_UPDATE").ToString.Substring(0, 4)) + 543 & row("D_UPDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    tmpD_UPDATE1 = DateTime.ParseExact(CDbl(row("D_UPDATE").ToString.Substring(0, 4)) + 543 & row("D_UPDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Else
                    lvitem.SubItems.Add("")
                    tmpD_UPDATE1 = ""

                End If

                ' Colour order matters: the alternate-row tint is applied first so the pink
                ' markings below can override it.
                If lvitem.Index Mod 2 = 0 Then
                    lvitem.BackColor = Color.MintCream
                End If

                ' Women with no m_women row are marked pink.
                If IsDBNull(row("ROWID")) Then
                    lvitem.BackColor = Color.LightPink
                End If

                ' A survey date outside the picker range is also marked pink. The stored date's
                ' first eight characters are compared as strings with the range shifted back by
                ' 543, which orders correctly because both sides are eight-digit yyyyMMdd.
                ' Example: "20221230" < "20230101", so that row turns pink.
                If Not IsDBNull(row("D_UPDATE")) Then
                    If row("D_UPDATE").ToString.Substring(0, 8) < DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) Or row("D_UPDATE").ToString.Substring(0, 8) > DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) Then
                        lvitem.BackColor = Color.LightPink
                    End If

                End If

                ' FIELD1 holds the unit name and processed range on two lines joined by vbCrLf,
                ' repeated on every row for the report header.
                r("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text

                ' FIELD2 is the HN, FIELD4 the decoded name, FIELD5 the decoded CID, FIELD6 the
                ' PID, FIELD7 the age in years, FIELD8 the address, FIELD9 and FIELD10 the method
                ' and reason, FIELD11 the survey date and FIELD3 the fixed title.
                r("FIELD2") = row("HN")
                r("FIELD4") = tmpNAME
                r("FIELD5") = tmpPID2
                r("FIELD6") = row("PID")
                r("FIELD7") = tmpAge
                r("FIELD8") = tmpHouse
                r("FIELD9") = tmpFPTYPE
                r("FIELD10") = tmpNOFPCAUSE
                r("FIELD11") = tmpD_UPDATE1
                r("FIELD3") = "รายชื่อหญิงวัยเจริญพันธุ์ที่ได้รับการวางแผนครอบครัว"

                dt.Rows.Add(r)    'Now   add   the   rows   to   the   DataTable. 
            Next
            ' The finished table becomes dsRpt.Tables(0) here, which cmdPrintReport2 binds.
            ListView2.EndUpdate()
            dsRpt.Tables.Add(dt)

        Catch ex As Exception
            ' The message includes tmpPID, the last PID read, to help locate the row that failed.
            MessageBox.Show(ex.Message & tmpPID, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Shows the village summary report from dsRpt2; the button is enabled only after ShowData
    ''' found rows.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport1.Click

        Dim ReportForm As New frmReportView
        Dim Rparm As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        'set   path   of   the   RDLC   file 
        ReportForm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptWomen.rdlc"

        'Clear   DataSource 
        ReportForm.ReportViewer1.LocalReport.DataSources.Clear()

        'bind   Datasource 

        CurrentReportDataSource.Name = "DataSet20F"

        ' The data source name "DataSet20F" must match the dataset name inside the RDLC, or the
        ' viewer reports a missing data source.
        CurrentReportDataSource.value = dsRpt2.Tables(0)

        ' The viewer's sources were cleared just before, so the shared data source is the only one
        ' it holds.
        ReportForm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1" the report is prepared but the dialog is not shown.
        If ClsLicense.strForTest = "1" Then
            '-----------------------------สำหรับตรวจสอบการทำงาน--------------------------
        Else
            ReportForm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Shows the per-person report from dsRpt; the button is enabled only after ShowDataName
    ''' returned rows.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport2.Click

        Dim ReportForm As New frmReportView
        Dim Rparm As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        ' The report file is resolved from the Reports folder beside the executable.
        ReportForm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptWomenName.rdlc"

        'Clear   DataSource 
        ReportForm.ReportViewer1.LocalReport.DataSources.Clear()


        ' Reusing the same name "DataSet20F" lets both RDLC files bind under one dataset name
        ' while the underlying table differs.
        CurrentReportDataSource.Name = "DataSet20F"

        ' Points the shared data source at the table DisplayData2 built, replacing any summary
        ' table a previous print set.
        CurrentReportDataSource.value = dsRpt.Tables(0)

        'bind   Datasource 
        ReportForm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' Same test switch as the summary report: with strForTest equal to "1" the dialog is
        ' skipped.
        If ClsLicense.strForTest = "1" Then
            '-----------------------------สำหรับตรวจสอบการทำงาน--------------------------
        Else
            ReportForm.ShowDialog()
        End If

    End Sub

End Class
