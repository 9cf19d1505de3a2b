' A Windows form that counts, for each village, the people aged 15 or over and how many of them
' have a screening row in a chosen date range. It splits that count by the SMOKE, ALCOHOL,
' DMFAMILY and HTFAMILY answer codes, then lists the people with screening rows and passes either
' view to a local report. The Process button first rewrites the NCD_OLD flag in m_ncdscreen so
' that each person's latest screening row inside the range carries '1'. ShowData then aggregates
' the flagged rows per village, and DisplayData fills ListView1 and the summary report table in
' dsRpt2. The list button is enabled only after that summary returns rows; it runs ShowData2 and
' DisplayData2, which list the flagged persons in ListView2 and fill dsRpt. The two print buttons
' pass dsRpt2 or dsRpt to frmReportView through the shared CurrentReportDataSource, so each print
' must follow the step that fills its data set.
Imports Microsoft.Reporting.WinForms
Public Class frnNCDSCREENverbal

    ''' <summary>
    ''' Holds the per-village result of ShowData. The Load handler and ShowData2 each declare their
    ''' own local ds, which hides this field inside those methods, so only ShowData writes it.
    ''' </summary>
    Dim ds As DataSet
    ''' <summary>
    ''' Report data for the person list. DisplayData2 empties it and adds its newly built table, and
    ''' cmdPrintReport2 reads Tables(0) from it.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Report data for the village summary. DisplayData empties it and adds its newly built table,
    ''' and cmdPrintReport1 reads Tables(0) from it.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' One report data source shared by both print handlers and declared without a type, so it is
    ''' an Object reached by late binding. Each handler resets its Name and Value before adding it
    ''' to a new viewer.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource
    ''' <summary>
    ''' Range bounds in yyyyMMdd text after the year shift, written and read only by UpdateNCD_OLD.
    ''' </summary>
    Dim tmpDate2 As String = ""
    Dim tmpDate1 As String = ""

    ''' <summary>
    ''' Sets the starting button state so that summary, list and printing happen in order, binds the
    ''' village picker, and lays out the columns that DisplayData and DisplayData2 fill by position.
    ''' </summary>
    Private Sub frnNCDSCREENverbal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The list and both print buttons start disabled. ShowData and ShowData2 enable them only
        ' when their queries return rows, which guarantees the report tables exist before
        ' printing.
        cmdShow2.Enabled = False
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False

        ' Index 0 of cboShow means no answer filter in ShowData2 and the unfiltered title in
        ' DisplayData2. Both methods test fixed indexes, so the item order of this combo must stay
        ' in step with them.
        cboShow.SelectedIndex = 0

        ' The union builds one entry per village. When VILLAGE is not '00', the key TV is
        ' TAMBOL_ID followed by VILLAGE and the text is VILLAGE then TAMBOL_NAME. For '00' rows
        ' VILLANAME takes VILLAGE's place in both. VILLANAME+0 makes MySQL sort that part as a
        ' number, so '10' comes after '9'. ShowData2 tells the two key shapes apart by their
        ' length.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        ' With no rows the combo is left unbound, so it has no SelectedValue.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        ' The first two columns have width 0, so the tambon and village codes that DisplayData
        ' writes there are kept but hidden. DisplayData adds exactly one value per column, 22 in
        ' all, in this order, so adding or moving a column here needs the same change there.
        With ListView1
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 120, HorizontalAlignment.Right)
            .Columns.Add("คัดกรอง", 120, HorizontalAlignment.Right)
            .Columns.Add("%คัดกรอง", 120, HorizontalAlignment.Right)
            .Columns.Add("ไม่สูบบุหรั้", 120, HorizontalAlignment.Right)
            .Columns.Add("สูบนานๆครั้ง", 120, HorizontalAlignment.Right)
            .Columns.Add("สูบเป็นครั้งคราว", 120, HorizontalAlignment.Right)
            .Columns.Add("สูบประจำ", 120, HorizontalAlignment.Right)
            .Columns.Add("ไม่ทราบ", 120, HorizontalAlignment.Right)
            .Columns.Add("ไม่ดื่มฯ", 120, HorizontalAlignment.Right)
            .Columns.Add("ดื่มนานๆครั้ง", 120, HorizontalAlignment.Right)
            .Columns.Add("ดื่มครั้งคราว", 120, HorizontalAlignment.Right)
            .Columns.Add("ดื่มประจำ", 120, HorizontalAlignment.Right)
            .Columns.Add("ไม่ทราบ", 120, HorizontalAlignment.Right)
            .Columns.Add("ญาติ : มีเบาหวาน", 120, HorizontalAlignment.Right)
            .Columns.Add("ญาติ : ไม่มีเบาหวาน", 120, HorizontalAlignment.Right)
            .Columns.Add("ญาติ : ไม่ทราบ", 120, HorizontalAlignment.Right)
            .Columns.Add("ญาติ : มีเความดัน", 120, HorizontalAlignment.Right)
            .Columns.Add("ญาติ : ไม่มีเความดัน", 120, HorizontalAlignment.Right)
            .Columns.Add("ญาติ : ไม่ทราบ", 120, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' ROWID and DATE_SERV are zero-width columns holding raw values. DisplayData2 adds 24
        ' values per person in this column order, and every branch there adds the same number of
        ' cells, so later values stay under the right headers.
        With ListView2
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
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
            .Columns.Add("ระดับน้ำตาล", 100, HorizontalAlignment.Center)
            .Columns.Add("วิธีตรวจ", 100, HorizontalAlignment.Center)
            .Columns.Add("บุหรี่", 100, HorizontalAlignment.Center)
            .Columns.Add("แอลกอฮอร์", 100, HorizontalAlignment.Center)
            .Columns.Add("ญาติเบาหวาน", 100, HorizontalAlignment.Center)
            .Columns.Add("ญาติความดันฯ", 100, HorizontalAlignment.Center)
            .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left)
            .Columns.Add("สถานบริการ", 250, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
    End Sub

    ''' <summary>
    ''' UpdateNCD_OLD must run before ShowData, because every summary count except the target reads
    ''' the NCD_OLD flag that the update recomputes for the current pickers. ShowData2 also depends
    ''' on that flag, so the person list reflects the range of the last Process run.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        ' The wait cursor lasts only while this handler blocks the UI thread through both database
        ' steps, and it is put back afterwards.
        Cursor.Current = Cursors.WaitCursor
        UpdateNCD_OLD()
        ShowData()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Marks one screening row per person for the chosen range. The flag is cleared everywhere
    ''' first and then set again, so only the latest in-range row of each person ends up marked.
    ''' </summary>
    Private Sub UpdateNCD_OLD()
        ' Formats the picker value as yyyyMMdd, subtracts 543 from its first four digits and
        ' appends the MMdd part again. Because & binds more loosely than -, the subtraction
        ' happens before the join. Example: 25660131 gives 2566 - 543 = 2023, so tmpDate1 becomes
        ' '20230131', the form compared with DATE_SERV below.
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        ' Sets NCD_OLD back to '0' on every m_ncdscreen row that currently has '1', so rows
        ' flagged by an earlier range no longer count.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen", " NCD_OLD = '0' ", " NCD_OLD = '1' ")
        ' The derived table C finds, for each PID, the latest DATE_SERV inside the range among
        ' rows whose STATUS_AF is not '8'. Joining back on PID and DATE_SERV flags those rows with
        ' '1'. A person with two rows on that same latest date gets both flagged, and a person
        ' with no row in range gets none. The extra condition repeats the range on A, building the
        ' bounds inline with the same year shift as tmpDate1 and tmpDate2.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen A INNER JOIN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_ncdscreen WHERE STATUS_AF <> '8' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & " ) GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)", "NCD_OLD = '1'", "  (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")
    End Sub

    ''' <summary>
    ''' Builds the per-village summary for the current pickers and age filter and passes it to
    ''' DisplayData. When nothing comes back it clears ListView1 and disables the later buttons.
    ''' </summary>
    Private Sub ShowData()
        Dim tmpDate_Now As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        Dim tmpAge1 As String = ""
        Dim tmpAge2 As String = ""
        Dim tmpSql_age As String = ""

        ' These labels also serve as the date-range text in the report headers built by
        ' DisplayData and DisplayData2, so they must be set before either runs.
        Label4.Text = DateTimePicker1.Value.ToString("d MMMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMMM yyyy")

        tmpAge1 = txtAge1.Value.ToString()
        tmpAge2 = txtAge2.Value.ToString()

        ' Age in whole years is the year difference minus 1 when the month and day of the
        ' reference date come before the birthday. Example: reference 20231231 and BIRTH 19800615
        ' give 2023 - 1980 - 0 = 43. The lower bound is tested at the end date and the exclusive
        ' upper bound at the start date, so with 35 and 60 a person passes if 35 or older by the
        ' end and still under 60 at the start.
        If chkAge.Checked = True Then
            tmpSql_age = " AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " AND  (DATE_FORMAT(" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) < " & tmpAge2 & ")  "
        End If

        ' Every count is COUNT(DISTINCT PID) over a CASE, so a person counts at most once per
        ' column even when the joins repeat them. TAGET1 counts everyone aged 15 or more at the
        ' end date, using the same age formula as the filter. NCD1 and each answer column also
        ' require NCD_OLD = '1'. The answer columns use codes 1, 2, 3, 4, 9 for SMOKE and ALCOHOL
        ' and 1, 2, 9 for DMFAMILY and HTFAMILY. The WHERE keeps persons whose CHRONIC text
        ' matches none of the listed patterns or who have no chronic row, and GROUP BY gives one
        ' row per hospital, tambon and village.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) THEN A.PID END)) AS TAGET1," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND SEX = '1' THEN A.PID END)) AS TAGET_MALE," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND SEX = '2' THEN A.PID END)) AS TAGET_FEMALE," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' THEN A.PID END))  AS NCD1," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' AND SEX = '1' THEN A.PID END))  AS NCD_MALE," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' AND SEX = '2' THEN A.PID END))  AS NCD_FEMALE," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' AND SMOKE = '1' THEN A.PID END))  AS SMOKE1," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' AND SMOKE = '2' THEN A.PID END))  AS SMOKE2," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' AND SMOKE = '3' THEN A.PID END))  AS SMOKE3," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' AND SMOKE = '4' THEN A.PID END))  AS SMOKE4," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' AND SMOKE = '9' THEN A.PID END))  AS SMOKE9," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' AND ALCOHOL = '1' THEN A.PID END))  AS ALCOHOL1," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' AND ALCOHOL = '2' THEN A.PID END))  AS ALCOHOL2," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' AND ALCOHOL = '3' THEN A.PID END))  AS ALCOHOL3," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' AND ALCOHOL = '4' THEN A.PID END))  AS ALCOHOL4," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' AND ALCOHOL = '9' THEN A.PID END))  AS ALCOHOL9," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' AND DMFAMILY = '1' THEN A.PID END))  AS DFAMILY1," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' AND DMFAMILY = '2' THEN A.PID END))  AS DFAMILY2," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' AND DMFAMILY = '9' THEN A.PID END))  AS DFAMILY9," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' AND HTFAMILY = '1' THEN A.PID END))  AS HFAMILY1," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' AND HTFAMILY = '2' THEN A.PID END))  AS HFAMILY2," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15) AND NCD_OLD = '1' AND HTFAMILY = '9' THEN A.PID END))  AS HFAMILY9", "m_person A LEFT JOIN m_ncdscreen B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) LEFT JOIN m_chronic D ON(A.PID = D.PID)", "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') AND ((D.CHRONIC NOT LIKE '%I1%' AND D.CHRONIC NOT LIKE '%E10%' AND D.CHRONIC NOT LIKE '%E11%' AND D.CHRONIC NOT LIKE '%E12%' AND D.CHRONIC NOT LIKE '%E13%' AND D.CHRONIC NOT LIKE '%E14%') OR D.CHRONIC IS NULL) " & tmpSql_age & " GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")

        ' Rows found enable the person list and the summary print. The person-list print keeps its
        ' state until ShowData2 runs. With no rows, all three buttons are disabled and ListView1
        ' is emptied.
        If ds.Tables(0).Rows.Count > 0 Then
            cmdShow2.Enabled = True
            cmdPrintReport1.Enabled = True
            DisplayData(ds)
        Else
            cmdShow2.Enabled = False
            cmdPrintReport1.Enabled = False
            cmdPrintReport2.Enabled = False
            ListView1.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Writes one ListView1 line per village with its counts and screening percentage, then adds a
    ''' final total line. It also fills a string table for the summary report, which goes into
    ''' dsRpt2 once the loop ends.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim arrData() As String = Nothing
        Dim TAGET1, NCD1, SMOKE1, SMOKE2, SMOKE3, SMOKE4, SMOKE9 As System.Data.DataColumn
        Dim TAGET2, NCD2, SMOKE5, SMOKE6, SMOKE7, SMOKE8 As System.Data.DataColumn
        Dim TAGET3, NCD3, SMOKE10, SMOKE11, SMOKE12, SMOKE13, SMOKE14 As System.Data.DataColumn
        Dim DFAMILY1, DFAMILY2, DFAMILY9, HFAMILY1, HFAMILY2, HFAMILY9 As System.Data.DataColumn
        Dim COL27, COL28, COL29, COL30 As System.Data.DataColumn
        Dim ROWS1, ROWS2 As DataRow
        Dim TABLE2 As DataTable
        Dim li As ListViewItem

        ' Running totals summed across all villages for the final total line.
        Dim Tamboll_1 As Integer = 0
        Dim NCD1_1 As Integer = 0
        Dim SMOKE1_1 As Integer = 0
        Dim SMOKE2_1 As Integer = 0
        Dim SMOKE3_1 As Integer = 0
        Dim SMOKE4_1 As Integer = 0
        Dim SMOKE9_1 As Integer = 0
        Dim ALCOHOL1_1 As Integer = 0
        Dim ALCOHOL2_1 As Integer = 0
        Dim ALCOHOL3_1 As Integer = 0
        Dim ALCOHOL4_1 As Integer = 0
        Dim ALCOHOL9_1 As Integer = 0
        Dim DFAMILY1_1 As Integer = 0
        Dim DFAMILY2_1 As Integer = 0
        Dim DFAMILY9_1 As Integer = 0
        Dim HFAMILY1_1 As Integer = 0
        Dim HFAMILY2_1 As Integer = 0
        Dim HFAMILY9_1 As Integer = 0

        Dim Tamboll_2 As Integer = 0
        Dim NCD1_2 As Integer = 0
        Dim SMOKE1_2 As Integer = 0
        Dim SMOKE2_2 As Integer = 0
        Dim SMOKE3_2 As Integer = 0
        Dim SMOKE4_2 As Integer = 0
        Dim SMOKE9_2 As Integer = 0
        Dim ALCOHOL1_2 As Integer = 0
        Dim ALCOHOL2_2 As Integer = 0

        Dim Village_name As String = ""
        Dim NewTable As New DataTable
        Dim Jud As String
        ' The table is newly created on each call, so each run builds its report rows from
        ' scratch.
        NewTable.Clear()

        ' Every report column is a string named FIELD1 to FIELD30, whatever the variable holding
        ' it is called. The report reads the columns by these names, and this method fills FIELD1
        ' to FIELD21.
        TAGET1 = New System.Data.DataColumn("FIELD1", System.Type.GetType("System.String"))
        NCD1 = New System.Data.DataColumn("FIELD2", System.Type.GetType("System.String"))
        SMOKE1 = New System.Data.DataColumn("FIELD3", System.Type.GetType("System.String"))
        SMOKE2 = New System.Data.DataColumn("FIELD4", System.Type.GetType("System.String"))
        SMOKE3 = New System.Data.DataColumn("FIELD5", System.Type.GetType("System.String"))
        SMOKE4 = New System.Data.DataColumn("FIELD6", System.Type.GetType("System.String"))
        SMOKE9 = New System.Data.DataColumn("FIELD7", System.Type.GetType("System.String"))
        TAGET2 = New System.Data.DataColumn("FIELD8", System.Type.GetType("System.String"))
        NCD2 = New System.Data.DataColumn("FIELD9", System.Type.GetType("System.String"))
        SMOKE5 = New System.Data.DataColumn("FIELD10", System.Type.GetType("System.String"))
        SMOKE6 = New System.Data.DataColumn("FIELD11", System.Type.GetType("System.String"))
        SMOKE7 = New System.Data.DataColumn("FIELD12", System.Type.GetType("System.String"))
        SMOKE8 = New System.Data.DataColumn("FIELD13", System.Type.GetType("System.String"))
        TAGET3 = New System.Data.DataColumn("FIELD14", System.Type.GetType("System.String"))
        NCD3 = New System.Data.DataColumn("FIELD15", System.Type.GetType("System.String"))
        SMOKE10 = New System.Data.DataColumn("FIELD16", System.Type.GetType("System.String"))
        SMOKE11 = New System.Data.DataColumn("FIELD17", System.Type.GetType("System.String"))
        SMOKE12 = New System.Data.DataColumn("FIELD18", System.Type.GetType("System.String"))
        SMOKE13 = New System.Data.DataColumn("FIELD19", System.Type.GetType("System.String"))
        SMOKE14 = New System.Data.DataColumn("FIELD20", System.Type.GetType("System.String"))
        DFAMILY1 = New System.Data.DataColumn("FIELD21", System.Type.GetType("System.String"))
        DFAMILY2 = New System.Data.DataColumn("FIELD22", System.Type.GetType("System.String"))
        DFAMILY9 = New System.Data.DataColumn("FIELD23", System.Type.GetType("System.String"))
        HFAMILY1 = New System.Data.DataColumn("FIELD24", System.Type.GetType("System.String"))
        HFAMILY2 = New System.Data.DataColumn("FIELD25", System.Type.GetType("System.String"))
        HFAMILY9 = New System.Data.DataColumn("FIELD26", System.Type.GetType("System.String"))
        COL27 = New System.Data.DataColumn("FIELD27", System.Type.GetType("System.String"))
        COL28 = New System.Data.DataColumn("FIELD28", System.Type.GetType("System.String"))
        COL29 = New System.Data.DataColumn("FIELD29", System.Type.GetType("System.String"))
        COL30 = New System.Data.DataColumn("FIELD30", System.Type.GetType("System.String"))

        NewTable.Columns.Add(TAGET1)
        NewTable.Columns.Add(NCD1)
        NewTable.Columns.Add(SMOKE1)
        NewTable.Columns.Add(SMOKE2)
        NewTable.Columns.Add(SMOKE3)
        NewTable.Columns.Add(SMOKE4)
        NewTable.Columns.Add(SMOKE9)
        NewTable.Columns.Add(TAGET2)
        NewTable.Columns.Add(NCD2)
        NewTable.Columns.Add(SMOKE5)
        NewTable.Columns.Add(SMOKE6)
        NewTable.Columns.Add(SMOKE7)
        NewTable.Columns.Add(SMOKE8)
        NewTable.Columns.Add(TAGET3)
        NewTable.Columns.Add(NCD3)
        NewTable.Columns.Add(SMOKE10)
        NewTable.Columns.Add(SMOKE11)
        NewTable.Columns.Add(SMOKE12)
        NewTable.Columns.Add(SMOKE13)
        NewTable.Columns.Add(SMOKE14)
        NewTable.Columns.Add(DFAMILY1)
        NewTable.Columns.Add(DFAMILY2)
        NewTable.Columns.Add(DFAMILY9)
        NewTable.Columns.Add(HFAMILY1)
        NewTable.Columns.Add(HFAMILY2)
        NewTable.Columns.Add(HFAMILY9)
        NewTable.Columns.Add(COL27)
        NewTable.Columns.Add(COL28)
        NewTable.Columns.Add(COL29)
        NewTable.Columns.Add(COL30)

        Try
            ' Emptied first so that repeated runs replace the previous lines instead of appending
            ' to them.
            ListView1.Items.Clear()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                ROWS1 = ds.Tables(0).Rows(i)
                ' dsRpt2 is emptied here and receives NewTable only after the loop, so it never
                ' holds an earlier run's table next to this one.
                dsRpt2.Tables.Clear()
                ROWS2 = NewTable.NewRow
                ' The tambon code becomes the item text, which sits in the first, zero-width
                ' column; the village code follows in the second hidden column.
                li = ListView1.Items.Add(ROWS1.Item("TAMBON"))
                li.SubItems.Add(ROWS1.Item("VILLAGE"))

                ' TAMBON here is CHANGWAT, AMPUR and TAMBON joined together. '000000' gets the
                ' out-of-area label. VILLAGE '00' uses the looked-up tambon name plus VILLANAME.
                ' Any other village uses the tambon name, ' หมู่ ' and the village number with
                ' leading zeros dropped, so '03' becomes '3'. The same text goes to the report
                ' row.
                If ROWS1("TAMBON") <> "000000" Then
                    If ROWS1("VILLAGE") = "00" Then
                        Village_name = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(ROWS1("TAMBON")) & " " & ROWS1("VILLANAME")
                        li.SubItems.Add(Village_name)
                    Else
                        Village_name = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(ROWS1("TAMBON")) & " หมู่ " & CInt(ROWS1("VILLAGE")).ToString("0")
                        li.SubItems.Add(Village_name)
                    End If
                Else
                    Village_name = "นอกเขตฯ"
                    li.SubItems.Add(Village_name)
                End If

                ' CInt turns each database count into an integer so the #,##0 format adds group
                ' separators.
                li.SubItems.Add(CInt(ROWS1("TAGET1")).ToString("#,##0"))
                li.SubItems.Add(CInt(ROWS1("NCD1")).ToString("#,##0"))
                ' The percentage is NCD1 * 100 / TAGET1, computed by late-bound floating-point
                ' division. Example: 45 out of 120 gives 4500 / 120 = 37.5, shown as 37.50.
                li.SubItems.Add(CDbl((ROWS1("NCD1") * 100) / ROWS1("TAGET1")).ToString("#0.00"))
                li.SubItems.Add(CInt(ROWS1("SMOKE1")).ToString("#,##0"))
                li.SubItems.Add(CInt(ROWS1("SMOKE2")).ToString("#,##0"))
                li.SubItems.Add(CInt(ROWS1("SMOKE3")).ToString("#,##0"))
                li.SubItems.Add(CInt(ROWS1("SMOKE4")).ToString("#,##0"))
                li.SubItems.Add(CInt(ROWS1("SMOKE9")).ToString("#,##0"))
                li.SubItems.Add(CInt(ROWS1("ALCOHOL1")).ToString("#,##0"))
                li.SubItems.Add(CInt(ROWS1("ALCOHOL2")).ToString("#,##0"))
                li.SubItems.Add(CInt(ROWS1("ALCOHOL3")).ToString("#,##0"))
                li.SubItems.Add(CInt(ROWS1("ALCOHOL4")).ToString("#,##0"))
                li.SubItems.Add(CInt(ROWS1("ALCOHOL9")).ToString("#,##0"))
                li.SubItems.Add(CInt(ROWS1("DFAMILY1")).ToString("#,##0"))
                li.SubItems.Add(CInt(ROWS1("DFAMILY2")).ToString("#,##0"))
                li.SubItems.Add(CInt(ROWS1("DFAMILY9")).ToString("#,##0"))
                li.SubItems.Add(CInt(ROWS1("HFAMILY1")).ToString("#,##0"))
                li.SubItems.Add(CInt(ROWS1("HFAMILY2")).ToString("#,##0"))
                li.SubItems.Add(CInt(ROWS1("HFAMILY9")).ToString("#,##0"))

                ' Lines with an even index get a tinted background, giving alternating bands.
                If (li.Index Mod 2 = 0) Then
                    li.BackColor = Color.MintCream
                End If

                ' The totals add the same converted counts that appear on each line, so the total
                ' line equals the sum of the visible village lines.
                Tamboll_1 = Tamboll_1 + CInt(ROWS1("TAGET1"))
                NCD1_1 = NCD1_1 + CInt(ROWS1("NCD1"))
                SMOKE1_1 = SMOKE1_1 + CInt(ROWS1("SMOKE1"))
                SMOKE2_1 = SMOKE2_1 + CInt(ROWS1("SMOKE2"))
                SMOKE3_1 = SMOKE3_1 + CInt(ROWS1("SMOKE3"))
                SMOKE4_1 = SMOKE4_1 + CInt(ROWS1("SMOKE4"))
                SMOKE9_1 = SMOKE9_1 + CInt(ROWS1("SMOKE9"))
                ALCOHOL1_1 = ALCOHOL1_1 + CInt(ROWS1("ALCOHOL1"))
                ALCOHOL2_1 = ALCOHOL2_1 + CInt(ROWS1("ALCOHOL2"))
                ALCOHOL3_1 = ALCOHOL3_1 + CInt(ROWS1("ALCOHOL3"))
                ALCOHOL4_1 = ALCOHOL4_1 + CInt(ROWS1("ALCOHOL4"))
                ALCOHOL9_1 = ALCOHOL9_1 + CInt(ROWS1("ALCOHOL9"))
                DFAMILY1_1 = DFAMILY1_1 + CInt(ROWS1("DFAMILY1"))
                DFAMILY2_1 = DFAMILY2_1 + CInt(ROWS1("DFAMILY2"))
                DFAMILY9_1 = DFAMILY9_1 + CInt(ROWS1("DFAMILY9"))
                HFAMILY1_1 = HFAMILY1_1 + CInt(ROWS1("HFAMILY1"))
                HFAMILY2_1 = HFAMILY2_1 + CInt(ROWS1("HFAMILY2"))
                HFAMILY9_1 = HFAMILY9_1 + CInt(ROWS1("HFAMILY9"))

                ' Jud puts the age range in front of the report subtitle only when the age filter
                ' was applied to the query.
                Jud = ""
                If chkAge.Checked = True Then
                    Jud = "กลุ่มช่วงอายุระหว่าง " & txtAge1.Value.ToString() & " ปี ถึง " & txtAge2.Value.ToString() & " ปี  "
                End If

                ' FIELD1 and FIELD2 repeat the same header on every row. FIELD1 is vHname with the
                ' text รพ.สต. replaced by the wording given, and FIELD2 is the date range taken
                ' from Label4 and Label5, which ShowData set.
                ROWS2.Item("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                ROWS2.Item("FIELD2") = Jud & "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                ROWS2.Item("FIELD3") = Village_name
                ' FIELD4 to FIELD21 take the raw counts in the same order as the ListView columns
                ' that follow the village name, except the percentage, which is not passed to the
                ' report.
                ROWS2.Item("FIELD4") = ROWS1.Item("TAGET1")
                ROWS2.Item("FIELD5") = ROWS1.Item("NCD1")
                ROWS2.Item("FIELD6") = ROWS1.Item("SMOKE1")
                ROWS2.Item("FIELD7") = ROWS1.Item("SMOKE2")
                ROWS2.Item("FIELD8") = ROWS1.Item("SMOKE3")
                ROWS2.Item("FIELD9") = ROWS1.Item("SMOKE4")
                ROWS2.Item("FIELD10") = ROWS1.Item("SMOKE9")
                ROWS2.Item("FIELD11") = ROWS1.Item("ALCOHOL1")
                ROWS2.Item("FIELD12") = ROWS1.Item("ALCOHOL2")
                ROWS2.Item("FIELD13") = ROWS1.Item("ALCOHOL3")
                ROWS2.Item("FIELD14") = ROWS1.Item("ALCOHOL4")
                ROWS2.Item("FIELD15") = ROWS1.Item("ALCOHOL9")
                ROWS2.Item("FIELD16") = ROWS1.Item("DFAMILY1")
                ROWS2.Item("FIELD17") = ROWS1.Item("DFAMILY2")
                ROWS2.Item("FIELD18") = ROWS1.Item("DFAMILY9")
                ROWS2.Item("FIELD19") = ROWS1.Item("HFAMILY1")
                ROWS2.Item("FIELD20") = ROWS1.Item("HFAMILY2")
                ROWS2.Item("FIELD21") = ROWS1.Item("HFAMILY9")
                NewTable.Rows.Add(ROWS2)
            Next
            ' Added once after the loop, so the report gets one row per village and no total row;
            ' the totals exist only in ListView1.
            dsRpt2.Tables.Add(NewTable)

            ' The total line leaves both hidden code columns empty and puts the total label in the
            ' village-name column.
            li = ListView1.Items.Add("")
            li.SubItems.Add("")
            li.SubItems.Add("รวม")
            li.SubItems.Add(Tamboll_1.ToString("#,##0"))
            li.SubItems.Add(NCD1_1.ToString("#,##0"))
            ' VB's / on two Integers is floating-point division, so a zero target total gives NaN
            ' text instead of an exception. Example: 450 of 1,200 gives 37.50.
            li.SubItems.Add(CDbl((NCD1_1 * 100) / Tamboll_1).ToString("#0.00"))
            li.SubItems.Add(SMOKE1_1.ToString("#,##0"))
            li.SubItems.Add(SMOKE2_1.ToString("#,##0"))
            li.SubItems.Add(SMOKE3_1.ToString("#,##0"))
            li.SubItems.Add(SMOKE4_1.ToString("#,##0"))
            li.SubItems.Add(SMOKE9_1.ToString("#,##0"))
            li.SubItems.Add(ALCOHOL1_1.ToString("#,##0"))
            li.SubItems.Add(ALCOHOL2_1.ToString("#,##0"))
            li.SubItems.Add(ALCOHOL3_1.ToString("#,##0"))
            li.SubItems.Add(ALCOHOL4_1.ToString("#,##0"))
            li.SubItems.Add(ALCOHOL9_1.ToString("#,##0"))
            li.SubItems.Add(DFAMILY1_1.ToString("#,##0"))
            li.SubItems.Add(DFAMILY2_1.ToString("#,##0"))
            li.SubItems.Add(DFAMILY9_1.ToString("#,##0"))
            li.SubItems.Add(HFAMILY1_1.ToString("#,##0"))
            li.SubItems.Add(HFAMILY2_1.ToString("#,##0"))
            li.SubItems.Add(HFAMILY9_1.ToString("#,##0"))


        Catch ex As Exception
            ' Any failure while converting counts or looking up names stops the loop and is shown
            ' under Error002. Lines already added stay in ListView1, and dsRpt2 holds no table for
            ' this run.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reachable only after ShowData has enabled the button, which also guarantees that Label4 and
    ''' Label5 hold the dates used in the report header.
    ''' </summary>
    Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
        ShowData2()
    End Sub

    ''' <summary>
    ''' Lists persons whose screening row carries NCD_OLD = '1', optionally narrowed to one village,
    ''' one answer code and the age range, and passes them to DisplayData2.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim Sql_Condi1, Sql_Condi2, Sql_Condi3 As String
        Dim tmpDate_Now As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        Dim Sql_Condi4, Sql_Condi5, Sql_Condi6 As String
        Dim Sql_age As String
        Dim tmpAge1 As String = ""
        Dim tmpAge2 As String = ""

        Sql_Condi1 = ""
        Sql_Condi2 = ""
        Sql_Condi3 = ""
        Sql_Condi4 = ""
        Sql_Condi5 = ""
        Sql_age = ""

        ' The village filter uses the same key shape that cboVillage was bound with. Keys longer
        ' than four characters are compared with TAMBON followed by VILLANAME. Shorter keys, such
        ' as '0103', are compared with TAMBON followed by VILLAGE.
        If chkVill.Checked = True Then
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                ' Backslashes and single quotes in the key are doubled so that MySQL reads it as
                ' one string literal.
                Sql_Condi1 = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & cboVillage.SelectedValue.ToString.Replace("\", "\\").Replace("'", "''") & "'"
                Sql_Condi3 = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & cboVillage.SelectedValue.ToString.Replace("\", "\\").Replace("'", "''") & "'"
            Else
                Sql_Condi1 = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue.ToString.Replace("\", "\\").Replace("'", "''") & "'"
                Sql_Condi3 = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue.ToString.Replace("\", "\\").Replace("'", "''") & "'"
            End If
        Else
            Sql_Condi1 = ""
            Sql_Condi3 = ""
        End If

        ' The cboShow index picks one answer code. Indexes 1 to 5 are SMOKE 1, 2, 3, 4, 9; 6 to 10
        ' are ALCOHOL in the same order; 11 to 13 are DMFAMILY 1, 2, 9; 14 to 16 are HTFAMILY 1,
        ' 2, 9. Index 0, or any index above 16, adds no filter. DisplayData2 picks the report
        ' title from the same indexes.
        If cboShow.SelectedIndex = 0 Then
            Sql_Condi2 = ""
        ElseIf cboShow.SelectedIndex = 1 Then
            Sql_Condi2 = " AND SMOKE = '1' "
        ElseIf cboShow.SelectedIndex = 2 Then
            Sql_Condi2 = " AND SMOKE = '2' "
        ElseIf cboShow.SelectedIndex = 3 Then
            Sql_Condi2 = " AND SMOKE = '3' "
        ElseIf cboShow.SelectedIndex = 4 Then
            Sql_Condi2 = " AND SMOKE = '4'  "
        ElseIf cboShow.SelectedIndex = 5 Then
            Sql_Condi2 = " AND SMOKE = '9' "
        ElseIf cboShow.SelectedIndex = 6 Then
            Sql_Condi2 = " AND ALCOHOL = '1' "
        ElseIf cboShow.SelectedIndex = 7 Then
            Sql_Condi2 = " AND ALCOHOL = '2' "
        ElseIf cboShow.SelectedIndex = 8 Then
            Sql_Condi2 = " AND ALCOHOL = '3' "
        ElseIf cboShow.SelectedIndex = 9 Then
            Sql_Condi2 = " AND ALCOHOL = '4' "
        ElseIf cboShow.SelectedIndex = 10 Then
            Sql_Condi2 = " AND ALCOHOL = '9' "
        ElseIf cboShow.SelectedIndex = 11 Then
            Sql_Condi2 = " AND DMFAMILY = '1' "
        ElseIf cboShow.SelectedIndex = 12 Then
            Sql_Condi2 = " AND DMFAMILY = '2'"
        ElseIf cboShow.SelectedIndex = 13 Then
            Sql_Condi2 = " AND DMFAMILY = '9'"
        ElseIf cboShow.SelectedIndex = 14 Then
            Sql_Condi2 = " AND HTFAMILY = '1' "
        ElseIf cboShow.SelectedIndex = 15 Then
            Sql_Condi2 = " AND HTFAMILY = '2'"
        ElseIf cboShow.SelectedIndex = 16 Then
            Sql_Condi2 = " AND HTFAMILY = '9'"
        End If

        tmpAge1 = ""
        tmpAge2 = ""

        tmpAge1 = txtAge1.Value.ToString()
        tmpAge2 = txtAge2.Value.ToString()

        ' Same age rule as in ShowData: the lower bound is checked at the end date and the
        ' exclusive upper bound at the start date.
        If chkAge.Checked = True Then
            Sql_age = " AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " AND  (DATE_FORMAT(" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) < " & tmpAge2 & ")  "
        End If

        ' Unlike the summary, this query requires neither a non-empty village nor an age of 15.
        ' Because it requires NCD_OLD = '1', persons without a flagged row drop out, so the left
        ' join to m_ncdscreen acts like an inner join. It has no date condition of its own and
        ' relies on the flag set by the last Process run. GROUP BY PID gives one row per person
        ' even if chronic rows repeat them, and HOUSE+0 sorts house numbers numerically within a
        ' village.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,PROVIDER,B.D_UPDATE,B.CODE_ID,B.STATUS_AF AS STATUS_AF_X,A.STATUS_AF AS STATUS_A,TYPEAREA,C.HOUSE,C.VILLAGE,C.VILLANAME", "m_person A LEFT JOIN m_ncdscreen B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) LEFT JOIN m_chronic D ON(A.PID = D.PID)", "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') " & Sql_Condi4 & " AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')   " & Sql_Condi1 & Sql_Condi2 & Sql_age & " AND ((D.CHRONIC NOT LIKE '%I1%' AND D.CHRONIC NOT LIKE '%E10%' AND D.CHRONIC NOT LIKE '%E11%' AND D.CHRONIC NOT LIKE '%E12%' AND D.CHRONIC NOT LIKE '%E13%' AND D.CHRONIC NOT LIKE '%E14%') OR D.CHRONIC IS NULL) AND NCD_OLD = '1' GROUP BY PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

        ' Label17 shows the row count. An empty result clears the list and disables the
        ' person-list print, so that print cannot use an earlier listing's data.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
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
    ''' Builds one ListView2 line per person: it decodes CID and names through ModEnCrypt and works
    ''' out the age text, address, BMI and answer labels. It also fills a 20-column string table for
    ''' the person report, which goes into dsRpt after the loop.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim arrData() As String = Nothing
        Dim COL1, COL2, COL3, COL4, COL5, COL6, COL7, COL8, COL9, COL10 As System.Data.DataColumn
        Dim COL11, COL12, COL13, COL14, COL15, COL16, COL17, COL18, COL19, COL20 As System.Data.DataColumn
        Dim ROWS1, ROWS2 As DataRow
        Dim li As ListViewItem

        Dim Prename As String = ""
        Dim NewTable As New DataTable
        ' The table is newly created on each call, so each listing produces its own report rows.
        NewTable.Clear()

        COL1 = New System.Data.DataColumn("FIELD1", System.Type.GetType("System.String"))
        COL2 = New System.Data.DataColumn("FIELD2", System.Type.GetType("System.String"))
        COL3 = New System.Data.DataColumn("FIELD3", System.Type.GetType("System.String"))
        COL4 = New System.Data.DataColumn("FIELD4", System.Type.GetType("System.String"))
        COL5 = New System.Data.DataColumn("FIELD5", System.Type.GetType("System.String"))
        COL6 = New System.Data.DataColumn("FIELD6", System.Type.GetType("System.String"))
        COL7 = New System.Data.DataColumn("FIELD7", System.Type.GetType("System.String"))
        COL8 = New System.Data.DataColumn("FIELD8", System.Type.GetType("System.String"))
        COL9 = New System.Data.DataColumn("FIELD9", System.Type.GetType("System.String"))
        COL10 = New System.Data.DataColumn("FIELD10", System.Type.GetType("System.String"))
        COL11 = New System.Data.DataColumn("FIELD11", System.Type.GetType("System.String"))
        COL12 = New System.Data.DataColumn("FIELD12", System.Type.GetType("System.String"))
        COL13 = New System.Data.DataColumn("FIELD13", System.Type.GetType("System.String"))
        COL14 = New System.Data.DataColumn("FIELD14", System.Type.GetType("System.String"))
        COL15 = New System.Data.DataColumn("FIELD15", System.Type.GetType("System.String"))
        COL16 = New System.Data.DataColumn("FIELD16", System.Type.GetType("System.String"))
        COL17 = New System.Data.DataColumn("FIELD17", System.Type.GetType("System.String"))
        COL18 = New System.Data.DataColumn("FIELD18", System.Type.GetType("System.String"))
        COL19 = New System.Data.DataColumn("FIELD19", System.Type.GetType("System.String"))
        COL20 = New System.Data.DataColumn("FIELD20", System.Type.GetType("System.String"))

        NewTable.Columns.Add(COL1)
        NewTable.Columns.Add(COL2)
        NewTable.Columns.Add(COL3)
        NewTable.Columns.Add(COL4)
        NewTable.Columns.Add(COL5)
        NewTable.Columns.Add(COL6)
        NewTable.Columns.Add(COL7)
        NewTable.Columns.Add(COL8)
        NewTable.Columns.Add(COL9)
        NewTable.Columns.Add(COL10)
        NewTable.Columns.Add(COL11)
        NewTable.Columns.Add(COL12)
        NewTable.Columns.Add(COL13)
        NewTable.Columns.Add(COL14)
        NewTable.Columns.Add(COL15)
        NewTable.Columns.Add(COL16)
        NewTable.Columns.Add(COL17)
        NewTable.Columns.Add(COL18)
        NewTable.Columns.Add(COL19)
        NewTable.Columns.Add(COL20)

        Dim FULLNAME As String = ""
        Dim PID_Age As String = ""
        Dim HOUSE_VILLNAME As String = ""
        Dim CIDNo As String = ""
        Dim DATE_SERV As String = ""
        Dim BMI_ As String = ""
        Dim SMOKE As String = ""
        Dim ALCOHOL As String = ""
        Dim DMFAMILY As String = ""
        Dim HTFAMILY As String = ""

        Try
            ListView2.Items.Clear()
            ' BeginUpdate stops repainting while lines are added, and EndUpdate after the loop
            ' repaints once.
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                ROWS1 = ds.Tables(0).Rows(i)
                ' dsRpt is emptied on each pass and receives NewTable only after the loop, so
                ' cmdPrintReport2 never sees an earlier listing mixed with this one.
                dsRpt.Tables.Clear()
                ROWS2 = NewTable.NewRow

                'ชื่อแถว
                If Not IsDBNull(ROWS1("ROWID")) Then
                    ' The row id goes into the first, zero-width column. A null id still adds an
                    ' empty item so the subitems that follow keep their positions.
                    li = ListView2.Items.Add(ROWS1.Item("ROWID"))
                Else
                    li = ListView2.Items.Add("")
                End If

                'PID
                If Not IsDBNull(ROWS1("PID")) Then
                    li.SubItems.Add(ROWS1.Item("PID"))
                Else
                    li.SubItems.Add("-")
                End If

                'HN
                If Not IsDBNull(ROWS1("HN")) Then
                    li.SubItems.Add(ROWS1.Item("HN"))
                Else
                    li.SubItems.Add("-")
                End If

                'CID 
                If Not IsDBNull(ROWS1("CID")) Then
                    Try
                        ' Decode can throw on badly stored text. The inner catch shows the error
                        ' label in the CID cell and sends an empty CID to the report, so the rest
                        ' of the listing continues.
                        li.SubItems.Add(ModEnCrypt.Decode(ROWS1("CID")))
                        CIDNo = ModEnCrypt.Decode(ROWS1("CID"))
                    Catch ex As Exception
                        li.SubItems.Add("ข้อมูลผิดพลาด")
                        CIDNo = ""
                    End Try
                Else
                    li.SubItems.Add("-")
                End If

                'ชื่อ สกล
                If Not IsDBNull(ROWS1("PRENAME")) Then
                    ' The title code is turned into display text by a lookup and placed directly
                    ' before the decoded first name, with no space between them.
                    Prename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(ROWS1("PRENAME"))
                End If

                Try
                    ' First and last names are decoded separately. If either decode throws, the
                    ' whole name cell shows the error label and the report gets an empty name.
                    li.SubItems.Add(Prename & ModEnCrypt.Decode(ROWS1("NAME")) & " " & ModEnCrypt.Decode(ROWS1("LNAME")))
                    FULLNAME = Prename & ModEnCrypt.Decode(ROWS1("NAME")) & " " & ModEnCrypt.Decode(ROWS1("LNAME"))
                Catch ex As Exception
                    li.SubItems.Add("ข้อมูลผิดพลาด")
                    FULLNAME = ""
                End Try

                'วันเกิด
                If IsDBNull(ROWS1("BIRTH")) Then
                    li.SubItems.Add("")
                    li.SubItems.Add("")
                Else
                    ' BIRTH is yyyyMMdd text. 543 is added to its year before parsing with the
                    ' current culture, the opposite of the shift used for query dates. The string
                    ' + number step converts the year text to a number first, and & then appends
                    ' MMdd. Example: '19800615' gives 1980 + 543 = 2523, producing '25230615'.
                    Dim tmpBirth As String = ROWS1("BIRTH").ToString.Substring(0, 4) + 543 & ROWS1("BIRTH").ToString.Substring(4, 4)
                    ' The parsed date is printed as dd/MM/yyyy and checked by
                    ' ModEnCrypt.CheckDate. If that check fails, both the birth cell and the age
                    ' cell stay blank. A value that ParseExact cannot read throws to the outer
                    ' catch.
                    If (ModEnCrypt.CheckDate(DateTime.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy"))) Then
                        Dim MyDate As DateTime = DateTime.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim Ys_, Ms_, Ds_ As Integer
                        Ys_ = 0 : Ms_ = 0 : Ds_ = 0
                        Dim strReturn As String = Nothing
                        If MyDate < DateTime.Now Then
                            ' Age comes from the elapsed TimeSpan, turned into a DateTime counted
                            ' from 1 January of year 1; Year, Month and Day each minus 1 give the
                            ' years, months and days. Example: 400 days elapsed lands on 5
                            ' February of year 2, giving 1 year, 1 month and 4 days. Month lengths
                            ' follow the calendar from year 1 onward, not from the birthday.
                            Dim tsp As TimeSpan = DateTime.Now - MyDate
                            Dim dt As DateTime = New DateTime(tsp.Ticks)
                            Ys_ = dt.Year - 1
                            Ms_ = dt.Month - 1
                            Ds_ = dt.Day - 1
                            strReturn = String.Concat(Ys_.ToString, " ปี ", Ms_.ToString, " เดือน ", Ds_.ToString, " วัน ")
                            PID_Age = Ys_.ToString
                        Else
                            strReturn = "วันเดือนปีเกิดไม่ถูกต้อง"
                            PID_Age = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        li.SubItems.Add(DateTime.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        li.SubItems.Add(strReturn)
                    Else
                        li.SubItems.Add("")
                        li.SubItems.Add("")
                    End If
                End If

                'ที่อยู่
                If Not IsDBNull(ROWS1("HOUSE")) Then
                    ' VILLAGE '00' shows the house number and VILLANAME in the list, but the
                    ' report text puts ' หมู่ ' between them. For numbered villages both places
                    ' use the village number without leading zeros, so '07' becomes '7'.
                    If ROWS1("VILLAGE") = "00" Then
                        li.SubItems.Add(ROWS1("HOUSE") & " " & ROWS1("VILLANAME"))
                        HOUSE_VILLNAME = ROWS1("HOUSE") & " หมู่ " & ROWS1("VILLANAME")
                    Else
                        li.SubItems.Add(ROWS1("HOUSE") & " หมู่ " & CInt(ROWS1("VILLAGE")).ToString("0"))
                        HOUSE_VILLNAME = ROWS1("HOUSE") & " หมู่ " & CInt(ROWS1("VILLAGE")).ToString("0")
                    End If
                Else
                    ' A missing house number shows the not-recorded label and gives the report an
                    ' empty address.
                    li.SubItems.Add("ไม่บันทึก")
                    HOUSE_VILLNAME = ""
                End If

                'วันที่ตรวจ
                If Not IsDBNull(ROWS1("DATE_SERV")) Then
                    ' The raw DATE_SERV goes into the hidden column. The visible cell and the
                    ' report text shift its year by +543 and use the current culture's d MMM yyyy
                    ' format.
                    li.SubItems.Add(ROWS1("DATE_SERV"))
                    li.SubItems.Add(DateTime.ParseExact(ROWS1("DATE_SERV").ToString.Substring(0, 4) + 543 & ROWS1("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    DATE_SERV = DateTime.ParseExact(ROWS1("DATE_SERV").ToString.Substring(0, 4) + 543 & ROWS1("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Else
                    li.SubItems.Add("")
                    li.SubItems.Add("")
                End If

                'น้ำหนัก
                If Not IsDBNull(ROWS1("WEIGHT")) Then
                    ' Weight and the measurements below show their stored values or the
                    ' not-recorded label, so every row adds one cell per column.
                    li.SubItems.Add(ROWS1("WEIGHT"))
                Else
                    li.SubItems.Add("ไม่บันทึก")
                End If

                'ส่วนสูง
                If Not IsDBNull(ROWS1("HEIGHT")) Then
                    ' Height comes with a BMI cell in both branches, which keeps the two-cell step
                    ' aligned with the Height and BMI headers.
                    li.SubItems.Add(ROWS1("HEIGHT"))
                    Try
                        ' BMI is weight divided by the square of height/100. Example: 60 and 160
                        ' give 60 / (1.6 × 1.6) = 23.4375, shown as 23.44. A null WEIGHT makes the
                        ' late-bound division throw, and the catch turns that into the error
                        ' label.
                        Dim BMI As Double = (ROWS1("WEIGHT") / ((ROWS1("HEIGHT") / 100) * (ROWS1("HEIGHT") / 100)))
                        BMI_ = BMI.ToString("0.00")
                        li.SubItems.Add(BMI_)
                    Catch ex As Exception
                        li.SubItems.Add("ข้อมูลผิดพลาด")
                    End Try
                Else
                    li.SubItems.Add("ไม่บันทึก")
                    li.SubItems.Add("ไม่บันทึก")
                End If

                'เส้นรอบเอว
                If Not IsDBNull(ROWS1("WAIST_CM")) Then
                    li.SubItems.Add(ROWS1("WAIST_CM"))
                Else
                    li.SubItems.Add("ไม่บันทึก")
                End If

                'ความดัน 1
                If Not IsDBNull(ROWS1("SBP_1")) And Not IsDBNull(ROWS1("DBP_1")) Then
                    li.SubItems.Add(ROWS1("SBP_1") & "/" & ROWS1("DBP_1"))
                Else
                    li.SubItems.Add("ไม่บันทึก")
                End If

                'ความดัน 2
                If Not IsDBNull(ROWS1("SBP_2")) And Not IsDBNull(ROWS1("DBP_2")) Then
                    li.SubItems.Add(ROWS1("SBP_2") & "/" & ROWS1("DBP_2"))
                Else
                    li.SubItems.Add("ไม่บันทึก")
                End If

                'น้ำตาล
                If Not IsDBNull(ROWS1("BSLEVEL")) Then
                    li.SubItems.Add(ROWS1("BSLEVEL"))
                Else
                    li.SubItems.Add("ไม่บันทึก")
                End If

                'BSTEST
                If Not IsDBNull(ROWS1("BSTEST")) Then
                    ' BSTEST codes 1 to 4 map to the labels FPG, PG, CFPG and CPG. Any other
                    ' non-null code gives an empty cell, and null gives the not-recorded label.
                    If ROWS1("BSTEST") = "1" Then
                        li.SubItems.Add("FPG")
                    ElseIf ROWS1("BSTEST") = "2" Then
                        li.SubItems.Add("PG")
                    ElseIf ROWS1("BSTEST") = "3" Then
                        li.SubItems.Add("CFPG")
                    ElseIf ROWS1("BSTEST") = "4" Then
                        li.SubItems.Add("CPG")
                    Else
                        li.SubItems.Add("")
                    End If
                Else
                    li.SubItems.Add("ไม่บันทึก")
                End If

                'บุหรี่
                If Not IsDBNull(ROWS1("SMOKE")) Then
                    ' SMOKE codes 1, 2, 3, 4 and 9 map to text labels and null gives an empty
                    ' cell. The label is used again in the report row.
                    If ROWS1("SMOKE") = "1" Then
                        SMOKE = "ไม่สูบ"
                    ElseIf ROWS1("SMOKE") = "2" Then
                        SMOKE = "นานๆครั้ง"
                    ElseIf ROWS1("SMOKE") = "3" Then
                        SMOKE = "ครั้งคราว"
                    ElseIf ROWS1("SMOKE") = "4" Then
                        SMOKE = "ประจำ"
                    ElseIf ROWS1("SMOKE") = "9" Then
                        SMOKE = "ไม่ทราบ"
                    End If
                Else
                    SMOKE = ""
                End If
                li.SubItems.Add(SMOKE)

                'แอลกอฮอร์
                If Not IsDBNull(ROWS1("ALCOHOL")) Then
                    ' ALCOHOL uses the same codes 1, 2, 3, 4, 9 as SMOKE, with its own labels, and
                    ' the label is used again in the report row.
                    If ROWS1("ALCOHOL") = "1" Then
                        ALCOHOL = "ไม่ดื่ม"
                    ElseIf ROWS1("ALCOHOL") = "2" Then
                        ALCOHOL = "นานๆครั้ง"
                    ElseIf ROWS1("ALCOHOL") = "3" Then
                        ALCOHOL = "ครั้งคราว"
                    ElseIf ROWS1("ALCOHOL") = "4" Then
                        ALCOHOL = "ประจำ"
                    ElseIf ROWS1("ALCOHOL") = "9" Then
                        ALCOHOL = "ไม่ทราบ"
                    End If
                Else
                    ALCOHOL = ""
                End If
                li.SubItems.Add(ALCOHOL)

                'ญาติเบาหวาน
                If Not IsDBNull(ROWS1("DMFAMILY")) Then
                    ' DMFAMILY and HTFAMILY codes 1, 2 and 9 map to yes, no and unknown labels,
                    ' and null gives an empty cell.
                    If ROWS1("DMFAMILY") = "1" Then
                        DMFAMILY = "มี"
                    ElseIf ROWS1("DMFAMILY") = "2" Then
                        DMFAMILY = "ไม่มี"
                    ElseIf ROWS1("DMFAMILY") = "9" Then
                        DMFAMILY = "ไม่ทราบ"
                    End If
                Else
                    DMFAMILY = ""
                End If
                li.SubItems.Add(DMFAMILY)

                'ญาติความดันฯ
                If Not IsDBNull(ROWS1("HTFAMILY")) Then
                    If ROWS1("HTFAMILY") = "1" Then
                        HTFAMILY = "มี"
                    ElseIf ROWS1("HTFAMILY") = "2" Then
                        HTFAMILY = "ไม่มี"
                    ElseIf ROWS1("HTFAMILY") = "9" Then
                        HTFAMILY = "ไม่ทราบ"
                    End If
                Else
                    HTFAMILY = ""
                End If
                li.SubItems.Add(HTFAMILY)

                'ผู้ให้บริการ
                If Not IsDBNull(ROWS1("PROVIDER")) Then
                    ' Provider and place codes are turned into names by one lookup call per row.
                    ' The place cell shows the code followed by the name.
                    li.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(ROWS1("PROVIDER")))
                Else
                    li.SubItems.Add("ไม่บันทึก")
                End If

                'สถานบริการ
                If Not IsDBNull(ROWS1("SCREENPLACE")) Then
                    li.SubItems.Add(ROWS1("SCREENPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(ROWS1("SCREENPLACE")))
                Else
                    li.SubItems.Add("ไม่บันทึก")
                End If

                ' Lines with an even index get the banding tint, which the date check below may
                ' override.
                If (li.Index Mod 2 = 0) Then
                    li.BackColor = Color.MintCream
                End If

                If Not IsDBNull(ROWS1("DATE_SERV")) Then
                    ' Rows whose raw DATE_SERV lies outside the current picker range, after the
                    ' same -543 year shift, turn light pink. Because listed rows all carry the
                    ' flag from the last Process run, pink rows mean that run used dates different
                    ' from the current pickers.
                    If ROWS1("DATE_SERV") < DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) Or ROWS1("DATE_SERV") > DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) Then
                        li.BackColor = Color.LightPink
                    End If
                End If

                ' Same age-range prefix as in DisplayData, added only when the age filter was
                ' applied.
                Dim Jud As String = ""
                If chkAge.Checked = True Then
                    Jud = "กลุ่มช่วงอายุระหว่าง " & txtAge1.Value.ToString() & " ปี ถึง " & txtAge2.Value.ToString() & " ปี  "
                End If

                ' The same header as in the summary report: the service-unit name from vHname and
                ' the date range from Label4 and Label5.
                ROWS2.Item("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                ROWS2.Item("FIELD2") = Jud & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                ' FIELD3 is the 1-based running number. FIELD10 joins both pressure readings as
                ' SBP_1/DBP_1,SBP_2/DBP_2. FIELD14 carries the list title chosen below.
                ROWS2.Item("FIELD3") = (i + 1).ToString
                ROWS2.Item("FIELD4") = FULLNAME
                ROWS2.Item("FIELD5") = CIDNo
                ROWS2.Item("FIELD6") = ROWS1("PID")
                ROWS2.Item("FIELD7") = PID_Age
                ROWS2.Item("FIELD8") = HOUSE_VILLNAME
                ROWS2.Item("FIELD9") = DATE_SERV
                ROWS2.Item("FIELD10") = ROWS1("SBP_1") & "/" & ROWS1("DBP_1") & "," & ROWS1("SBP_2") & "/" & ROWS1("DBP_2")
                ROWS2.Item("FIELD11") = ROWS1("BSLEVEL")
                ROWS2.Item("FIELD12") = BMI_
                ROWS2.Item("FIELD13") = ROWS1("WAIST_CM")
                ROWS2.Item("FIELD15") = ROWS1("WEIGHT")
                ROWS2.Item("FIELD16") = ROWS1("HEIGHT")
                ROWS2.Item("FIELD17") = SMOKE
                ROWS2.Item("FIELD18") = ALCOHOL
                ROWS2.Item("FIELD19") = DMFAMILY
                ROWS2.Item("FIELD20") = HTFAMILY


                ' The title follows the same cboShow indexes as the filter in ShowData2, so both
                ' must change together when items are added to or reordered in the combo.
                If cboShow.SelectedIndex = 0 Then
                    ROWS2.Item("FIELD14") = "รายชื่อผู้ได้รับคัดกรองความเสี่ยงเบาหวานและความดันฯ"
                ElseIf cboShow.SelectedIndex = 1 Then
                    ROWS2.Item("FIELD14") = "รายชื่อผู้ได้รับคัดกรองความเสี่ยงเบาหวานและความดันฯ ที่ไม่สูบบุหรี่"
                ElseIf cboShow.SelectedIndex = 2 Then
                    ROWS2.Item("FIELD14") = "รายชื่อผู้ได้รับคัดกรองความเสี่ยงเบาหวานและความดันฯ ที่สูบบุหรี่นานๆ ครั้ง"
                ElseIf cboShow.SelectedIndex = 3 Then
                    ROWS2.Item("FIELD14") = "รายชื่อผู้ได้รับคัดกรองความเสี่ยงเบาหวานและความดันฯ ที่สูบบุหรี่เป็นครั้งคราว"
                ElseIf cboShow.SelectedIndex = 4 Then
                    ROWS2.Item("FIELD14") = "รายชื่อผู้ได้รับคัดกรองความเสี่ยงเบาหวานและความดันฯ ที่สูบบุหรี่เป็นประจำ"
                ElseIf cboShow.SelectedIndex = 5 Then
                    ROWS2.Item("FIELD14") = "รายชื่อผู้ได้รับคัดกรองความเสี่ยงเบาหวานและความดันฯ ไม่ทราบว่าสูบหรือไม่"
                ElseIf cboShow.SelectedIndex = 6 Then
                    ROWS2.Item("FIELD14") = "รายชื่อผู้ได้รับคัดกรองความเสี่ยงเบาหวานและความดันฯ ที่ไม่ดื่มแอลกอฮร์"
                ElseIf cboShow.SelectedIndex = 7 Then
                    ROWS2.Item("FIELD14") = "รายชื่อผู้ได้รับคัดกรองความเสี่ยงเบาหวานและความดันฯ ที่ดื่มแอลกอฮร์นานๆ ครั้ง"
                ElseIf cboShow.SelectedIndex = 8 Then
                    ROWS2.Item("FIELD14") = "รายชื่อผู้ได้รับคัดกรองความเสี่ยงเบาหวานและความดันฯ ที่ดื่มแอลกอฮร์เป็นครั้งคราว"
                ElseIf cboShow.SelectedIndex = 9 Then
                    ROWS2.Item("FIELD14") = "รายชื่อผู้ได้รับคัดกรองความเสี่ยงเบาหวานและความดันฯ ที่ดื่มแอลกอฮร์เป็นประจำ"
                ElseIf cboShow.SelectedIndex = 10 Then
                    ROWS2.Item("FIELD14") = "รายชื่อผู้ได้รับคัดกรองความเสี่ยงเบาหวานและความดันฯ ไม่ทราบว่าดื่มแอลกอฮร์หรือไม่"
                ElseIf cboShow.SelectedIndex = 11 Then
                    ROWS2.Item("FIELD14") = "รายชื่อผู้ได้รับคัดกรองความเสี่ยงเบาหวานและความดันฯ มีญาติสายยตรงเป็นเบาหวาน"
                ElseIf cboShow.SelectedIndex = 12 Then
                    ROWS2.Item("FIELD14") = "รายชื่อผู้ได้รับคัดกรองความเสี่ยงเบาหวานและความดันฯ ไม่มีญาติสายยตรงเป็นเบาหวาน"
                ElseIf cboShow.SelectedIndex = 13 Then
                    ROWS2.Item("FIELD14") = "รายชื่อผู้ได้รับคัดกรองความเสี่ยงเบาหวานและความดันฯ ไม่ทราบว่าญาติสายยตรงเป็นเบาหวาน"
                ElseIf cboShow.SelectedIndex = 14 Then
                    ROWS2.Item("FIELD14") = "รายชื่อผู้ได้รับคัดกรองความเสี่ยงเบาหวานและความดันฯ มีญาติสายยตรงเป็นความดันฯ"
                ElseIf cboShow.SelectedIndex = 15 Then
                    ROWS2.Item("FIELD14") = "รายชื่อผู้ได้รับคัดกรองความเสี่ยงเบาหวานและความดันฯ ไม่มีญาติสายยตรงเป็นความดันฯ"
                ElseIf cboShow.SelectedIndex = 16 Then
                    ROWS2.Item("FIELD14") = "รายชื่อผู้ได้รับคัดกรองความเสี่ยงเบาหวานและความดันฯ ไม่ทราบว่าญาติสายยตรงเป็นความดันฯ"
                End If

                NewTable.Rows.Add(ROWS2)
            Next

            ListView2.EndUpdate()
            ' Added after the loop, so the report receives one row per listed person in the query
            ' order.
            dsRpt.Tables.Add(NewTable)

        Catch ex As Exception
            ' A failure not caught by the inner handlers, such as an unreadable date, stops the
            ' listing and is shown under Error002.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens rptNCDverbal.rdlc from the Reports folder under the application start path and binds
    ''' dsRpt2's table as the data source named DataSet20F. A local report resolves its data sets by
    ''' that name.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim frm As New frmReportView
        Dim Rateid As New ReportParameter("RateId")
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNCDverbal.rdlc"
        ' The viewer is new, so clearing its sources only guarantees that the shared data source
        ' is the sole one bound.
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt2.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is '1' the handler returns after setting up the viewer
        ' without showing it. Otherwise the viewer opens as a modal dialog.
        If ClsLicense.strForTest = "1" Then Exit Sub Else frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same steps as the summary print, but with rptNcdTarget2.rdlc and the person-list table that
    ''' DisplayData2 put in dsRpt.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim frm As New frmReportView
        Dim Rateid As New ReportParameter("RateId")
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNcdTarget2.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then Exit Sub Else frm.ShowDialog()
    End Sub


End Class
