' Builds a per-village summary and a per-person list of screening results (weight, height, BMI,
' waist, blood pressure and blood sugar), and passes both to RDLC reports. Both lists leave out
' people whose chronic record matches I1 or E10–E14, and the summary counts only people aged 15 or
' over. Pressing process first rewrites the NCD_OLD flag, then ShowData counts flagged rows per
' village, and DisplayData fills ListView1 and the dsRpt2 table. ShowData2 lists flagged people,
' narrowed by village and by a BMI or waist band, and DisplayData2 fills ListView2 and dsRpt. The
' print buttons stay disabled until the table they read has been built.
Imports Microsoft.Reporting.WinForms
Public Class frmNCDscreenHWW
    ''' <summary>
    ''' Holds the last village summary from ShowData; Load and ShowData2 declare their own local ds,
    ''' which hides this field.
    ''' </summary>
    Dim ds As DataSet
    ''' <summary>
    ''' Holds the one-table per-person list built by DisplayData2; cmdPrintReport2 reads its
    ''' Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the one-table per-village summary built by DisplayData; cmdPrintReport1 and
    ''' cmdPrintReport3 read its Tables(0).
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' One ReportDataSource is shared by all three print handlers and renamed and rebound on each
    ''' click. It is typed As Object, so its Name and value members are resolved late.
    ''' </summary>
    Private CurrentReportDataSource As Object = New ReportDataSource

    ''' <summary>
    ''' Sets up the controls. Secondary actions start disabled because the report tables do not
    ''' exist yet. The village combo is filled and both list views get their column layouts.
    ''' </summary>
    Private Sub frmNCDscreenHWW_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' ShowData enables these after a successful summary, and ShowData2 enables
        ' cmdPrintReport2.
        cmdShow2.Enabled = False
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        cmdPrintReport3.Enabled = False

        ' Index 0 of cboShow means no BMI or waist filter, both in ShowData2's WHERE clause and in
        ' DisplayData2's report title.
        cboShow.SelectedIndex = 0


        ' The first half of the UNION keeps numbered villages and keys them as tambon id plus
        ' village number. The second half keeps village '00' rows and keys them as tambon id plus
        ' VILLANAME. ShowData2 tells the two key forms apart by length. In MySQL, VILLANAME+0
        ' casts the name to a number, so the order is numeric and not textual.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        ' With no rows the combo stays unbound, so a later cboVillage.SelectedValue in ShowData2
        ' would be Nothing.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        With ListView1
            ' The width-0 TAMBON and VILLAGE columns hold the grouping keys on each row without
            ' showing them. The visible columns start at index 2.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            ' The order of these columns must match the order of the SubItems.Add calls in
            ' DisplayData, including the summary row.
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 120, HorizontalAlignment.Right)
            .Columns.Add("คัดกรอง", 120, HorizontalAlignment.Right)
            .Columns.Add("%คัดกรอง", 120, HorizontalAlignment.Right)
            .Columns.Add("BMI < 18.5", 120, HorizontalAlignment.Right)
            .Columns.Add("BMI 18.5-22.9", 120, HorizontalAlignment.Right)
            .Columns.Add("BMI 23-24.9", 120, HorizontalAlignment.Right)
            .Columns.Add("BMI 25-29.9", 120, HorizontalAlignment.Right)
            .Columns.Add("BMI >= 30 ", 120, HorizontalAlignment.Right)
            .Columns.Add("ชายรอบเอวปกติ", 120, HorizontalAlignment.Right)
            .Columns.Add("ชายรอบเอวผิดปกติ", 120, HorizontalAlignment.Right)
            .Columns.Add("หญิงรอบเอวปกติ", 120, HorizontalAlignment.Right)
            .Columns.Add("หญิงรอบเอวผิดปกติ", 120, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' ROWID and DATE_SERV are width 0, so they carry raw values for each row while the
            ' readable screening date is shown in its own column.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            ' The order must match the SubItems.Add sequence in DisplayData2. Each branch there
            ' adds exactly one subitem (two for birth date/age, screening date, and height/BMI),
            ' so the cells stay aligned.
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่คัดกรอง", 100, HorizontalAlignment.Center)
            .Columns.Add("น้ำหนัก", 80, HorizontalAlignment.Center)
            .Columns.Add("ส่วนสูง", 80, HorizontalAlignment.Center)
            .Columns.Add("BMI", 100, HorizontalAlignment.Center)
            .Columns.Add("เส้นรอบเอว", 80, HorizontalAlignment.Center)
            .Columns.Add("BP 1", 80, HorizontalAlignment.Center)
            .Columns.Add("BP 2", 80, HorizontalAlignment.Center)
            .Columns.Add("ระดับหน้ำตาล", 100, HorizontalAlignment.Center)
            .Columns.Add("วิธีตรวจ", 100, HorizontalAlignment.Center)
            .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left)
            .Columns.Add("สถานบริการ", 250, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
    End Sub

    ''' <summary>
    ''' The order matters: ShowData counts only rows with NCD_OLD = '1', so the flags must be
    ''' rebuilt for the current date range before the query runs.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        Call UpdateNCD_OLD()
        Call ShowData()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Rebuilds the NCD_OLD flag on m_ncdscreen. Judging by the shape of the calls, the arguments
    ''' are table, SET expression and condition.
    ''' </summary>
    Private Sub UpdateNCD_OLD()
        ' Clears every existing '1' flag, so a screening flagged under an earlier date range does
        ' not stay counted.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen", " NCD_OLD = '0' ", " NCD_OLD = '1' ")

        ' Flags only each PID's most recent screening, found through MAX(DATE_SERV) per PID, and
        ' only when that latest date falls inside the picker range. An earlier in-range screening
        ' is not flagged if the person also has a later one. The date is converted by subtracting
        ' 543 from the picker's year: a picker value formatted as 25670115 gives "2567" - 543 =
        ' 2024, then & "0115", which yields 20240115.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen A INNER JOIN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_ncdscreen  GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)", "NCD_OLD = '1'", "  (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")

    End Sub
    ''' <summary>
    ''' Runs the village summary query for the current NCD_OLD flags and the end date, then hands
    ''' the rows to DisplayData and sets the button states.
    ''' </summary>
    Private Sub ShowData()
        Dim YearAge18 As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)

        Dim STP As String = ""

        Dim AF As String = ""
        Dim sAF2 As String = ""
        Dim sAF3 As String = ""

        ' These labels are copied into FIELD2 of both report tables, so they must be set before
        ' DisplayData or DisplayData2 runs.
        Label4.Text = DateTimePicker1.Value.ToString("d MMMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMMM yyyy")

        ' Groups people by hospital, tambon and village, and counts distinct PIDs in each CASE
        ' bucket. Every bucket requires age >= 15 on the end date. Age is year(end) - year(BIRTH),
        ' minus 1 when the end's month-day sorts before the birth month-day. For example, end
        ' 20240115 and BIRTH 19900620 give 2024 - 1990 = 34, and '00-01-15' < '00-06-20' subtracts
        ' 1, giving 33. TAGET1 counts all such people, and the NCD, BMI and waist buckets also
        ' need NCD_OLD = '1'. The LEFT JOIN keeps people with no screening in the target counts.
        ' Only DISCHARGE '9', TYPEAREA 1/3/5 and rows with a non-empty village are included.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE _
        ("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON," & _
        "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) THEN A.PID END)) AS TAGET1," & _
        "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND SEX = '1' THEN A.PID END)) AS TAGET_MALE," & _
        "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND SEX = '2' THEN A.PID END)) AS TAGET_FEMALE," & _
        "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' THEN A.PID END))  AS NCD1," & _
        "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' AND SEX = '1' THEN A.PID END))  AS NCD_MALE," & _
        "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' AND SEX = '2' THEN A.PID END))  AS NCD_FEMALE," & _
        "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' AND FORMAT(WEIGHT/((HEIGHT/100)*(HEIGHT/100)),2)  < 18 THEN A.PID END))  AS BMI1," & _
        "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' AND (FORMAT(WEIGHT/((HEIGHT/100)*(HEIGHT/100)),2)  >= 18  AND FORMAT(WEIGHT/((HEIGHT/100)*(HEIGHT/100)),2) < 22.9 ) THEN A.PID END))  AS BMI2," & _
        "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' AND (FORMAT(WEIGHT/((HEIGHT/100)*(HEIGHT/100)),2)  >= 23  AND FORMAT(WEIGHT/((HEIGHT/100)*(HEIGHT/100)),2) < 24.9 ) THEN A.PID END))  AS BMI3," & _
        "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' AND (FORMAT(WEIGHT/((HEIGHT/100)*(HEIGHT/100)),2)  >= 25  AND FORMAT(WEIGHT/((HEIGHT/100)*(HEIGHT/100)),2) < 29.9 ) THEN A.PID END))  AS BMI4," & _
        "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' AND (FORMAT(WEIGHT/((HEIGHT/100)*(HEIGHT/100)),2)  >= 30 ) THEN A.PID END))  AS BMI5," & _
        "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' AND SEX = '1' AND WAIST_CM + 0 <= 90 THEN A.PID END))  AS WAIST11," & _
        "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' AND SEX = '1' AND WAIST_CM + 0 > 90 THEN A.PID END))  AS WAIST12," & _
        "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' AND SEX = '2' AND WAIST_CM + 0 <= 80 THEN A.PID END))  AS WAIST21," & _
        "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' AND SEX = '2' AND WAIST_CM + 0 > 80 THEN A.PID END))  AS WAIST22" _
        , "m_person A LEFT JOIN m_ncdscreen B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) LEFT JOIN m_chronic D ON(A.PID = D.PID)", _
        "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') AND ((D.CHRONIC NOT LIKE '%I1%' AND D.CHRONIC NOT LIKE '%E10%' AND D.CHRONIC NOT LIKE '%E11%' AND D.CHRONIC NOT LIKE '%E12%' AND D.CHRONIC NOT LIKE '%E13%' AND D.CHRONIC NOT LIKE '%E14%') OR D.CHRONIC IS NULL) GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 " _
        )

        ' An empty result disables cmdPrintReport2 as well, and clears ListView1. ListView2 and
        ' dsRpt keep whatever they held before.
        If ds.Tables(0).Rows.Count > 0 Then

            cmdShow2.Enabled = True
            cmdPrintReport1.Enabled = True
            cmdPrintReport3.Enabled = True

            Call DisplayData(ds)

        Else
            cmdShow2.Enabled = False
            cmdPrintReport1.Enabled = False
            cmdPrintReport2.Enabled = False
            cmdPrintReport3.Enabled = False
            ListView1.Items.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Turns each summary row into a ListView1 line and a matching FIELD1..FIELD20 row in a fresh
    ''' table, then adds a totals line. The table becomes dsRpt2.Tables(0) for reports 1 and 3.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim dtArray() As String = Nothing

        ' Every report column is a string, so the counts are stored as their text form. FIELD6 and
        ' FIELD16 are never assigned and stay DBNull.
        Dim c1, c2, c3, c4, C5, c6, c7, c8, c9, c10, c11, c12, c13, c14, c15, c16, c17, c18, c19, c20 As DataColumn
        Dim dr, drowTmp As DataRow
        Dim dt As DataTable
        Dim Lvi As ListViewItem

        ' j and IP1 add up TAGET1 and NCD1 across villages, and the BMI and W counters add up the
        ' matching buckets for the totals line.
        Dim j As Integer = 0
        Dim IP1 As Integer = 0
        Dim BMI1 As Integer = 0
        Dim BMI2 As Integer = 0
        Dim BMI3 As Integer = 0
        Dim BMI4 As Integer = 0
        Dim BMI5 As Integer = 0
        Dim W11 As Integer = 0
        Dim W12 As Integer = 0
        Dim W21 As Integer = 0
        Dim W22 As Integer = 0

        Dim vVill As String = ""
        dt = New DataTable
        dt.Clear()
        c1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        c2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        c3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        c4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        C5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        c6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        c7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        c8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        c9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        c10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        c11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        c12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        c13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        c14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        c15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        c16 = New DataColumn("FIELD16", Type.GetType("System.String"))
        c17 = New DataColumn("FIELD17", Type.GetType("System.String"))
        c18 = New DataColumn("FIELD18", Type.GetType("System.String"))
        c19 = New DataColumn("FIELD19", Type.GetType("System.String"))
        c20 = New DataColumn("FIELD20", Type.GetType("System.String"))

        dt.Columns.Add(c1)
        dt.Columns.Add(c2)
        dt.Columns.Add(c3)
        dt.Columns.Add(c4)
        dt.Columns.Add(C5)
        dt.Columns.Add(c6)
        dt.Columns.Add(c7)
        dt.Columns.Add(c8)
        dt.Columns.Add(c9)
        dt.Columns.Add(c10)
        dt.Columns.Add(c11)
        dt.Columns.Add(c12)
        dt.Columns.Add(c13)
        dt.Columns.Add(c14)
        dt.Columns.Add(c15)
        dt.Columns.Add(c16)
        dt.Columns.Add(c17)
        dt.Columns.Add(c18)
        dt.Columns.Add(c19)
        dt.Columns.Add(c20)

        Try
            ListView1.Items.Clear()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                drowTmp = ds.Tables(0).Rows.Item(i)
                ' Clearing here removes the table from an earlier run, so after the loop
                ' dsRpt2.Tables(0) is the table built in this call.
                dsRpt2.Tables.Clear()
                dr = dt.NewRow()

                ' The hidden TAMBON value is the six-character province, ampur and tambon code
                ' built in ShowData's CONCAT.
                Lvi = ListView1.Items.Add(drowTmp.Item("TAMBON"))

                Lvi.SubItems.Add(drowTmp.Item("VILLAGE"))

                ' "000000" marks homes outside the local area; they get a fixed label instead of a
                ' tambon name lookup.
                If drowTmp.Item("TAMBON") <> "000000" Then
                    ' Village "00" rows are named by VILLANAME. Otherwise the village number is
                    ' shown without its leading zero: "03" goes through CInt to 3 and prints as
                    ' "3".
                    If drowTmp.Item("VILLAGE") = "00" Then
                        vVill = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(drowTmp.Item("TAMBON")) & " " & drowTmp.Item("VILLANAME")
                        Lvi.SubItems.Add(vVill)
                    Else
                        vVill = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(drowTmp.Item("TAMBON")) & " หมู่ " & CInt(drowTmp.Item("VILLAGE")).ToString("0")
                        Lvi.SubItems.Add(vVill)
                    End If
                Else
                    vVill = "นอกเขตฯ"
                    Lvi.SubItems.Add(vVill)
                End If

                Lvi.SubItems.Add(CInt(drowTmp.Item("TAGET1")).ToString("#,##0"))
                Lvi.SubItems.Add(CInt(drowTmp.Item("NCD1")).ToString("#,##0"))
                ' Coverage percent for the village, NCD1 * 100 / TAGET1. For example, 45 screened
                ' out of 120 targets gives 37.50.
                Lvi.SubItems.Add(CDbl(drowTmp.Item("NCD1") * 100 / drowTmp.Item("TAGET1")).ToString("#0.00"))

                Lvi.SubItems.Add(CInt(drowTmp.Item("BMI1")).ToString("#,##0"))
                Lvi.SubItems.Add(CInt(drowTmp.Item("BMI2")).ToString("#,##0"))
                Lvi.SubItems.Add(CInt(drowTmp.Item("BMI3")).ToString("#,##0"))
                Lvi.SubItems.Add(CInt(drowTmp.Item("BMI4")).ToString("#,##0"))
                Lvi.SubItems.Add(CInt(drowTmp.Item("BMI5")).ToString("#,##0"))

                Lvi.SubItems.Add(CInt(drowTmp.Item("WAIST11")).ToString("#,##0"))
                Lvi.SubItems.Add(CInt(drowTmp.Item("WAIST12")).ToString("#,##0"))
                Lvi.SubItems.Add(CInt(drowTmp.Item("WAIST21")).ToString("#,##0"))
                Lvi.SubItems.Add(CInt(drowTmp.Item("WAIST22")).ToString("#,##0"))


                ' Even-indexed lines get a tint. Indexes start at 0, so the first, third and later
                ' lines are shaded.
                If Lvi.Index Mod 2 = 0 Then
                    Lvi.BackColor = Color.MintCream
                End If

                ' The totals rely on late binding to convert each count to Integer as it is added.
                j += drowTmp.Item("TAGET1")
                IP1 += drowTmp.Item("NCD1")

                BMI1 += drowTmp.Item("BMI1")
                BMI2 += drowTmp.Item("BMI2")
                BMI3 += drowTmp.Item("BMI3")
                BMI4 += drowTmp.Item("BMI4")
                BMI5 += drowTmp.Item("BMI5")

                W11 += drowTmp.Item("WAIST11")
                W12 += drowTmp.Item("WAIST12")
                W21 += drowTmp.Item("WAIST21")
                W22 += drowTmp.Item("WAIST22")


                ' vHname is not set in this class. The header repeats on every row so the report
                ' can read it from any row.
                dr.Item("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                dr.Item("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text

                ' vVill is the same village label shown in ListView1, so the report and the screen
                ' match.
                dr.Item("FIELD3") = vVill
                dr.Item("FIELD4") = drowTmp.Item("TAGET1")
                dr.Item("FIELD5") = drowTmp.Item("NCD1")

                dr.Item("FIELD7") = drowTmp.Item("BMI1")
                dr.Item("FIELD8") = drowTmp.Item("BMI2")
                dr.Item("FIELD9") = drowTmp.Item("BMI3")
                dr.Item("FIELD10") = drowTmp.Item("BMI4")
                dr.Item("FIELD11") = drowTmp.Item("BMI5")

                dr.Item("FIELD12") = drowTmp.Item("WAIST11")
                dr.Item("FIELD13") = drowTmp.Item("WAIST12")
                dr.Item("FIELD14") = drowTmp.Item("WAIST21")
                dr.Item("FIELD15") = drowTmp.Item("WAIST22")

                ' The sex split of screened and target counts is stored only in the report table;
                ' ListView1 does not show it.
                dr.Item("FIELD17") = drowTmp.Item("NCD_MALE")
                dr.Item("FIELD18") = drowTmp.Item("NCD_FEMALE")
                dr.Item("FIELD19") = drowTmp.Item("TAGET_MALE")
                dr.Item("FIELD20") = drowTmp.Item("TAGET_FEMALE")

                dt.Rows.Add(dr)

            Next
            ' Added only after the loop finishes. An exception inside the loop skips this line and
            ' leaves dsRpt2 with no tables.
            dsRpt2.Tables.Add(dt)
            ' ============== Summary ================
            Lvi = ListView1.Items.Add("")
            Lvi.SubItems.Add("")
            ' The totals line has blank hidden key cells, so it can be told apart from village
            ' lines.
            Lvi.SubItems.Add("รวม")
            Lvi.SubItems.Add(j.ToString("#,##0"))
            Lvi.SubItems.Add(IP1.ToString("#,##0"))
            ' Overall coverage is the sum of NCD1 over the sum of TAGET1, not an average of the
            ' village percentages.
            Lvi.SubItems.Add(((IP1 * 100) / j).ToString("#0.00"))

            Lvi.SubItems.Add(BMI1.ToString("#,##0"))
            Lvi.SubItems.Add(BMI2.ToString("#,##0"))
            Lvi.SubItems.Add(BMI3.ToString("#,##0"))
            Lvi.SubItems.Add(BMI4.ToString("#,##0"))
            Lvi.SubItems.Add(BMI5.ToString("#,##0"))

            Lvi.SubItems.Add(W11.ToString("#,##0"))
            Lvi.SubItems.Add(W12.ToString("#,##0"))
            Lvi.SubItems.Add(W21.ToString("#,##0"))
            Lvi.SubItems.Add(W22.ToString("#,##0"))


        Catch ex As Exception
            ' One message covers any failure while building rows; the lines added before the
            ' failure stay in ListView1.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
        Call Me.ShowData2()
    End Sub
    ''' <summary>
    ''' Lists the people flagged NCD_OLD = '1' under the village and band filters, fills ListView2
    ''' through DisplayData2, and shows the row count. It does not rebuild the flags, so it reflects
    ''' the last process run.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim YY As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)

        Dim AF As String = ""

        Dim sAF1 As String = ""
        Dim sAF2 As String = ""
        Dim sAF3 As String = ""

        ' When the village filter is on, a combo value longer than 4 characters is matched against
        ' tambon plus VILLANAME. Otherwise it is matched against tambon plus VILLAGE, the two key
        ' forms built in Load's UNION.
        If chkVill.Checked = True Then
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                AF = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & cboVillage.SelectedValue & "'"
                sAF3 = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & cboVillage.SelectedValue & "'"
            Else
                AF = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'"
                sAF3 = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'"
            End If
        Else
            AF = ""
            sAF3 = ""
        End If

        ' Indexes 1 to 5 use the same BMI bands as the BMI1..BMI5 buckets in ShowData, and 6 to 9
        ' use the waist buckets (male 90 cm, female 80 cm). So each filtered list lines up with
        ' one summary column.
        If cboShow.SelectedIndex = 0 Then
            sAF2 = ""
        ElseIf cboShow.SelectedIndex = 1 Then
            sAF2 = "AND FORMAT(WEIGHT/((HEIGHT/100)*(HEIGHT/100)),2)  < 18 "
        ElseIf cboShow.SelectedIndex = 2 Then
            sAF2 = "AND (FORMAT(WEIGHT/((HEIGHT/100)*(HEIGHT/100)),2)  >= 18  AND FORMAT(WEIGHT/((HEIGHT/100)*(HEIGHT/100)),2) < 22.9 )"
        ElseIf cboShow.SelectedIndex = 3 Then
            sAF2 = "AND (FORMAT(WEIGHT/((HEIGHT/100)*(HEIGHT/100)),2)  >= 23  AND FORMAT(WEIGHT/((HEIGHT/100)*(HEIGHT/100)),2) < 24.9 ) "
        ElseIf cboShow.SelectedIndex = 4 Then
            sAF2 = "AND (FORMAT(WEIGHT/((HEIGHT/100)*(HEIGHT/100)),2)  >= 25  AND FORMAT(WEIGHT/((HEIGHT/100)*(HEIGHT/100)),2) < 29.9 )  "
        ElseIf cboShow.SelectedIndex = 5 Then
            sAF2 = "AND (FORMAT(WEIGHT/((HEIGHT/100)*(HEIGHT/100)),2)  >= 30 ) "

        ElseIf cboShow.SelectedIndex = 6 Then
            sAF2 = "AND SEX = '1' AND WAIST_CM <= 90 "
        ElseIf cboShow.SelectedIndex = 7 Then
            sAF2 = "AND SEX = '1' AND WAIST_CM > 90  "
        ElseIf cboShow.SelectedIndex = 8 Then
            sAF2 = "AND SEX = '2' AND WAIST_CM <= 80  "
        ElseIf cboShow.SelectedIndex = 9 Then
            sAF2 = "AND SEX = '2' AND WAIST_CM > 80  "

        End If


        ' GROUP BY PID keeps one line per person even when the chronic join returns several rows.
        ' Rows are sorted by village, then numerically by house (HOUSE+0), then by name.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE _
        ("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,B.D_UPDATE,B.CODE_ID,B.STATUS_AF AS STATUS_AF_X,A.STATUS_AF AS STATUS_A,TYPEAREA,C.HOUSE,C.VILLAGE,C.VILLANAME" _
        , "m_person A LEFT JOIN m_ncdscreen B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) LEFT JOIN m_chronic D ON(A.PID = D.PID)", _
        "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') " & sAF1 & " AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')   " & AF & sAF2 & " AND ((D.CHRONIC NOT LIKE '%I1%' AND D.CHRONIC NOT LIKE '%E10%' AND D.CHRONIC NOT LIKE '%E11%' AND D.CHRONIC NOT LIKE '%E12%' AND D.CHRONIC NOT LIKE '%E13%' AND D.CHRONIC NOT LIKE '%E14%') OR D.CHRONIC IS NULL) AND NCD_OLD = '1' GROUP BY PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME " _
        )

        ' Label17 shows the number of people returned, and cmdPrintReport2 is enabled only when
        ' there is at least one.
        If ds.Tables(0).Rows.Count > 0 Then
            Call Me.DisplayData2(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Builds one ListView2 line and one report row for each person. Missing values show the fixed
    ''' "not recorded" text, and decode or arithmetic failures show the fixed error text. The report
    ''' table becomes dsRpt.Tables(0) for cmdPrintReport2.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim dtArray() As String = Nothing

        Dim c1, c2, c3, c4, C5, c6, c7, c8, c9, c10, c11, c12, c13, c14, c15, c16 As DataColumn
        Dim dr, drowTmp As DataRow
        Dim dt As DataTable
        Dim LVi As ListViewItem
        Dim vName As String = ""
        Dim vAge As String
        Dim vAge2 As String = ""
        Dim vBMI As String
        Dim vAddr As String
        Dim vWaist As String
        Dim vScDate As String
        Dim vPrename As String = ""
        dt = New DataTable
        dt.Clear()
        c1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        c2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        c3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        c4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        C5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        c6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        c7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        c8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        c9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        c10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        c11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        c12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        c13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        c14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        c15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        c16 = New DataColumn("FIELD16", Type.GetType("System.String"))

        dt.Columns.Add(c1)
        dt.Columns.Add(c2)
        dt.Columns.Add(c3)
        dt.Columns.Add(c4)
        dt.Columns.Add(C5)
        dt.Columns.Add(c6)
        dt.Columns.Add(c7)
        dt.Columns.Add(c8)
        dt.Columns.Add(c9)
        dt.Columns.Add(c10)
        dt.Columns.Add(c11)
        dt.Columns.Add(c12)
        dt.Columns.Add(c13)
        dt.Columns.Add(c14)
        dt.Columns.Add(c15)
        dt.Columns.Add(c16)
        vName = ""
        vWaist = ""
        vBMI = ""
        vAddr = ""
        vScDate = ""
        vAge = ""

        Try
            ListView2.Items.Clear()
            ' BeginUpdate stops ListView2 from redrawing for each added line. EndUpdate sits
            ' inside the Try, so an exception in the loop leaves redrawing suspended.
            Me.ListView2.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                drowTmp = ds.Tables(0).Rows.Item(i)
                ' Clearing here removes the table from the previous run before this call adds its
                ' own.
                dsRpt.Tables.Clear()
                dr = dt.NewRow()
                If Not IsDBNull(drowTmp.Item("ROWID")) Then
                    LVi = Me.ListView2.Items.Add(drowTmp.Item("ROWID"))
                Else
                    LVi = Me.ListView2.Items.Add("")
                End If

                If Not IsDBNull(drowTmp.Item("PID")) Then
                    LVi.SubItems.Add(drowTmp.Item("PID"))
                Else
                    LVi.SubItems.Add("-")

                End If


                If Not IsDBNull(drowTmp.Item("HN")) Then
                    LVi.SubItems.Add(drowTmp.Item("HN"))
                Else
                    LVi.SubItems.Add("-")

                End If

                If Not IsDBNull(drowTmp.Item("CID")) Then
                    Try
                        ' CID, NAME and LNAME are stored encoded and shown through
                        ' ModEnCrypt.Decode. The decoded CID is also kept in vAge, which goes to
                        ' FIELD5.
                        LVi.SubItems.Add(ModEnCrypt.Decode(drowTmp.Item("CID")))
                        vAge = ModEnCrypt.Decode(drowTmp.Item("CID"))
                    Catch el As Exception
                        LVi.SubItems.Add("ข้อมูลผิดพลาด")
                        vAge = ""
                    End Try
                Else
                    LVi.SubItems.Add("-")

                End If


                If Not IsDBNull(drowTmp.Item("PRENAME")) Then
                    ' The prename code is turned into its text by a lookup and put in front of the
                    ' decoded name.
                    vPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(drowTmp.Item("PRENAME"))
                End If

                Try
                    LVi.SubItems.Add(vPrename & ModEnCrypt.Decode(drowTmp.Item("NAME")) & " " & ModEnCrypt.Decode(drowTmp.Item("LNAME")))
                    vName = vPrename & ModEnCrypt.Decode(drowTmp.Item("NAME")) & " " & ModEnCrypt.Decode(drowTmp.Item("LNAME"))
                Catch ex As Exception
                    LVi.SubItems.Add("ข้อมูลผิดพลาด")
                    vName = ""
                End Try

                If IsDBNull(drowTmp.Item("BIRTH")) Then
                    LVi.SubItems.Add("")
                Else
                    ' BIRTH is stored as yyyyMMdd with a Gregorian year. The "+" adds 543 to the
                    ' year number, so "2000" becomes 2543, and & appends "0620", giving 25430620.
                    ' The ParseExact calls below use CurrentCulture and so expect that year form.
                    Dim bDay As String = drowTmp.Item("BIRTH").ToString.Substring(0, 4) + 543 & drowTmp.Item("BIRTH").ToString.Substring(4, 4)


                    Dim dsd1 As DateTime = DateTime.ParseExact(bDay, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                    ' The same date is rendered as dd/MM/yyyy and checked by ModEnCrypt.CheckDate.
                    ' When the check fails, both the birth date and age cells are blank.
                    If ModEnCrypt.CheckDate(dsd1.ToString("dd/MM/yyyy")) = True Then

                        Dim birthday As DateTime = DateTime.ParseExact(bDay, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                        Dim Years As Integer = 0
                        Dim Months As Integer = 0
                        Dim Days As Integer = 0
                        Dim strAge As String = Nothing

                        If CDate(birthday) < Date.Now Then

                            ' The age is read from a DateTime built from the elapsed ticks. That
                            ' DateTime counts from 1 January of year 1, so 1 is subtracted from
                            ' each part. For example, 400 days elapsed gives 0002-02-05, which
                            ' reads as 1 year 1 month 4 days.
                            Dim span As TimeSpan = System.DateTime.Now - birthday
                            Dim date1 As DateTime = New DateTime(span.Ticks)

                            Years = date1.Year - 1
                            Months = date1.Month - 1
                            Days = date1.Day - 1
                            strAge = Years.ToString & " ปี " & Months.ToString & " เดือน " & Days.ToString & " วัน "
                            ' vAge2 keeps only the whole years; FIELD7 of the report shows it.
                            vAge2 = Years.ToString
                        Else
                            strAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                            vAge2 = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If

                        LVi.SubItems.Add(DateTime.ParseExact(bDay, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        LVi.SubItems.Add(strAge)
                    Else
                        LVi.SubItems.Add("")
                        LVi.SubItems.Add("")
                    End If

                End If

                If Not IsDBNull(drowTmp.Item("HOUSE")) Then
                    ' Like the village label in DisplayData: village "00" uses VILLANAME, and
                    ' other villages show the number without its leading zero.
                    If drowTmp.Item("VILLAGE") = "00" Then
                        LVi.SubItems.Add(drowTmp.Item("HOUSE") & " " & drowTmp.Item("VILLANAME"))
                        vAddr = drowTmp.Item("HOUSE") & " หมู่ " & drowTmp.Item("VILLANAME")
                    Else
                        LVi.SubItems.Add(drowTmp.Item("HOUSE") & " หมู่ " & CInt(drowTmp.Item("VILLAGE")).ToString("0"))
                        vAddr = drowTmp.Item("HOUSE") & " หมู่ " & CInt(drowTmp.Item("VILLAGE")).ToString("0")
                    End If
                Else
                    LVi.SubItems.Add("ไม่บันทึก")
                    vAddr = ""
                End If

                If Not IsDBNull(drowTmp.Item("DATE_SERV")) Then
                    ' The raw yyyyMMdd value goes into the hidden DATE_SERV column, and the next
                    ' cell shows it with the year raised by 543, in the same way as the birth
                    ' date.
                    LVi.SubItems.Add(drowTmp.Item("DATE_SERV"))
                    LVi.SubItems.Add(DateTime.ParseExact(drowTmp.Item("DATE_SERV").ToString.Substring(0, 4) + 543 & drowTmp.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    vScDate = DateTime.ParseExact(drowTmp.Item("DATE_SERV").ToString.Substring(0, 4) + 543 & drowTmp.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Else
                    LVi.SubItems.Add("")
                    LVi.SubItems.Add("")
                End If


                If Not IsDBNull(drowTmp.Item("WEIGHT")) Then
                    LVi.SubItems.Add(drowTmp.Item("WEIGHT"))
                Else
                    LVi.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(drowTmp.Item("HEIGHT")) Then
                    LVi.SubItems.Add(drowTmp.Item("HEIGHT"))
                    Try
                        Dim bmi1 As Double
                        ' The BMI is computed from the shown weight and height, so it can differ
                        ' slightly from the rounded FORMAT(...,2) value the SQL used to choose the
                        ' band. A null WEIGHT or a zero HEIGHT goes to the Catch.
                        bmi1 = drowTmp.Item("WEIGHT") / ((drowTmp.Item("HEIGHT") / 100) * (drowTmp.Item("HEIGHT") / 100))
                        vBMI = bmi1.ToString("0.00")
                        LVi.SubItems.Add(vBMI)
                    Catch es As Exception
                        LVi.SubItems.Add("ข้อมูลผิดพลาด")
                    End Try
                Else
                    LVi.SubItems.Add("ไม่บันทึก")
                    LVi.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(drowTmp.Item("WAIST_CM")) Then
                    LVi.SubItems.Add(drowTmp.Item("WAIST_CM"))
                Else
                    LVi.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(drowTmp.Item("SBP_1")) And Not IsDBNull(drowTmp.Item("DBP_1")) Then
                    LVi.SubItems.Add(drowTmp.Item("SBP_1") & "/" & drowTmp.Item("DBP_1"))
                Else
                    LVi.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(drowTmp.Item("SBP_2")) And Not IsDBNull(drowTmp.Item("DBP_2")) Then
                    LVi.SubItems.Add(drowTmp.Item("SBP_2") & "/" & drowTmp.Item("DBP_2"))
                Else
                    LVi.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(drowTmp.Item("BSLEVEL")) Then
                    LVi.SubItems.Add(drowTmp.Item("BSLEVEL"))
                Else
                    LVi.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(drowTmp.Item("BSTEST")) Then
                    ' BSTEST codes 1 to 4 map to the test abbreviations; any other non-null code
                    ' shows an empty cell.
                    If drowTmp.Item("BSTEST") = "1" Then
                        LVi.SubItems.Add("FPG")
                    ElseIf drowTmp.Item("BSTEST") = "2" Then
                        LVi.SubItems.Add("PG")
                    ElseIf drowTmp.Item("BSTEST") = "3" Then
                        LVi.SubItems.Add("CFPG")
                    ElseIf drowTmp.Item("BSTEST") = "4" Then
                        LVi.SubItems.Add("CPG")
                    Else
                        LVi.SubItems.Add("")
                    End If
                Else
                    LVi.SubItems.Add("ไม่บันทึก")
                End If


                If Not IsDBNull(drowTmp.Item("PROVIDER")) Then
                    ' The provider and screening place codes are turned into names by a database
                    ' lookup for each row. The place is shown as code : name.
                    LVi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(drowTmp.Item("PROVIDER")))
                Else
                    LVi.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(drowTmp.Item("SCREENPLACE")) Then
                    LVi.SubItems.Add(drowTmp.Item("SCREENPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(drowTmp.Item("SCREENPLACE")))
                Else
                    LVi.SubItems.Add("ไม่บันทึก")
                End If

                If LVi.Index Mod 2 = 0 Then
                    LVi.BackColor = Color.MintCream
                End If

                ' A screening date outside the picker range tints the line pink and overrides the
                ' alternating tint. The query does not filter on DATE_SERV. Both sides are 8-digit
                ' yyyyMMdd text, so comparing them as strings gives the same order as comparing
                ' the dates.
                If Not IsDBNull(drowTmp.Item("DATE_SERV")) Then
                    If drowTmp.Item("DATE_SERV") < DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) Or drowTmp.Item("DATE_SERV") > DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) Then
                        LVi.BackColor = Color.LightPink
                    End If
                End If

                dr.Item("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                dr.Item("FIELD2") = "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text

                ' FIELD3 is a running number starting at 1, in the order of the query's sort.
                dr.Item("FIELD3") = (i + 1).ToString
                dr.Item("FIELD4") = vName
                dr.Item("FIELD5") = vAge

                dr.Item("FIELD6") = drowTmp.Item("PID")
                dr.Item("FIELD7") = vAge2
                dr.Item("FIELD8") = vAddr
                dr.Item("FIELD9") = vScDate
                ' The two blood-pressure readings are combined into one text, for example
                ' 120/80,118/76. Null parts are left empty.
                dr.Item("FIELD10") = drowTmp.Item("SBP_1") & "/" & drowTmp.Item("DBP_1") & "," & drowTmp.Item("SBP_2") & "/" & drowTmp.Item("DBP_2")
                dr.Item("FIELD11") = drowTmp.Item("BSLEVEL")
                dr.Item("FIELD12") = vBMI

                dr.Item("FIELD13") = drowTmp.Item("WAIST_CM")
                dr.Item("FIELD15") = drowTmp.Item("WEIGHT")
                dr.Item("FIELD16") = drowTmp.Item("HEIGHT")

                ' The report title is chosen by the same cboShow index that chose the SQL filter
                ' in ShowData2, so the title describes the rows listed.
                If cboShow.SelectedIndex = 0 Then
                    dr.Item("FIELD14") = "รายชื่อผู้ได้รับคัดกรองความเสี่ยงเบาหวานและความดันฯ"
                ElseIf cboShow.SelectedIndex = 1 Then
                    dr.Item("FIELD14") = "รายชื่อผู้ได้รับคัดกรองความเสี่ยงเบาหวานและความดันฯ ที่มีดัชนีมวลกาย (BMI) น้อยกว่า 18.5"
                ElseIf cboShow.SelectedIndex = 2 Then
                    dr.Item("FIELD14") = "รายชื่อผู้ได้รับคัดกรองความเสี่ยงเบาหวานและความดันฯ ที่มีดัชนีมวลกาย (BMI) 18.5-22.9"
                ElseIf cboShow.SelectedIndex = 3 Then
                    dr.Item("FIELD14") = "รายชื่อผู้ได้รับคัดกรองความเสี่ยงเบาหวานและความดันฯ ที่มีดัชนีมวลกาย (BMI) 23-24.9"
                ElseIf cboShow.SelectedIndex = 4 Then
                    dr.Item("FIELD14") = "รายชื่อผู้ได้รับคัดกรองความเสี่ยงเบาหวานและความดันฯ ที่มีดัชนีมวลกาย (BMI) 25-29.9"
                ElseIf cboShow.SelectedIndex = 5 Then
                    dr.Item("FIELD14") = "รายชื่อผู้ได้รับคัดกรองความเสี่ยงเบาหวานและความดันฯ ที่มีดัชนีมวลกาย (BMI) ตั้งแต่ 30 ขึ้นไป"
                ElseIf cboShow.SelectedIndex = 6 Then
                    dr.Item("FIELD14") = "รายชื่อผู้ได้รับคัดกรองความเสี่ยงเบาหวานและความดันฯ เพศชายที่มีเส้นรอบเอวปกติ (น้อยกว่า 90 ซ.ม.)"
                ElseIf cboShow.SelectedIndex = 7 Then
                    dr.Item("FIELD14") = "รายชื่อผู้ได้รับคัดกรองความเสี่ยงเบาหวานและความดันฯ เพศชายที่มีเส้นรอบเอวผิดปกติ (มากกว่า 90 ซ.ม.)"
                ElseIf cboShow.SelectedIndex = 8 Then
                    dr.Item("FIELD14") = "รายชื่อผู้ได้รับคัดกรองความเสี่ยงเบาหวานและความดันฯ เพศหญิงที่มีเส้นรอบเอวปกติ (น้อยกว่า 80 ซ.ม.)"
                ElseIf cboShow.SelectedIndex = 9 Then
                    dr.Item("FIELD14") = "รายชื่อผู้ได้รับคัดกรองความเสี่ยงเบาหวานและความดันฯ เพศหญิงที่มีเส้นรอบเอวผิดปกติ (มากกว่า 80 ซ.ม.)"
                End If

                dt.Rows.Add(dr)

            Next

            Me.ListView2.EndUpdate()
            ' Added only when the whole loop succeeds; otherwise dsRpt stays without a table.
            dsRpt.Tables.Add(dt)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Shows the village summary (dsRpt2) in rptNCDBMI.rdlc, loaded from the Reports folder under
    ''' the startup path.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim frmName As New frmReportView
        ' Not passed to the report.
        Dim NCD_ = New ReportParameter("RateId")

        frmName.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNCDBMI.rdlc"

        With frmName.ReportViewer1
            .LocalReport.DataSources.Clear()
            ' "DataSet20F" is the data source name the RDLC file looks up, so all three reports
            ' use it with their own table.
            CurrentReportDataSource.Name = "DataSet20F"
            CurrentReportDataSource.value = dsRpt2.Tables(0)

            .LocalReport.DataSources.Add(CurrentReportDataSource)
        End With

        ' When ClsLicense.strForTest is "1", the viewer is set up but not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frmName.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Shows the person list (dsRpt) in rptNcdTarget.rdlc. The button is enabled only after
    ''' ShowData2 returns rows.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim frmName As New frmReportView
        Dim NCD_ = New ReportParameter("RateId")

        frmName.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNcdTarget.rdlc"

        With frmName.ReportViewer1
            .LocalReport.DataSources.Clear()
            CurrentReportDataSource.Name = "DataSet20F"
            ' dsRpt.Tables(0) exists only if DisplayData2 finished its loop. Otherwise this line
            ' throws.
            CurrentReportDataSource.value = dsRpt.Tables(0)

            .LocalReport.DataSources.Add(CurrentReportDataSource)
        End With

        If ClsLicense.strForTest = "1" Then
        Else
            frmName.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Handles cmdPrintReport3 despite its name, and shows the village summary (dsRpt2) in
    ''' rptNCDWRIAST.rdlc.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport3.Click
        Dim frmName As New frmReportView
        Dim NCD_ = New ReportParameter("RateId")

        frmName.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNCDWRIAST.rdlc"

        With frmName.ReportViewer1
            .LocalReport.DataSources.Clear()
            CurrentReportDataSource.Name = "DataSet20F"
            ' Reads the same table as cmdPrintReport1, so both reports always show the same
            ' summary run.
            CurrentReportDataSource.value = dsRpt2.Tables(0)

            .LocalReport.DataSources.Add(CurrentReportDataSource)
        End With

        ' The same test switch as the other print handlers skips the dialog.
        If ClsLicense.strForTest = "1" Then
        Else
            frmName.ShowDialog()
        End If
    End Sub
End Class
