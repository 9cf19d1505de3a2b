' Counts, per village, residents at or above an age limit who have a functional test '01'
' assessment, splits them into DEPENDENT groups 1 to 3, and lists the individual people behind
' those counts. The Process button first re-flags each person's latest assessment in m_functional
' within the chosen date range and records the run in l_reports row 20. ShowUpdate then reloads
' the run's dates into the labels and pickers before ShowData queries the per-village counts.
' DisplayData fills ListView1, a totals line and a chart and keeps a parallel table in dsRpt2,
' while ShowData2 and DisplayData2 do the same per person into ListView2 and dsRpt. The two print
' buttons hand those stored tables to local reports, and years move between database strings and
' the pickers by adding or subtracting 543.
Imports Microsoft.Reporting.WinForms
Imports System.Globalization

Public Class frmElderyADL
    ''' <summary>
    ''' Minimum age in whole years, set to 60 at load. It is spliced unquoted into every age
    ''' condition, so it must stay a plain number string.
    ''' </summary>
    Private tmpAge1 As String = ""
    Private tmpAge2 As String = ""
    Private ds As DataSet
    ''' <summary>
    ''' Name-list report data, replaced on each DisplayData2 run and read by cmdPrintReport2.
    ''' </summary>
    Private dsRpt As New DataSet
    ''' <summary>
    ''' Per-village report data, replaced on each DisplayData run and read by cmdPrintReport1.
    ''' </summary>
    Private dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is an Object and its Name and Value are set through late
    ''' binding; both print handlers reuse this one instance.
    ''' </summary>
    Private CurrentReportDataSource = New ReportDataSource
    ''' <summary>
    ''' Last processing time formatted for display, filled by ShowUpdate only when l_reports row 20
    ''' has a D_UPDATE.
    ''' </summary>
    Private tmpUpdate As String = ""

    Private Sub frmElderyADL_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Printing stays off until a query returns rows; ShowData and ShowData2 enable the
        ' buttons.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        ' Label4 starts empty so the check after ShowUpdate can tell whether a processing run has
        ' been recorded.
        Label4.Text = ""
        Label5.Text = ""


        tmpAge1 = "60"


        'ตำบล 
        Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        ' The query unions villages whose VILLAGE is not '00', keyed by tambon id plus village
        ' number, with villages coded '00', keyed by tambon id plus village name. ShowData2 tells
        ' the two apart by key length. VILLANAME+0 makes MySQL sort the name numerically, and the
        ' first entry is selected only when rows exist.
        If ds1.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds1.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With

        End If


        With ListView1
            ' The first two columns are zero width. DisplayData adds the raw TAMBON and VILLAGE
            ' codes first, which keeps the visible columns aligned with the subitems that follow.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("สำรวจแล้ว", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
            .Columns.Add("% กลุ่มที่ 1", 100, HorizontalAlignment.Right)
            .Columns.Add("% กลุ่มที่ 2", 100, HorizontalAlignment.Right)
            .Columns.Add("% กลุ่มที่ 3", 100, HorizontalAlignment.Right)


        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' ROWID is hidden at zero width. DisplayData2 adds subitems in exactly this column
            ' order, so adding or moving a column means changing it there too.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("คะแนน", 150, HorizontalAlignment.Center)
            .Columns.Add("กลุ่ม", 150, HorizontalAlignment.Center)
            .Columns.Add("วันที่ประเมิน", 150, HorizontalAlignment.Center)
        End With

        ListView2.View = View.Details
        ListView2.GridLines = True

        ' ShowUpdate must run before ShowData because it fills Label4, Label5 and both pickers
        ' from the last recorded run, and ShowData reads the pickers.
        ShowUpdate()

        ' An empty Label4 means no run has been recorded, so no counts are loaded at startup.
        If Label4.Text <> "" Then
            ShowData()
        End If


    End Sub

    ''' <summary>
    ''' Reads the last processing run from l_reports row 20 and shows it in the title, Label4,
    ''' Label5 and the two date pickers.
    ''' </summary>
    Private Sub ShowUpdate()
        ' The title is reset first so that calls after each run do not keep appending status text.
        Me.Text = "รายงานจำนวนผู้สูงอายุแยกตามกลุ่มศักยภาพ "

        Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '20' ")
        If ds2.Tables(0).Rows.Count > 0 Then
            ' D_UPDATE is a 14-character yyyyMMddHHmmss string. 543 is added to its year before
            ' parsing with the current culture, so 20240315143000 becomes 25670315143000. An empty
            ' value, produced by IFNULL, means no run has happened yet.
            If ds2.Tables(0).Rows(0).Item("D_UPDATE") <> "" Then
                Dim tmpDate As String = ds2.Tables(0).Rows(0).Item("D_UPDATE")
                Text += " (ประมวลผลครั้งล่าสุดเมือ " & DateTime.ParseExact((CDbl(tmpDate.ToString.Substring(0, 4)) + 543) & tmpDate.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
                tmpUpdate = DateTime.ParseExact((CDbl(tmpDate.ToString.Substring(0, 4)) + 543) & tmpDate.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")
                ' DATE_START and DATE_END are yyyyMMdd strings; only their first eight characters
                ' are used, with the same 543-year shift.
                Label4.Text = DateTime.ParseExact((CDbl(ds2.Tables(0).Rows(0).Item("DATE_START").ToString.Substring(0, 4)) + 543) & ds2.Tables(0).Rows(0).Item("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Label5.Text = DateTime.ParseExact((CDbl(ds2.Tables(0).Rows(0).Item("DATE_END").ToString.Substring(0, 4)) + 543) & ds2.Tables(0).Rows(0).Item("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                ' The parsed date is formatted as dd/MM/yyyy text and converted back to a date on
                ' assignment. This puts the pickers on the stored range, so later queries and
                ' UpdateMAX reuse it.
                DateTimePicker1.Value = DateTime.ParseExact((CDbl(ds2.Tables(0).Rows(0).Item("DATE_START").ToString.Substring(0, 4)) + 543) & ds2.Tables(0).Rows(0).Item("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                DateTimePicker2.Value = DateTime.ParseExact((CDbl(ds2.Tables(0).Rows(0).Item("DATE_END").ToString.Substring(0, 4)) + 543) & ds2.Tables(0).Rows(0).Item("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            Else
                Me.Text += " (ยังไม่มีการประมวลผลข้อมูล)"
            End If
        Else
            Me.Text += " (ยังไม่มีการประมวลผลข้อมูล)"
        End If

    End Sub

    ''' <summary>
    ''' Queries per-village counts of people aged tmpAge1 or more and hands them to DisplayData. A
    ''' person counts in ELDERY only through a m_functional row that UpdateMAX flagged with
    ''' STATUS_RPT '1', so the counts reflect the last processing run.
    ''' </summary>
    Private Sub ShowData()

        Dim ds2 As DataSet

        ' With CheckBox1 checked, any flagged assessment counts; otherwise the assessment's
        ' DATE_SERV must also fall between the two pickers.
        If CheckBox1.Checked Then
            ' Age is taken at the end date, which goes in as an unquoted yyyyMMdd number shifted
            ' back 543 years. It equals that year minus the birth year, minus 1 when its month-day
            ' sorts before the birth month-day. End 20240315 and birth 19640420 give 2024-1964-1 =
            ' 59, below 60, so the person is not counted. The left join keeps people without
            ' assessments in TAGET1, and COUNT DISTINCT counts each PID once per column. ELDERY
            ' adds test '01' with STATUS_RPT '1', and ELDERY1 to ELDERY3 split that by DEPENDENT.
            ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON," &
                                           "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & ") THEN A.PID END)) AS TAGET1," &
                                           "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & ") AND FUNCTIONAL_TEST = '01'  AND B.STATUS_RPT = '1'  THEN A.PID END))  AS ELDERY," &
                                           "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & ") AND FUNCTIONAL_TEST = '01'  AND DEPENDENT = '1' AND B.STATUS_RPT = '1' THEN A.PID END))  AS ELDERY1," &
                                           "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & ") AND FUNCTIONAL_TEST = '01'  AND DEPENDENT = '2' AND B.STATUS_RPT = '1' THEN A.PID END))  AS ELDERY2," &
                                           "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & ") AND FUNCTIONAL_TEST = '01'  AND DEPENDENT = '3' AND B.STATUS_RPT = '1' THEN A.PID END))  AS ELDERY3",
                                            "m_person A LEFT JOIN m_functional B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ",
                                            "WHERE (A.STATUS_AF <> '8') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')   GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")
        Else
            ' Same counts, except every assessment condition also requires DATE_SERV between the
            ' start and end pickers. Both are shifted back 543 years and compared as yyyyMMdd
            ' numbers.
            ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON," &
                                           "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & ") THEN A.PID END)) AS TAGET1," &
                                           "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & ") AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND FUNCTIONAL_TEST = '01'  AND B.STATUS_RPT = '1'  THEN A.PID END))  AS ELDERY," &
                                           "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & ") AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND FUNCTIONAL_TEST = '01'  AND DEPENDENT = '1' AND B.STATUS_RPT = '1' THEN A.PID END))  AS ELDERY1," &
                                           "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & ") AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND FUNCTIONAL_TEST = '01'  AND DEPENDENT = '2' AND B.STATUS_RPT = '1' THEN A.PID END))  AS ELDERY2," &
                                           "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & ") AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND FUNCTIONAL_TEST = '01' AND DEPENDENT = '3' AND B.STATUS_RPT = '1' THEN A.PID END))  AS ELDERY3",
                                            "m_person A LEFT JOIN m_functional B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ",
                                            "WHERE (A.STATUS_AF <> '8') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')   GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")
        End If


        ' Rows are grouped per hospital code, tambon, village number and village name. They are
        ' limited to people whose STATUS_AF is not '8', whose DISCHARGE is '9', whose TYPEAREA is
        ' 1, 3 or 5 and whose home has a village code. With no rows, the old list is cleared and
        ' printing is disabled, while dsRpt2 keeps its previous table.
        If ds2.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds2)
            Me.cmdPrintReport1.Enabled = True
        Else
            Me.ListView1.Items.Clear()
            Me.cmdPrintReport1.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Fills ListView1 with one line per village plus a totals line, plots group totals in Chart2
    ''' and builds a report table that replaces dsRpt2's contents. The source rows must carry
    ''' TAMBON, VILLAGE, VILLANAME, TAGET1, ELDERY and ELDERY1 to ELDERY3.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim aryData As String() = Nothing
        Dim dr As DataRow
        Dim TypeArea As DataColumn
        Dim ReportPeriod As DataColumn
        Dim HospitalCode As DataColumn
        Dim VillageNo As DataColumn
        Dim VillageName As DataColumn
        Dim AreaName As DataColumn
        Dim TargetCnt As DataColumn
        Dim Elg1Cnt As DataColumn
        Dim Elg2Cnt As DataColumn
        Dim ProvisoCnt As DataColumn
        Dim HomeEvaluationCnt As DataColumn
        Dim CarerCnt As DataColumn
        Dim AreaFull As DataColumn
        Dim NoneCnt As DataColumn
        Dim Remark As DataColumn
        Dim lvw As ListViewItem


        Dim intk As Integer = 0

        Dim intResult As Integer = 0
        Dim intResult1 As Integer = 0
        Dim intResult2 As Integer = 0
        Dim intResult3 As Integer = 0
        Dim intResult4 As Integer = 0
        Dim intResult5 As Integer = 0
        Dim intResult6 As Integer = 0
        Dim intResult7 As Integer = 0

        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim k As Integer = 0

        Dim strArea As String = ""

        Dim dt As DataTable = New DataTable
        dt.Clear()

        ' The report table has fifteen string columns named FIELD1 to FIELD15, which the rdlc
        ' binds to by name. What each column holds is decided by the assignments in the loop
        ' below, not by these variable names.
        TypeArea = New DataColumn("FIELD1", Type.GetType("System.String"))
        ReportPeriod = New DataColumn("FIELD2", Type.GetType("System.String"))
        AreaName = New DataColumn("FIELD3", Type.GetType("System.String"))
        ProvisoCnt = New DataColumn("FIELD4", Type.GetType("System.String"))
        TargetCnt = New DataColumn("FIELD5", Type.GetType("System.String"))
        HomeEvaluationCnt = New DataColumn("FIELD6", Type.GetType("System.String"))
        Elg1Cnt = New DataColumn("FIELD7", Type.GetType("System.String"))
        Elg2Cnt = New DataColumn("FIELD8", Type.GetType("System.String"))
        CarerCnt = New DataColumn("FIELD9", Type.GetType("System.String"))

        VillageNo = New DataColumn("FIELD10", Type.GetType("System.String"))
        VillageName = New DataColumn("FIELD11", Type.GetType("System.String"))
        HospitalCode = New DataColumn("FIELD12", Type.GetType("System.String"))
        AreaFull = New DataColumn("FIELD13", Type.GetType("System.String"))
        NoneCnt = New DataColumn("FIELD14", Type.GetType("System.String"))
        Remark = New DataColumn("FIELD15", Type.GetType("System.String"))


        dt.Columns.Add(TypeArea)
        dt.Columns.Add(ReportPeriod)
        dt.Columns.Add(AreaName)
        dt.Columns.Add(ProvisoCnt)
        dt.Columns.Add(TargetCnt)
        dt.Columns.Add(HomeEvaluationCnt)
        dt.Columns.Add(Elg1Cnt)
        dt.Columns.Add(Elg2Cnt)
        dt.Columns.Add(CarerCnt)
        dt.Columns.Add(VillageNo)
        dt.Columns.Add(VillageName)
        dt.Columns.Add(HospitalCode)
        dt.Columns.Add(AreaFull)
        dt.Columns.Add(NoneCnt)
        dt.Columns.Add(Remark)

        Try
            Me.ListView1.Items.Clear()
            ' The chart is cleared each time so that re-running ShowData does not stack points.
            Me.Chart2.Series("Series1").Points.Clear()


            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)

                ' Clearing drops the table from an earlier call, so after the loop
                ' dsRpt2.Tables(0) is the table built here.
                dsRpt2.Tables.Clear()

                Dim ndr As DataRow = dt.NewRow
                ' TAMBON is the changwat, ampur and tambon codes joined by the query, and it goes
                ' into the hidden first column.
                lvw = Me.ListView1.Items.Add(dr("TAMBON"))
                lvw.SubItems.Add(dr("VILLAGE"))


                ' A code of 000000 gets the นอกเขตฯ label. Village '00' is labelled by its village
                ' name after the tambon name. Any other village is labelled by its number, with
                ' CInt removing the leading zero, so '03' shows as หมู่ 3.
                If dr("TAMBON") <> "000000" Then
                    If dr("VILLAGE") = "00" Then
                        strArea = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr("TAMBON")) & " " & dr("VILLANAME")
                        lvw.SubItems.Add(strArea)
                    Else
                        strArea = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr("TAMBON")) & " หมู่ " & CInt(dr("VILLAGE")).ToString("0")
                        lvw.SubItems.Add(strArea)
                    End If
                Else
                    strArea = "นอกเขตฯ"
                    lvw.SubItems.Add(strArea)
                End If
                lvw.SubItems.Add(CInt(dr("TAGET1")).ToString("#,##0"))
                lvw.SubItems.Add(CInt(dr("ELDERY")).ToString("#,##0"))
                ' Coverage is ELDERY*100/TAGET1, and each group share is ELDERYn*100/ELDERY, shown
                ' to two decimals with the raw count in brackets. TAGET1 80, ELDERY 60 and ELDERY1
                ' 45 give 75.00 and 75.00 (45).
                lvw.SubItems.Add(CDbl((dr("ELDERY") * 100) / dr("TAGET1")).ToString("#0.00"))
                lvw.SubItems.Add(CDbl(((dr("ELDERY1") * 100) / dr("ELDERY"))).ToString("#0.00") & " (" & CInt(dr("ELDERY1")).ToString("#,##0") & ")")
                lvw.SubItems.Add(CDbl(((dr("ELDERY2") * 100) / dr("ELDERY"))).ToString("#0.00") & " (" & CInt(dr("ELDERY2")).ToString("#,##0") & ")")
                lvw.SubItems.Add(CDbl(((dr("ELDERY3") * 100) / dr("ELDERY"))).ToString("#0.00") & " (" & CInt(dr("ELDERY3")).ToString("#,##0") & ")")

                ' Even-indexed lines get a tint, which stripes the list.
                If lvw.Index Mod 2 = 0 Then
                    lvw.BackColor = Color.MintCream
                End If
                ' Running totals feed the totals line and the chart after the loop.
                intResult += CInt(dr("TAGET1"))
                intResult1 += CInt(dr("ELDERY"))
                intResult2 += CInt(dr("ELDERY1"))
                intResult3 += CInt(dr("ELDERY2"))
                intResult4 += CInt(dr("ELDERY3"))

                ' FIELD1 and FIELD2 repeat the unit name and the processed date range on every
                ' row, with the short form รพ.สต. expanded. FIELD10 to FIELD15 are left empty.
                ndr("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                ndr("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Me.Label4.Text & " ถึงวันที่ " & Me.Label5.Text
                ndr("FIELD4") = "แสดงข้อมูลผู้สูงอายุแยกตามกลุ่มศักยภาพ "
                ndr("FIELD3") = strArea
                ndr("FIELD5") = dr("TAGET1")
                ndr("FIELD6") = dr("ELDERY")
                ndr("FIELD7") = dr("ELDERY1")
                ndr("FIELD8") = dr("ELDERY2")
                ndr("FIELD9") = dr("ELDERY3")

                dt.Rows.Add(ndr)
            Next


            ' The table is attached once, after all rows are in it. An exception inside the loop
            ' jumps to the message box before this line, leaving dsRpt2 with no table.
            dsRpt2.Tables.Add(dt)

            ' The totals line applies the same formulas as the village lines to the summed counts.
            lvw = Me.ListView1.Items.Add("")
            lvw.SubItems.Add("")
            lvw.SubItems.Add("รวม")
            lvw.SubItems.Add(intResult.ToString("#,##0"))
            lvw.SubItems.Add(intResult1.ToString("#,##0"))
            lvw.SubItems.Add(CDbl((intResult1 * 100) / intResult).ToString("#0.00"))
            lvw.SubItems.Add(CDbl((intResult2 * 100) / intResult1).ToString("#0.00") & " (" & intResult2.ToString("#,##0") & ")")
            lvw.SubItems.Add(CDbl((intResult3 * 100) / intResult1).ToString("#0.00") & " (" & intResult3.ToString("#,##0") & ")")
            lvw.SubItems.Add(CDbl((intResult4 * 100) / intResult1).ToString("#0.00") & " (" & intResult4.ToString("#,##0") & ")")

            Me.Chart2.Series("Series1").Points.AddXY("กลุ่ม 1", intResult2)
            Me.Chart2.Series("Series1").Points.AddXY("กลุ่ม 2", intResult3)
            Me.Chart2.Series("Series1").Points.AddXY("กลุ่ม 3", intResult4)
            ' The last slice is people who meet the age limit but have no flagged assessment: the
            ' TAGET1 total minus the ELDERY total, for example 80 minus 60 gives 20.
            Me.Chart2.Series("Series1").Points.AddXY("ยังไม่สำรวจ", intResult - intResult1)

        Catch ex As Exception
            ' Any conversion or lookup error stops the filling and is reported here; lines already
            ' added stay in the list.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Runs processing: it flags the latest assessments, records the run, then reloads the header
    ''' and the counts. UpdateMAX must come first because ShowData counts only rows it flagged.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click

        Cursor.Current = Cursors.WaitCursor

        UpdateMAX()

        ' The processing time is MySQL_Sysdate with 543 subtracted from its first four characters
        ' and the next ten characters kept. This matches the 14-character D_UPDATE that ShowUpdate
        ' reads back by adding 543.
        Dim tmpDate As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ' Row 20 of l_reports stores this run's time, the user and the picker range as yyyyMMdd
        ' strings shifted back 543 years. ShowUpdate and later sessions read the range from here.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_reports", "D_UPDATE = '" & tmpDate & "',USER_REC = '" & vUSERID & "',DATE_END = '" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "',DATE_START = '" & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "'", "ROWID = '20'")

        ' ShowUpdate reloads Label4 and Label5 from what was just saved, and DisplayData copies
        ' those labels into the report header rows.
        ShowUpdate()
        ShowData()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Rebuilds the STATUS_RPT flags that every count and list query filters on, in a fixed order.
    ''' Rows with STATUS_AF '8' are deleted, every test '01' row is reset to '0', then each PID's
    ''' row with its latest in-range DATE_SERV is set to '1'. A person assessed on 20230905 and
    ''' 20240110 gets only the 20240110 row flagged, and rows sharing that latest date are all
    ''' flagged.
    ''' </summary>
    Private Sub UpdateMAX()
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_functional", " WHERE STATUS_AF = '8'")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_functional ", "STATUS_RPT = '0'", " FUNCTIONAL_TEST = '01'   ")

        ' With CheckBox1 checked, the range has only an upper bound, the end picker; otherwise it
        ' runs from the start picker to the end picker inclusive. A person with no test '01' row
        ' in range ends up with no flagged row.
        If CheckBox1.Checked Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_functional A INNER JOIN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_functional WHERE STATUS_AF <> '8' AND FUNCTIONAL_TEST = '01'  AND (DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)", " STATUS_RPT = '1'", " FUNCTIONAL_TEST = '01' AND (A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  ")
        Else
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_functional A INNER JOIN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_functional WHERE STATUS_AF <> '8' AND FUNCTIONAL_TEST = '01' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)", " STATUS_RPT = '1'", " FUNCTIONAL_TEST = '01' AND (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  ")
        End If
    End Sub

    Private Sub cmdShow2_Click(sender As Object, e As EventArgs) Handles cmdShow2.Click
        ShowData2()
    End Sub

    ''' <summary>
    ''' Lists individual people for the chosen village and group option and builds the name-list
    ''' report table through DisplayData2.
    ''' </summary>
    Private Sub ShowData2()

        Cursor.Current = Cursors.WaitCursor

        Dim ds As DataSet

        Dim tmpDate As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)

        Dim strVill As String

        Dim AddVill As String = ""
        Dim WhereVill As String = ""
        Dim AddGroup As String = ""
        Dim AddStatus As String = ""
        Dim WhereStatus As String = ""

        ' The combobox value is escaped for backslashes and single quotes before being placed
        ' inside a quoted SQL literal. Values longer than four characters are matched against
        ' tambon plus village name, the key used for villages coded '00'. Shorter values are
        ' matched against tambon plus village number.
        If chkVill.Checked Then
            strVill = cboVillage.SelectedValue.ToString.Replace("\", "\\").Replace("'", "''")
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                AddVill = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & strVill & "'"
                WhereVill = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & strVill & "'"
            Else
                AddVill = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & strVill & "'"
                WhereVill = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & strVill & "'"
            End If

        Else
            AddVill = ""
            WhereVill = ""
        End If


        ' Every option keeps the same age test at the end picker date. optShow1 also admits people
        ' with no assessment row, whose STATUS_RPT is null through the left join. optShow2 to
        ' optShow4 keep one DEPENDENT value among flagged rows, and optShow5 keeps people with no
        ' flagged test '01' row. With no option checked, only the base filters apply and there is
        ' no age test.
        If optShow1.Checked Then
            AddGroup = ""
            AddStatus = " AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " ) AND (B.STATUS_RPT = '1' OR IFNULL(B.STATUS_RPT,'') = '')"
        ElseIf optShow2.Checked Then
            AddStatus = " AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " ) AND FUNCTIONAL_TEST = '01' AND DEPENDENT = '1' AND B.STATUS_RPT = '1' "
        ElseIf optShow3.Checked Then
            AddStatus = " AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " ) AND FUNCTIONAL_TEST = '01' AND DEPENDENT = '2' AND B.STATUS_RPT = '1' "
        ElseIf optShow4.Checked Then
            AddStatus = " AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " ) AND FUNCTIONAL_TEST = '01' AND DEPENDENT = '3' AND B.STATUS_RPT = '1' "
        ElseIf optShow5.Checked Then
            AddStatus = " AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " )  AND A.PID NOT IN(SELECT PID FROM m_functional WHERE FUNCTIONAL_TEST = '01' AND STATUS_RPT = '1')  "
        End If


        ' Grouping by A.PID returns one row per person even when the left join matches several
        ' assessment rows. Rows are ordered by village, numeric house number, then name.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,C.VILLANAME,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,TESTRESULT,DEPENDENT,DATE_SERV,C.HOUSE,C.VILLAGE,B.D_UPDATE",
                                    "m_person A LEFT JOIN m_functional B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID)",
                                    "WHERE A.STATUS_AF <> '8'  AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')  " & AddStatus & AddGroup & AddVill & "  GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

        ' Label17 shows the number of people listed; with no rows the list is cleared and printing
        ' is disabled.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            Me.Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            Me.cmdPrintReport2.Enabled = True
        Else
            Me.ListView2.Items.Clear()
            Me.Label17.Text = "จำนวน 0 รายการ"
            Me.cmdPrintReport2.Enabled = False
        End If
        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Fills ListView2 with one line per person and builds a fourteen-column table that replaces
    ''' dsRpt's contents for the name-list report. The ListView2 column order set at load must match
    ''' the order in which subitems are added here.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim aryData As String() = Nothing
        Dim dr As DataRow
        Dim TypeArea As DataColumn
        Dim HnNo As DataColumn
        Dim HospitalCode As DataColumn
        Dim VillageNo As DataColumn
        Dim VillageName As DataColumn
        Dim AreaName As DataColumn
        Dim TargetCnt As DataColumn
        Dim Elg1Cnt As DataColumn
        Dim Elg2Cnt As DataColumn
        Dim ProvisoCnt As DataColumn
        Dim HomeEvaluationCnt As DataColumn
        Dim CarerCnt As DataColumn
        Dim AreaFull As DataColumn
        Dim NoneCnt As DataColumn
        Dim tmpHN As String = ""
        Dim tmpCID As String = ""
        Dim tmpFullname As String = ""
        Dim tmpAge As String = ""
        Dim tmpBirth As String = ""
        Dim tmpDate As String = ""
        Dim tmpArea As String = ""

        Dim dt As DataTable = New DataTable
        dt.Clear()

        TypeArea = New DataColumn("FIELD1", Type.GetType("System.String"))
        HnNo = New DataColumn("FIELD2", Type.GetType("System.String"))
        AreaName = New DataColumn("FIELD3", Type.GetType("System.String"))
        ProvisoCnt = New DataColumn("FIELD4", Type.GetType("System.String"))
        TargetCnt = New DataColumn("FIELD5", Type.GetType("System.String"))
        HomeEvaluationCnt = New DataColumn("FIELD6", Type.GetType("System.String"))
        Elg1Cnt = New DataColumn("FIELD7", Type.GetType("System.String"))
        Elg2Cnt = New DataColumn("FIELD8", Type.GetType("System.String"))
        CarerCnt = New DataColumn("FIELD9", Type.GetType("System.String"))

        VillageNo = New DataColumn("FIELD10", Type.GetType("System.String"))
        VillageName = New DataColumn("FIELD11", Type.GetType("System.String"))
        HospitalCode = New DataColumn("FIELD12", Type.GetType("System.String"))
        AreaFull = New DataColumn("FIELD13", Type.GetType("System.String"))
        NoneCnt = New DataColumn("FIELD14", Type.GetType("System.String"))


        dt.Columns.Add(TypeArea)
        dt.Columns.Add(HnNo)
        dt.Columns.Add(AreaName)
        dt.Columns.Add(ProvisoCnt)
        dt.Columns.Add(TargetCnt)
        dt.Columns.Add(HomeEvaluationCnt)
        dt.Columns.Add(Elg1Cnt)
        dt.Columns.Add(Elg2Cnt)
        dt.Columns.Add(CarerCnt)
        dt.Columns.Add(VillageNo)
        dt.Columns.Add(VillageName)
        dt.Columns.Add(HospitalCode)
        dt.Columns.Add(AreaFull)
        dt.Columns.Add(NoneCnt)


        Dim i As Integer = 0
        Dim strArea As String = ""


        tmpDate = ""
        tmpAge = ""
        tmpArea = ""
        tmpBirth = ""
        tmpFullname = ""
        tmpCID = ""
        tmpHN = ""

        Try
            Me.ListView2.Items.Clear()
            ' BeginUpdate suspends repainting while the items are added, and EndUpdate after the
            ' loop redraws once.
            Me.ListView2.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)

                ' Clearing means that once the loop ends, the only table in dsRpt is the one built
                ' here.
                dsRpt.Tables.Clear()

                Dim ndr As DataRow = dt.NewRow
                Dim lvw As ListViewItem

                If Not IsDBNull(dr("ROWID")) Then
                    lvw = ListView2.Items.Add(dr("ROWID"))
                Else
                    lvw = ListView2.Items.Add("")
                End If

                ' tmpHN keeps the current PID so the error message can name the person being
                ' processed.
                If Not IsDBNull(dr("PID")) Then
                    lvw.SubItems.Add(dr("PID"))
                    tmpHN = dr("PID")
                Else
                    lvw.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("HN")) Then
                    lvw.SubItems.Add(dr("HN"))
                Else
                    lvw.SubItems.Add("-")
                End If
                ' CID, NAME and LNAME pass through Decode. If it throws, the cell shows an error
                ' label and the report field is left empty, so one bad row does not stop the whole
                ' list.
                If Not IsDBNull(dr("CID")) Then

                    Try
                        lvw.SubItems.Add(Decode(dr("CID")))
                        tmpCID = Decode(dr("CID"))
                    Catch ex As Exception
                        lvw.SubItems.Add("ข้อมูลผิดพลาด")
                        tmpCID = ""
                    End Try
                Else
                    lvw.SubItems.Add("-")
                    tmpCID = ""
                End If

                Dim txtPrename As String = ""

                ' SELECT_NAME_PRENAME turns the PRENAME code into text, which is written directly
                ' before the first name with no space.
                If Not IsDBNull(dr("PRENAME")) Then
                    txtPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If

                Try
                    lvw.SubItems.Add(txtPrename & Decode(dr("NAME")) & " " & Decode(dr("LNAME")))
                    tmpFullname = txtPrename & Decode(dr("NAME")) & " " & Decode(dr("LNAME"))
                Catch ex As Exception
                    lvw.SubItems.Add("ข้อมูลผิดพลาด")
                    tmpFullname = ""
                End Try

                If IsDBNull(dr("BIRTH")) Then
                    lvw.SubItems.Add("")
                    tmpBirth = ""
                Else
                    ' BIRTH is yyyyMMdd; 543 is added to the year before parsing with the current
                    ' culture, the same shift used for the other stored dates.
                    Dim strBirth As String = (CDbl(dr("BIRTH").ToString.Substring(0, 4)) + 543) & dr("BIRTH").ToString.Substring(4, 4)
                    Dim vBirth As DateTime = DateTime.ParseExact(strBirth, "yyyyMMdd", CultureInfo.CurrentCulture)

                    ' Only a birth date that passes CheckDate in dd/MM/yyyy form gets a date and
                    ' an age; otherwise both cells are blank.
                    If CheckDate(vBirth.ToString("dd/MM/yyyy")) Then
                        Dim birth As DateTime = DateTime.ParseExact(strBirth, "yyyyMMdd", CultureInfo.CurrentCulture)
                        Dim vYear As Integer = 0
                        Dim vMonth As Integer = 0
                        Dim vDate As Integer = 0
                        Dim vListAge As String = Nothing

                        ' The elapsed time becomes a DateTime counted from 1 January of year 1, so
                        ' each part is one less than the matching field. For example, 400 elapsed
                        ' days give 5 February of year 2, which is 1 year, 1 month and 4 days.
                        ' Only the whole years are displayed and reported.
                        If birth < DateTime.Now() Then
                            Dim diff As TimeSpan = DateTime.Now() - birth
                            Dim result = New DateTime(diff.Ticks)
                            vYear = result.Year - 1   ' -1 because we start at year 1 not year 0.
                            vMonth = result.Month - 1 ' -1 because we start at month 1 not month 0.
                            vDate = result.Day - 1    ' -1 because we start at Day 1 not Day 0.

                            vListAge = vYear.ToString + " ปี " + vMonth.ToString + " เดือน " + vDate.ToString + " วัน "   ' ex of expected result: 54 Years, 5 Months, 8 Days

                            tmpAge = vYear.ToString

                        Else
                            ' A birth date later than now gives '-' as the age.
                            vListAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                            tmpAge = "-"
                        End If

                        lvw.SubItems.Add(DateTime.ParseExact(strBirth, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        lvw.SubItems.Add(tmpAge)
                        ' FIELD7 receives the age in years through tmpBirth, not the birth date.
                        tmpBirth = tmpAge
                    Else
                        lvw.SubItems.Add("")
                        lvw.SubItems.Add("")
                        tmpBirth = ""
                    End If

                End If

                ' Houses in village '00' show the village name. Other houses show หมู่ with the
                ' number stripped of leading zeros. Without HOUSE the cell reads ไม่บันทึก and the
                ' report address is empty.
                If Not IsDBNull(dr("HOUSE")) Then
                    If dr("VILLAGE") = "00" Then
                        lvw.SubItems.Add(dr("HOUSE") & " " & dr("VILLANAME"))
                        tmpArea = dr("HOUSE") & " หมู่ " & dr("VILLANAME")
                    Else
                        lvw.SubItems.Add(dr("HOUSE") & " หมู่ " & CInt(dr("VILLAGE")).ToString("0"))
                        tmpArea = dr("HOUSE") & " หมู่ " & CInt(dr("VILLAGE")).ToString("0")
                    End If
                Else
                    lvw.SubItems.Add("ไม่บันทึก")
                    tmpArea = ""
                End If

                ' No TESTRESULT means the person has no matched assessment row, so the cell marks
                ' them as not yet surveyed.
                If Not IsDBNull(dr("TESTRESULT")) Then
                    lvw.SubItems.Add(dr("TESTRESULT"))
                Else
                    lvw.SubItems.Add("ยังไม่สำรวจ")
                End If

                If Not IsDBNull(dr("DEPENDENT")) Then
                    lvw.SubItems.Add(dr("DEPENDENT"))
                Else
                    lvw.SubItems.Add("")
                End If

                ' DATE_SERV uses the same yyyyMMdd plus 543 conversion and is shown as day, short
                ' month and year.
                If Not IsDBNull(dr("DATE_SERV")) Then
                    lvw.SubItems.Add(DateTime.ParseExact((CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))

                    tmpDate = DateTime.ParseExact((CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Else
                    lvw.SubItems.Add("")
                    tmpDate = ""
                End If

                ' The stripe is applied first, then the DEPENDENT colour overrides it: group 1
                ' yellow-green, 2 yellow, 3 light pink. Rows without a group keep the stripe.
                If lvw.Index Mod 2 = 0 Then
                    lvw.BackColor = Color.MintCream
                End If

                If Not IsDBNull(dr("DEPENDENT")) Then
                    If dr("DEPENDENT") = "1" Then
                        lvw.BackColor = Color.YellowGreen
                    ElseIf dr("DEPENDENT") = "2" Then
                        lvw.BackColor = Color.Yellow
                    ElseIf dr("DEPENDENT") = "3" Then
                        lvw.BackColor = Color.LightPink
                    End If
                End If


                ' FIELD1 puts the unit name and the processed date range on two lines, and FIELD3
                ' holds the report title. FIELD6 is the PID, and FIELD2 is the raw HN.
                ndr("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Me.Label4.Text & " ถึงวันที่ " & Me.Label5.Text
                ndr("FIELD2") = dr("HN")
                ndr("FIELD4") = tmpFullname
                ndr("FIELD5") = tmpCID
                ndr("FIELD6") = dr("PID")

                ndr("FIELD7") = tmpBirth
                ndr("FIELD8") = tmpArea
                ndr("FIELD9") = dr("TESTRESULT")
                ndr("FIELD10") = dr("DEPENDENT")

                ndr("FIELD11") = tmpDate
                ndr("FIELD3") = "รายชื่อผู้สูงอายุแยกตามกลุ่มศักยภาพ"

                dt.Rows.Add(ndr)
            Next
            Me.ListView2.EndUpdate()
            dsRpt.Tables.Add(dt)


        Catch ex As Exception
            ' The message ends with the PID last stored in tmpHN. That is the row being processed
            ' when the error occurred, unless that row had no PID.
            MessageBox.Show(ex.Message & tmpHN, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Shows the per-village report from the table DisplayData left in dsRpt2; the button is
    ''' enabled only after ShowData has found rows.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click

        Dim frmRpt As New frmReportView

        Dim reportPath As String
        Dim RParams As New ReportParameter("RateId")

        ' The rdlc file is loaded from a Reports folder next to the executable.
        reportPath = Application.StartupPath & "\Reports\rptElderyADL.rdlc"
        frmRpt.ReportViewer1.LocalReport.ReportPath = reportPath

        frmRpt.ReportViewer1.LocalReport.DataSources.Clear()

        ' The data source name must equal the dataset name defined inside the rdlc, or the report
        ' cannot bind its data. Both print handlers use the same name and the same shared
        ' instance.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt2.Tables(0)

        frmRpt.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is '1', the report is set up but not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frmRpt.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Shows the name-list report from dsRpt, which DisplayData2 fills, using the same binding
    ''' steps as the per-village print.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click


        Dim frmRpt As New frmReportView

        Dim reportPath As String
        Dim RParams As New ReportParameter("RateId")

        reportPath = Application.StartupPath & "\Reports\rptElderyADLName.rdlc"
        frmRpt.ReportViewer1.LocalReport.ReportPath = reportPath

        frmRpt.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)

        frmRpt.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
        Else
            frmRpt.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Opens frmElderyADL_GIS modally; nothing from this form is passed to it.
    ''' </summary>
    Private Sub cmdGIS_Click(sender As Object, e As EventArgs) Handles cmdGIS.Click

        Dim frmRpt As New frmElderyADL_GIS

        frmRpt.ShowDialog()


    End Sub
End Class
