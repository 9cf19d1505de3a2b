' Builds a village-level summary and a per-person list of health-behaviour survey answers from
' MySQL, shows them in two ListViews and prints each through a local RDLC report. Load fills the
' village combo and defines both ListView column sets; cmdProcess runs ShowData, whose grouped
' query DisplayData renders into ListView1 and into the report table kept in dsRpt2. cmdShow2 runs
' ShowData2, which applies the same age and sex filters plus village and answer filters, and
' DisplayData2 fills ListView2 and dsRpt. The print handlers bind those tables to frmReportView
' through the shared CurrentReportDataSource, so cmdShow2 and cmdPrintReport1 are enabled only
' after a non-empty summary, and cmdPrintReport2 only after a non-empty person list.
Imports Microsoft.Reporting.WinForms

Public Class frmPersonHealth1
    ''' <summary>
    ''' Holds the result of the last ShowData query; DisplayData gets it as a parameter rather than
    ''' reading this field.
    ''' </summary>
    Dim ds As DataSet
    ''' <summary>
    ''' Holds the per-person report table built by DisplayData2; cmdPrintReport2 reads Tables(0), so
    ''' DisplayData2 must have run with at least one row first.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the village summary table built by DisplayData and bound by cmdPrintReport1. Only
    ''' per-village rows go in; the grand-total line exists in ListView1 alone.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared without As, so it is typed Object and its Name and Value are set through late
    ''' binding. Both print handlers reuse this one instance, and each resets Name and Value before
    ''' adding it to a fresh viewer.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource

    ''' <summary>
    ''' Runs once when the form opens. It sets the buttons to their first, disabled state, binds the
    ''' village picker and creates the columns of both ListViews, whose order the two Display
    ''' methods must follow.
    ''' </summary>
    Private Sub frmPersonHealth1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Nothing has been queried yet, so every action that depends on dsRpt2 or dsRpt starts
        ' disabled; ShowData and ShowData2 turn them on.
        cmdShow2.Enabled = False
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False

        ' Index 0 makes ShowData2 list everyone who has any health record, through its
        ' IFNULL(C.PID,'') branch.
        cboShow.SelectedIndex = 0

        ' Each combo entry pairs a key TV, the tambon id followed by the village code, with a
        ' display text made of the village code and tambon name, ordered by tambon and village.
        ' Only areas that also appear in l_cat with the same province, amphur and tambon ids are
        ' offered.
        Dim Ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME", _
                                                      "l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", _
                                                      " ORDER BY A.TAMBOL_ID,A.VILLAGE")
        ' With no matching area the combo stays unbound. SelectedValue is then Nothing, and if
        ' chkVill is checked, Convert.ToString turns it into an empty string for the village
        ' filter in ShowData2.
        If Ds2.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = Ds2.Tables(0)
                .DisplayMember = "VILLNAME"
                ' TV has the same shape as CONCAT(B.TAMBON,B.VILLAGE), which ShowData2 compares it
                ' with, so the two formats must stay aligned.
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        'Header
        With ListView1
            ' Create columns for the items and subitems.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            ' TAMBON and VILLAGE have width 0. They hold the area codes that DisplayData writes as
            ' item text and first subitem, while the third column shows the readable area name.
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            ' TAGET1 and TAGET2 land in these two columns. After them come the SMOKE, ALCOHOL,
            ' EXERCISE, TAST and CAR groups with four columns each and CONDOM with five, 30
            ' columns in all, matching the subitem order in DisplayData.
            .Columns.Add("ประชากร", 120, HorizontalAlignment.Right)
            .Columns.Add("สำรวจ", 120, HorizontalAlignment.Right)

            .Columns.Add("ไม่สูบบุหรี่", 120, HorizontalAlignment.Right)
            .Columns.Add("สูบนานๆครั้ง", 120, HorizontalAlignment.Right)
            .Columns.Add("สูบประจำ", 120, HorizontalAlignment.Right)
            .Columns.Add("เคยสูบ เลิกแล้ว", 120, HorizontalAlignment.Right)

            .Columns.Add("ไม่ดื่มแอลกอฮอร์", 120, HorizontalAlignment.Right)
            .Columns.Add("ดื่มบางครั้ง", 120, HorizontalAlignment.Right)
            .Columns.Add("ดื่มประจำ", 120, HorizontalAlignment.Right)
            .Columns.Add("เคยดื่ม เลิกแล้ว", 120, HorizontalAlignment.Right)

            .Columns.Add("ไม่ออกกำลังกาย", 120, HorizontalAlignment.Right)
            .Columns.Add("< 3 ครั้ง/สัปดาห์", 120, HorizontalAlignment.Right)
            .Columns.Add("3 ครั้ง/สัปดาห์", 120, HorizontalAlignment.Right)
            .Columns.Add("> 3 ครั้ง/สัปดาห์", 120, HorizontalAlignment.Right)

            .Columns.Add("ชอบรสหวาน", 120, HorizontalAlignment.Right)
            .Columns.Add("ชอบรสเค็ม", 120, HorizontalAlignment.Right)
            .Columns.Add("ชอบรสมัน", 120, HorizontalAlignment.Right)
            .Columns.Add("ชอบรสอื่นๆ", 120, HorizontalAlignment.Right)

            .Columns.Add("ไม่ขับขี่", 120, HorizontalAlignment.Right)
            .Columns.Add("คาดเข็มขัด/สวมหมวกทุกครั้ง", 120, HorizontalAlignment.Right)
            .Columns.Add("คาดเข็มขัด/สวมหมวกบางครั้ง", 120, HorizontalAlignment.Right)
            .Columns.Add("ไม่คาดเข็มขัด/สวมหมวก", 120, HorizontalAlignment.Right)

            .Columns.Add("ไม่เพศสัมพันธ์ที่ไม่ใช่คู่ครอง", 120, HorizontalAlignment.Right)
            .Columns.Add("ไม่ใช่ถุงยาง", 120, HorizontalAlignment.Right)
            .Columns.Add("ใช้เมื่อร้องขอ", 120, HorizontalAlignment.Right)
            .Columns.Add("ใช้ทุกครั้ง", 120, HorizontalAlignment.Right)
            .Columns.Add("ไม่ตอบ", 120, HorizontalAlignment.Right)


        End With
        ' Details view is what makes the columns above appear; GridLines separates the count
        ' cells.
        With ListView1
            .View = View.Details
            .GridLines = True
        End With

        With ListView2
            ' Create columns for the items and subitems.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            ' ListView2 gets 14 columns: a zero-width first column for the item text, which
            ' DisplayData2 leaves empty, then 13 visible ones that its subitems fill in the same
            ' order.
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)

            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)

            .Columns.Add("การสูบบุหรี่", 150, HorizontalAlignment.Center)
            .Columns.Add("ดื่มแอลกอฮอร์", 150, HorizontalAlignment.Center)
            .Columns.Add("ออกกำลังกาย", 150, HorizontalAlignment.Center)
            .Columns.Add("อาหาร", 150, HorizontalAlignment.Center)
            .Columns.Add("เข็มขัด/หมวกนิรภัย", 150, HorizontalAlignment.Center)
            .Columns.Add("ถุงยางฯ", 150, HorizontalAlignment.Center)
        End With
        With ListView2
            .View = View.Details
            .GridLines = True
        End With

    End Sub

    ''' <summary>
    ''' The wait cursor covers the synchronous query and list fill. ShowData2 sets its own cursor
    ''' instead, because cmdShow2 calls it directly.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        ShowData()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds the WHERE fragments from the age and sex controls, runs the per-village aggregate
    ''' query and hands a non-empty result to DisplayData. An empty result disables the dependent
    ''' buttons and clears ListView1.
    ''' </summary>
    Private Sub ShowData()

        Dim strAge1 As String = ""
        Dim strAge2 As String = ""
        Dim strWhere As String = ""
        Dim strYear As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim strAge As String = ""
        Dim strSex As String = ""

        ' The Value of each age control goes into the SQL as text, as the lower and upper bounds
        ' of the age band.
        strAge1 = txtAge1.Value.ToString
        strAge2 = txtAge2.Value.ToString

        ' When chkAge is checked no age condition is added, so people pass whatever their BIRTH
        ' is.
        If chkAge.Checked Then
            strWhere = " "
        Else
            ' MySQL computes each age at the reference date taken from DateTimePicker2, whose year
            ' is first lowered by 543: if the picker formats as 25670115, the literal becomes
            ' 20240115. For BIRTH 1990-06-20 the year difference is 34, and because '00-01-15'
            ' sorts before '00-06-20' the comparison yields 1, giving 33. The lower bound is
            ' inclusive and the upper one exclusive, so bounds 33 and 60 let ages 33 to 59
            ' through.
            strWhere = " AND ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                    ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                    ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & strAge1 & " AND " & _
                       " (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                    ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                    ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) < " & strAge2 & ")  "
        End If

        ' SEX is compared with '1' or '2'. With optSexAll, or if no option is checked, strSex
        ' stays empty and both sexes are counted.
        If optSexAll.Checked Then
            strSex = ""
        ElseIf optSexMale.Checked Then
            strSex = " AND SEX = '1'"
        ElseIf optSexFemale.Checked Then
            strSex = " AND SEX = '2'"
        End If

        ' Returns one row per HOSPCODE, C.TAMBON and C.VILLAGE; the TAMBON alias is the
        ' concatenated changwat, ampur and tambon code. TAGET1 counts distinct persons. Because
        ' n_person_health is LEFT JOINed, TAGET2 counts only persons with a health row, since
        ' COUNT ignores the NULL B.PID of unmatched persons. Each CASE has no ELSE, so a
        ' non-matching answer yields NULL and drops out of that count. Rows with STATUS_AF '8', an
        ' empty village, DISCHARGE other than '9' or TYPEAREA outside 1, 3 and 5 are excluded.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE," & _
                                 "CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON," & _
                                 "COUNT(DISTINCT(A.PID)) AS TAGET1," & _
                                 "COUNT(DISTINCT(B.PID)) AS TAGET2," & _
                                 "COUNT(DISTINCT(CASE WHEN SMOKE= '1' THEN B.PID END)) AS SMOKE1," & _
                                 "COUNT(DISTINCT(CASE WHEN SMOKE= '2' THEN B.PID END)) AS SMOKE2," & _
                                 "COUNT(DISTINCT(CASE WHEN SMOKE= '3' THEN B.PID END)) AS SMOKE3," & _
                                 "COUNT(DISTINCT(CASE WHEN SMOKE= '4' THEN B.PID END)) AS SMOKE4," & _
                                 "COUNT(DISTINCT(CASE WHEN EXERCISE= '1' THEN B.PID END)) AS EXERCISE1," & _
                                 "COUNT(DISTINCT(CASE WHEN EXERCISE= '2' THEN B.PID END)) AS EXERCISE2," & _
                                 "COUNT(DISTINCT(CASE WHEN EXERCISE= '3' THEN B.PID END)) AS EXERCISE3," & _
                                 "COUNT(DISTINCT(CASE WHEN EXERCISE= '4' THEN B.PID END)) AS EXERCISE4," & _
                                 "COUNT(DISTINCT(CASE WHEN ALCOHOL= '1' THEN B.PID END)) AS ALCOHOL1," & _
                                 "COUNT(DISTINCT(CASE WHEN ALCOHOL= '2' THEN B.PID END)) AS ALCOHOL2," & _
                                 "COUNT(DISTINCT(CASE WHEN ALCOHOL= '3' THEN B.PID END)) AS ALCOHOL3," & _
                                 "COUNT(DISTINCT(CASE WHEN ALCOHOL= '4' THEN B.PID END)) AS ALCOHOL4," & _
                                 "COUNT(DISTINCT(CASE WHEN TAST= '1' THEN B.PID END)) AS TAST1," & _
                                 "COUNT(DISTINCT(CASE WHEN TAST= '2' THEN B.PID END)) AS TAST2," & _
                                 "COUNT(DISTINCT(CASE WHEN TAST= '3' THEN B.PID END)) AS TAST3," & _
                                 "COUNT(DISTINCT(CASE WHEN TAST= '4' THEN B.PID END)) AS TAST4," & _
                                 "COUNT(DISTINCT(CASE WHEN CAR= '1' THEN B.PID END)) AS CAR1," & _
                                 "COUNT(DISTINCT(CASE WHEN CAR= '2' THEN B.PID END)) AS CAR2," & _
                                 "COUNT(DISTINCT(CASE WHEN CAR= '3' THEN B.PID END)) AS CAR3," & _
                                 "COUNT(DISTINCT(CASE WHEN CAR= '4' THEN B.PID END)) AS CAR4," & _
                                 "COUNT(DISTINCT(CASE WHEN CONDOM= '1' THEN B.PID END)) AS CONDOM1," & _
                                 "COUNT(DISTINCT(CASE WHEN CONDOM= '2' THEN B.PID END)) AS CONDOM2," & _
                                 "COUNT(DISTINCT(CASE WHEN CONDOM= '3' THEN B.PID END)) AS CONDOM3," & _
                                 "COUNT(DISTINCT(CASE WHEN CONDOM= '4' THEN B.PID END)) AS CONDOM4," & _
                                 "COUNT(DISTINCT(CASE WHEN CONDOM= '5' THEN B.PID END)) AS CONDOM5", _
                                 "m_person A LEFT JOIN n_person_health B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID)", _
                                 " WHERE A.STATUS_AF <> '8' AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') " & strWhere & strSex & " GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE ORDER BY C.TAMBON,C.VILLAGE  ")


        ' A non-empty summary unlocks the person list and the summary report; DisplayData rebuilds
        ' dsRpt2 from this result.
        If ds.Tables(0).Rows.Count > 0 Then
            cmdShow2.Enabled = True
            cmdPrintReport1.Enabled = True
            Call DisplayData(ds)
        Else
            ' cmdPrintReport2 is switched off too, so after an empty summary none of the print
            ' buttons is available, although dsRpt and dsRpt2 keep their earlier tables.
            cmdShow2.Enabled = False
            cmdPrintReport1.Enabled = False
            cmdPrintReport2.Enabled = False
            ListView1.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Writes each summary row to ListView1 and to a new 30-column string table for the report. It
    ''' keeps running sums for a final total line and stores the table in dsRpt2.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim MyWidth() As String = Nothing
        Dim col As DataColumn
        Dim row As DataRow
        Dim dt As DataTable

        Dim item As ListViewItem

        ' One running sum per count column, over all villages; these feed only the total line in
        ' ListView1.
        Dim taget1 As Integer = 0
        Dim taget2 As Integer = 0
        Dim smoke1 As Integer = 0
        Dim smoke2 As Integer = 0
        Dim smoke3 As Integer = 0
        Dim smoke4 As Integer = 0
        Dim alcohol1 As Integer = 0
        Dim alcohol2 As Integer = 0
        Dim alcohol3 As Integer = 0
        Dim alcohol4 As Integer = 0
        Dim exercise1 As Integer = 0
        Dim exercise2 As Integer = 0
        Dim exercise3 As Integer = 0
        Dim exercise4 As Integer = 0
        Dim taste1 As Integer = 0
        Dim taste2 As Integer = 0
        Dim taste3 As Integer = 0
        Dim taste4 As Integer = 0
        Dim card1 As Integer = 0
        Dim card2 As Integer = 0
        Dim card3 As Integer = 0
        Dim card4 As Integer = 0
        Dim condom1 As Integer = 0
        Dim condom2 As Integer = 0
        Dim condom3 As Integer = 0
        Dim condom4 As Integer = 0
        Dim condom5 As Integer = 0

        Dim strArea As String = ""
        'Create datatable
        dt = New DataTable
        ' Every report column is a string column, so the integer counts assigned later are stored
        ' as their text.
        dt.Clear()
        col = New DataColumn("FIELD1", Type.GetType("System.String"))

        ' The variable names do not follow the column names; for example, FIELD16 holds column
        ' FIELD2. The report binds by column name, and the columns run FIELD1 to FIELD30 in the
        ' order they are added below.
        Dim FIELD16 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim FIELD6 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim FIELD7 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim FIELD8 As DataColumn = New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim FIELD9 As DataColumn = New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim FIELD10 As DataColumn = New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim FIELD11 As DataColumn = New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim FIELD12 As DataColumn = New DataColumn("FIELD9", Type.GetType("System.String"))

        Dim FIELD22 As DataColumn = New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim FIELD13 As DataColumn = New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim FIELD14 As DataColumn = New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim FIELD15 As DataColumn = New DataColumn("FIELD13", Type.GetType("System.String"))

        Dim FIELD17 As DataColumn = New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim FIELD18 As DataColumn = New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim FIELD19 As DataColumn = New DataColumn("FIELD16", Type.GetType("System.String"))
        Dim FIELD20 As DataColumn = New DataColumn("FIELD17", Type.GetType("System.String"))

        Dim FIELD21 As DataColumn = New DataColumn("FIELD18", Type.GetType("System.String"))

        Dim FIELD23 As DataColumn = New DataColumn("FIELD19", Type.GetType("System.String"))
        Dim FIELD24 As DataColumn = New DataColumn("FIELD20", Type.GetType("System.String"))
        Dim FIELD25 As DataColumn = New DataColumn("FIELD21", Type.GetType("System.String"))
        Dim FIELD26 As DataColumn = New DataColumn("FIELD22", Type.GetType("System.String"))

        Dim FIELD27 As DataColumn = New DataColumn("FIELD23", Type.GetType("System.String"))
        Dim FIELD28 As DataColumn = New DataColumn("FIELD24", Type.GetType("System.String"))
        Dim FIELD29 As DataColumn = New DataColumn("FIELD25", Type.GetType("System.String"))
        Dim FIELD30 As DataColumn = New DataColumn("FIELD26", Type.GetType("System.String"))
        Dim FIELD31 As DataColumn = New DataColumn("FIELD27", Type.GetType("System.String"))
        Dim FIELD32 As DataColumn = New DataColumn("FIELD28", Type.GetType("System.String"))
        Dim FIELD33 As DataColumn = New DataColumn("FIELD29", Type.GetType("System.String"))
        Dim FIELD34 As DataColumn = New DataColumn("FIELD30", Type.GetType("System.String"))

        dt.Columns.Add(col)
        dt.Columns.Add(FIELD16)
        dt.Columns.Add(FIELD6)
        dt.Columns.Add(FIELD7)
        dt.Columns.Add(FIELD8)
        dt.Columns.Add(FIELD9)
        dt.Columns.Add(FIELD10)
        dt.Columns.Add(FIELD11)
        dt.Columns.Add(FIELD12)

        dt.Columns.Add(FIELD22)
        dt.Columns.Add(FIELD13)
        dt.Columns.Add(FIELD14)
        dt.Columns.Add(FIELD15)

        dt.Columns.Add(FIELD17)
        dt.Columns.Add(FIELD18)
        dt.Columns.Add(FIELD19)
        dt.Columns.Add(FIELD20)

        dt.Columns.Add(FIELD21)

        dt.Columns.Add(FIELD23)
        dt.Columns.Add(FIELD24)
        dt.Columns.Add(FIELD25)
        dt.Columns.Add(FIELD26)

        dt.Columns.Add(FIELD27)
        dt.Columns.Add(FIELD28)
        dt.Columns.Add(FIELD29)
        dt.Columns.Add(FIELD30)
        dt.Columns.Add(FIELD31)
        dt.Columns.Add(FIELD32)
        dt.Columns.Add(FIELD33)
        dt.Columns.Add(FIELD34)

        Try
            ' Clearing first keeps a re-run from appending to the previous result.
            ListView1.Items.Clear()
            '--------------------------------------------

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)

                ' Runs on every pass but matters once: it drops the table added by an earlier
                ' DisplayData call, so that after the loop Tables(0) is this run's table.
                dsRpt2.Tables.Clear()

                Dim R2 As DataRow
                R2 = dt.NewRow
                '--------------------------------------
                item = ListView1.Items.Add(row("TAMBON"))
                item.SubItems.Add(row("VILLAGE"))
                ' A tambon code of 000000 gets a fixed label instead of a name lookup. Otherwise
                ' the village code is printed as an integer after the looked-up tambon name, so
                ' VILLAGE '03' shows as 3.
                If row("TAMBON") <> "000000" Then
                    strArea = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(row("TAMBON")) & " หมู่ " & CInt(row("VILLAGE")).ToString("0")
                    item.SubItems.Add(strArea)
                Else
                    strArea = "นอกเขตฯ"
                    item.SubItems.Add(strArea)
                End If

                ' Counts get thousands separators, so 1234 shows as 1,234. The order of these
                ' subitems must match the headers created in Load.
                item.SubItems.Add(CInt(row("TAGET1")).ToString("#,##0"))
                item.SubItems.Add(CInt(row("TAGET2")).ToString("#,##0"))

                item.SubItems.Add(CInt(row("SMOKE1")).ToString("#,##0"))
                item.SubItems.Add(CInt(row("SMOKE2")).ToString("#,##0"))
                item.SubItems.Add(CInt(row("SMOKE3")).ToString("#,##0"))
                item.SubItems.Add(CInt(row("SMOKE4")).ToString("#,##0"))

                item.SubItems.Add(CInt(row("ALCOHOL1")).ToString("#,##0"))
                item.SubItems.Add(CInt(row("ALCOHOL2")).ToString("#,##0"))
                item.SubItems.Add(CInt(row("ALCOHOL3")).ToString("#,##0"))
                item.SubItems.Add(CInt(row("ALCOHOL4")).ToString("#,##0"))

                item.SubItems.Add(CInt(row("EXERCISE1")).ToString("#,##0"))
                item.SubItems.Add(CInt(row("EXERCISE2")).ToString("#,##0"))
                item.SubItems.Add(CInt(row("EXERCISE3")).ToString("#,##0"))
                item.SubItems.Add(CInt(row("EXERCISE4")).ToString("#,##0"))

                item.SubItems.Add(CInt(row("TAST1")).ToString("#,##0"))
                item.SubItems.Add(CInt(row("TAST2")).ToString("#,##0"))
                item.SubItems.Add(CInt(row("TAST3")).ToString("#,##0"))
                item.SubItems.Add(CInt(row("TAST4")).ToString("#,##0"))

                item.SubItems.Add(CInt(row("CAR1")).ToString("#,##0"))
                item.SubItems.Add(CInt(row("CAR2")).ToString("#,##0"))
                item.SubItems.Add(CInt(row("CAR3")).ToString("#,##0"))
                item.SubItems.Add(CInt(row("CAR4")).ToString("#,##0"))

                item.SubItems.Add(CInt(row("CONDOM1")).ToString("#,##0"))
                item.SubItems.Add(CInt(row("CONDOM2")).ToString("#,##0"))
                item.SubItems.Add(CInt(row("CONDOM3")).ToString("#,##0"))
                item.SubItems.Add(CInt(row("CONDOM4")).ToString("#,##0"))
                item.SubItems.Add(CInt(row("CONDOM5")).ToString("#,##0"))

                ' Items with an even index get a tinted background, which gives alternating
                ' stripes.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If

                '---------------------------------------------------

                taget1 = taget1 + CInt(row("TAGET1"))
                ' The sums read the same columns as the cells above, so each total equals the
                ' column sum of the listed villages.
                taget2 = taget2 + CInt(row("TAGET2"))

                smoke1 = smoke1 + CInt(row("SMOKE1"))
                smoke2 = smoke2 + CInt(row("SMOKE2"))
                smoke3 = smoke3 + CInt(row("SMOKE3"))
                smoke4 = smoke4 + CInt(row("SMOKE4"))

                alcohol1 = alcohol1 + CInt(row("ALCOHOL1"))
                alcohol2 = alcohol2 + CInt(row("ALCOHOL2"))
                alcohol3 = alcohol3 + CInt(row("ALCOHOL3"))
                alcohol4 = alcohol4 + CInt(row("ALCOHOL4"))

                exercise1 = exercise1 + CInt(row("EXERCISE1"))
                exercise2 = exercise2 + CInt(row("EXERCISE2"))
                exercise3 = exercise3 + CInt(row("EXERCISE3"))
                exercise4 = exercise4 + CInt(row("EXERCISE4"))

                taste1 = taste1 + CInt(row("TAST1"))
                taste2 = taste2 + CInt(row("TAST2"))
                taste3 = taste3 + CInt(row("TAST3"))
                taste4 = taste4 + CInt(row("TAST4"))

                card1 = card1 + CInt(row("CAR1"))
                card2 = card2 + CInt(row("CAR2"))
                card3 = card3 + CInt(row("CAR3"))
                card4 = card4 + CInt(row("CAR4"))

                condom1 = condom1 + CInt(row("CONDOM1"))
                condom2 = condom2 + CInt(row("CONDOM2"))
                condom3 = condom3 + CInt(row("CONDOM3"))
                condom4 = condom4 + CInt(row("CONDOM4"))
                condom5 = condom5 + CInt(row("CONDOM5"))


                '--------------------------------------
                R2("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                ' FIELD1 carries the unit heading, FIELD3 the same area text as the list, and
                ' FIELD4 to FIELD30 the raw counts. FIELD2 is not assigned here, so it stays
                ' DBNull in every row.
                R2("FIELD3") = strArea
                R2("FIELD4") = row("TAGET1")
                R2("FIELD5") = row("TAGET2")

                R2("FIELD6") = row("SMOKE1")
                R2("FIELD7") = row("SMOKE2")
                R2("FIELD8") = row("SMOKE3")
                R2("FIELD9") = row("SMOKE4")

                R2("FIELD10") = row("ALCOHOL1")
                R2("FIELD11") = row("ALCOHOL2")
                R2("FIELD12") = row("ALCOHOL3")
                R2("FIELD13") = row("ALCOHOL4")

                R2("FIELD14") = row("EXERCISE1")
                R2("FIELD15") = row("EXERCISE2")
                R2("FIELD16") = row("EXERCISE3")
                R2("FIELD17") = row("EXERCISE4")

                R2("FIELD18") = row("TAST1")
                R2("FIELD19") = row("TAST2")
                R2("FIELD20") = row("TAST3")
                R2("FIELD21") = row("TAST4")

                R2("FIELD22") = row("CAR1")
                R2("FIELD23") = row("CAR2")
                R2("FIELD24") = row("CAR3")
                R2("FIELD25") = row("CAR4")

                R2("FIELD26") = row("CONDOM1")
                R2("FIELD27") = row("CONDOM2")
                R2("FIELD28") = row("CONDOM3")
                R2("FIELD29") = row("CONDOM4")
                R2("FIELD30") = row("CONDOM5")

                dt.Rows.Add(R2)
            Next

            ' The table is attached once, after the loop, so cmdPrintReport1 sees every village
            ' row of this run.
            dsRpt2.Tables.Add(dt)

            ' The total line is added to ListView1 alone, outside the striping step, so it is
            ' never tinted and never reaches the report.
            item = ListView1.Items.Add("")
            item.SubItems.Add("")
            item.SubItems.Add("รวม")

            item.SubItems.Add(taget1.ToString("#,##0"))
            item.SubItems.Add(taget2.ToString("#,##0"))

            item.SubItems.Add(smoke1.ToString("#,##0"))
            item.SubItems.Add(smoke2.ToString("#,##0"))
            item.SubItems.Add(smoke3.ToString("#,##0"))
            item.SubItems.Add(smoke4.ToString("#,##0"))

            item.SubItems.Add(alcohol1.ToString("#,##0"))
            item.SubItems.Add(alcohol2.ToString("#,##0"))
            item.SubItems.Add(alcohol3.ToString("#,##0"))
            item.SubItems.Add(alcohol4.ToString("#,##0"))

            item.SubItems.Add(exercise1.ToString("#,##0"))
            item.SubItems.Add(exercise2.ToString("#,##0"))
            item.SubItems.Add(exercise3.ToString("#,##0"))
            item.SubItems.Add(exercise4.ToString("#,##0"))

            item.SubItems.Add(taste1.ToString("#,##0"))
            item.SubItems.Add(taste2.ToString("#,##0"))
            item.SubItems.Add(taste3.ToString("#,##0"))
            item.SubItems.Add(taste4.ToString("#,##0"))

            item.SubItems.Add(card1.ToString("#,##0"))
            item.SubItems.Add(card2.ToString("#,##0"))
            item.SubItems.Add(card3.ToString("#,##0"))
            item.SubItems.Add(card4.ToString("#,##0"))

            item.SubItems.Add(condom1.ToString("#,##0"))
            item.SubItems.Add(condom2.ToString("#,##0"))
            item.SubItems.Add(condom3.ToString("#,##0"))
            item.SubItems.Add(condom4.ToString("#,##0"))
            item.SubItems.Add(condom5.ToString("#,##0"))
            '---------------------------------------------------------
        Catch ex As Exception
            ' Any failure while filling stops the loop, shows the message and leaves the rows
            ' added so far in place.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the village summary report from dsRpt2 in a new frmReportView. It reads Tables(0),
    ''' which exists only after DisplayData has run, and the button is enabled only then.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim vReportView As New frmReportView
        Dim ReportParameter1 As New ReportParameter("RateId")
        ' The .rdlc file is loaded at run time from a Reports folder next to the executable.
        vReportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptPersonHealth.rdlc"

        ' Clearing first makes the report see exactly one data source.
        vReportView.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F" '---- * เป็นจุดที่สำคัญ * ---- โดยเจาะใช้ Name ได้จากการดูใน Dataset ของไฟล์ rdlc  คลิ๊กขวาเพื่อแก้ไข Dataset แล้ว Copy ชื่อ  
        ' The report's fields must match the FIELD1 to FIELD30 columns of this table.
        CurrentReportDataSource.Value = Me.dsRpt2.Tables(0)
        vReportView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When strForTest is '1', the viewer is set up but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            vReportView.ShowDialog()
        End If
    End Sub

    Private Sub cmdShow2_Click(sender As System.Object, e As System.EventArgs) Handles cmdShow2.Click
        ShowData2()
    End Sub
    ''' <summary>
    ''' Builds the person-level query from the same age and sex fragments as ShowData plus optional
    ''' village and answer filters. It then fills ListView2 through DisplayData2 and updates the
    ''' count label.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim strAge1 As String = ""
        Dim strAge2 As String = ""
        Dim strWhere As String = ""
        Dim strVill As String = ""
        Dim strVill1 As String = ""
        Dim strShow As String = ""
        Dim strYear As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim strAge As String = ""
        Dim strSex As String = ""
        strAge1 = txtAge1.Value.ToString
        strAge2 = txtAge2.Value.ToString

        ' The age and sex fragments are built as in ShowData, so the list matches the summary that
        ' unlocked it only if those controls have not changed in between.
        If chkAge.Checked Then
            strWhere = " "
        Else
            strWhere = " AND ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                    ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                    ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & strAge1 & " AND " & _
                       " (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                    ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                    ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) < " & strAge2 & ")  "
        End If

        If optSexAll.Checked Then
            strSex = ""
        ElseIf optSexMale.Checked Then
            strSex = " AND SEX = '1'"
        ElseIf optSexFemale.Checked Then
            strSex = " AND SEX = '2'"
        End If

        ' Limits the list to the village picked in cboVillage, comparing its TV value with the
        ' home's tambon and village codes.
        If chkVill.Checked Then
            ' MySQL treats a backslash inside a quoted string as an escape by default, so
            ' backslashes are doubled, and quotes are doubled to stay inside the literal: a'b
            ' becomes a''b.
            strVill1 = " AND CONCAT(B.TAMBON,B.VILLAGE) = '" & Convert.ToString(cboVillage.SelectedValue).Replace("\", "\\").Replace("'", "''") & "'"
            strVill = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & Convert.ToString(cboVillage.SelectedValue).Replace("\", "\\").Replace("'", "''") & "'"
        End If

        ' Index 0 requires a health record (C.PID non-empty), which is needed because
        ' n_person_health is LEFT JOINed. Indexes 1 to 3 select SMOKE 1 to 3, 4 to 7 ALCOHOL 1 to
        ' 4, 8 to 11 EXERCISE, 12 to 15 TAST, 16 to 19 CAR and 20 to 24 CONDOM 1 to 5. Any other
        ' index adds nothing, so persons without a health row appear too. The combo's item order
        ' must match this mapping.
        If cboShow.SelectedIndex = 0 Then
            strShow = " AND IFNULL(C.PID,'') <> '' "
        ElseIf cboShow.SelectedIndex = 1 Then
            strShow = " AND SMOKE = '1' "
        ElseIf cboShow.SelectedIndex = 2 Then
            strShow = " AND SMOKE = '2' "
        ElseIf cboShow.SelectedIndex = 3 Then
            strShow = " AND SMOKE = '3'"
        ElseIf cboShow.SelectedIndex = 4 Then
            strShow = " AND ALCOHOL = '1' "
        ElseIf cboShow.SelectedIndex = 5 Then
            strShow = " AND ALCOHOL = '2'"
        ElseIf cboShow.SelectedIndex = 6 Then
            strShow = " AND ALCOHOL = '3' "
        ElseIf cboShow.SelectedIndex = 7 Then
            strShow = " AND ALCOHOL = '4' "
        ElseIf cboShow.SelectedIndex = 8 Then
            strShow = " AND EXERCISE = '1' "
        ElseIf cboShow.SelectedIndex = 9 Then
            strShow = " AND EXERCISE = '2'"
        ElseIf cboShow.SelectedIndex = 10 Then
            strShow = " AND EXERCISE = '3' "
        ElseIf cboShow.SelectedIndex = 11 Then
            strShow = " AND EXERCISE = '4' "
        ElseIf cboShow.SelectedIndex = 12 Then
            strShow = " AND TAST = '1' "
        ElseIf cboShow.SelectedIndex = 13 Then
            strShow = " AND TAST = '2'"
        ElseIf cboShow.SelectedIndex = 14 Then
            strShow = " AND TAST = '3' "
        ElseIf cboShow.SelectedIndex = 15 Then
            strShow = " AND TAST = '4' "
        ElseIf cboShow.SelectedIndex = 16 Then
            strShow = " AND CAR = '1' "
        ElseIf cboShow.SelectedIndex = 17 Then
            strShow = " AND CAR = '2'"
        ElseIf cboShow.SelectedIndex = 18 Then
            strShow = " AND CAR = '3' "
        ElseIf cboShow.SelectedIndex = 19 Then
            strShow = " AND CAR = '4' "
        ElseIf cboShow.SelectedIndex = 20 Then
            strShow = " AND CONDOM = '1' "
        ElseIf cboShow.SelectedIndex = 21 Then
            strShow = " AND CONDOM = '2'"
        ElseIf cboShow.SelectedIndex = 22 Then
            strShow = " AND CONDOM = '3' "
        ElseIf cboShow.SelectedIndex = 23 Then
            strShow = " AND CONDOM = '4' "
        ElseIf cboShow.SelectedIndex = 24 Then
            strShow = " AND CONDOM = '5' "
        End If

        ' Person rows come from m_person with optional home and health data, under the same
        ' STATUS_AF, DISCHARGE and TYPEAREA conditions as the summary. B.HOUSE+0 makes MySQL sort
        ' house numbers numerically, so 2 comes before 10.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,HN,CID,PRENAME,NAME,LNAME,BIRTH,SEX,SMOKE,ALCOHOL,EXERCISE,TAST,CAR,CONDOM,DISCHARGE,TYPEAREA," & _
                                      "B.HOUSE,B.VILLAGE,B.CHANGWAT,B.AMPUR,B.TAMBON,FSTATUS,B.HOUSE,B.VILLAGE,B.CHANGWAT,B.AMPUR,B.TAMBON,A.USER_REC,A.STATUS_AF", _
                                      "m_person A" & _
                                      " LEFT JOIN m_home B ON(A.HID = B.HID)" & _
                                      " LEFT JOIN n_person_health C ON(A.PID = C.PID) ", _
                                      " WHERE A.STATUS_AF <> '8' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') AND IFNULL(B.VILLAGE,'') <> '' " & _
                                      strVill1 & strShow & strWhere & strSex & "  ORDER BY TYPEAREA,B.CHANGWAT,B.AMPUR,B.TAMBON,B.VILLAGE,B.HOUSE+0 ")

        ' When rows are found, the list is filled, the count is shown with separators (1234 rows
        ' give 1,234) and printing is allowed. Otherwise the list is cleared and printing is
        ' disabled, while dsRpt keeps any earlier table.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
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
    ''' Renders each person row into ListView2, with identity fields decoded, the age computed and
    ''' coded answers turned into text. In parallel it builds a 15-column string table for the name
    ''' report and stores it in dsRpt once all rows are done.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim MyWidth() As String = Nothing
        Dim col As DataColumn
        Dim row As DataRow
        Dim dt As DataTable

        Dim item As ListViewItem
        Dim strName As String = ""

        '---------------------------
        Dim strPreid As String = ""
        Dim strPid As String = ""
        Dim strCid As String = ""


        Dim strFstatus_name As String = ""
        ' MySQL_Sysdate is parsed as yyyyMMddHHmmss here; a value of any other shape makes
        ' ParseExact throw before the Try is reached.
        Dim dYear As Date = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)

        Dim strVillage As String = ""
        Dim strSmoke As String = ""
        Dim strAlcohol As String = ""

        Dim strexercise As String = ""
        Dim strtaste As String = ""
        Dim strcar As String = ""
        Dim strcondom As String = ""

        Dim strAge As String = ""
        Dim strFullname As String = ""

        'Create datatable
        dt = New DataTable
        dt.Clear()
        col = New DataColumn("FIELD1", Type.GetType("System.String"))
        ' As in DisplayData, the report binds by column name, FIELD1 to FIELD15 in the order
        ' added, not by these variable names.
        Dim FIELD16 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim FIELD6 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim FIELD7 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim FIELD8 As DataColumn = New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim FIELD9 As DataColumn = New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim FIELD10 As DataColumn = New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim FIELD11 As DataColumn = New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim FIELD12 As DataColumn = New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim FIELD22 As DataColumn = New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim FIELD13 As DataColumn = New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim FIELD14 As DataColumn = New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim FIELD15 As DataColumn = New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim FIELD17 As DataColumn = New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim FIELD18 As DataColumn = New DataColumn("FIELD15", Type.GetType("System.String"))
        dt.Columns.Add(col)
        dt.Columns.Add(FIELD16)
        dt.Columns.Add(FIELD6)
        dt.Columns.Add(FIELD7)
        dt.Columns.Add(FIELD8)
        dt.Columns.Add(FIELD9)
        dt.Columns.Add(FIELD10)
        dt.Columns.Add(FIELD11)
        dt.Columns.Add(FIELD12)
        dt.Columns.Add(FIELD22)
        dt.Columns.Add(FIELD13)
        dt.Columns.Add(FIELD14)
        dt.Columns.Add(FIELD15)
        dt.Columns.Add(FIELD17)
        dt.Columns.Add(FIELD18)

        Try
            ListView2.Items.Clear()

            ' BeginUpdate stops repainting while many items are added; EndUpdate after the loop
            ' redraws the list once.
            ListView2.BeginUpdate()

            Dim strUserid As String = ""
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)

                ' Removes the previous table so that after the loop Tables(0) is this run's table.
                dsRpt.Tables.Clear()

                Dim R2 As DataRow
                R2 = dt.NewRow
                '--------------------
                If Not IsDBNull(row("USER_REC")) Then strUserid = ClsBusiness.Lc_Business.SELECT_NAME_USERID(row("USER_REC"))
                '--------------------

                If row("SEX") = "1" Then
                    ' SEX '1' uses image index 2 and any other value uses index 3. The item text
                    ' stays empty and fills the hidden first column.
                    item = ListView2.Items.Add("", 2)
                Else
                    item = ListView2.Items.Add("", 3)
                End If

                '-------------------------------------------------------
                If Not IsDBNull(row("PID")) Then
                    ' A NULL PID or HN shows '-' in the list; strPid is reset to empty so the
                    ' report gets a blank PID.
                    item.SubItems.Add(row("PID"))
                    strPid = row("PID")
                Else
                    item.SubItems.Add("-")
                    strPid = ""
                End If

                If Not IsDBNull(row("HN")) Then
                    item.SubItems.Add(row("HN"))
                Else
                    item.SubItems.Add("-")
                End If

                ' CID is stored encoded and goes through ModEnCrypt.Decode. If decoding throws,
                ' the cell shows a fixed error text and the report gets an empty CID.
                If Not IsDBNull(row("CID")) Then
                    Try
                        item.SubItems.Add(ModEnCrypt.Decode(row("CID")))
                        strCid = ModEnCrypt.Decode(row("CID"))
                    Catch ex As Exception
                        item.SubItems.Add("ข้อมูลผิดพลาด")
                        strCid = ""
                    End Try
                Else
                    item.SubItems.Add("-")
                End If

                ' The title comes from a PRENAME lookup and is joined directly to the decoded
                ' first name, with a space before the decoded last name. Any decoding failure
                ' replaces the whole name with the error text, both in the list and in the report.
                If Not IsDBNull(row("PRENAME")) Then strPreid = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(row("PRENAME"))
                Try
                    item.SubItems.Add(strPreid & ModEnCrypt.Decode(row("NAME")) & " " & ModEnCrypt.Decode(row("LNAME")))
                    strFullname = strPreid & ModEnCrypt.Decode(row("NAME")) & " " & ModEnCrypt.Decode(row("LNAME"))
                Catch ex As Exception
                    item.SubItems.Add("ข้อมูลผิดพลาด")
                    strFullname = ""
                End Try


                ' Birth date and age take two cells. A NULL or empty BIRTH shows a no-data text
                ' plus an empty cell, and a date rejected by CheckDate shows two empty cells.
                If IsDBNull(row("BIRTH")) Then
                    item.SubItems.Add("ไม่มีข้อมูล")
                    item.SubItems.Add("")
                Else
                    If row("BIRTH") <> "" Then
                        Dim BirthDate2 As String = ""
                        ' BIRTH is read as yyyyMMdd and its year is raised by 543 before parsing,
                        ' so 19900620 becomes 25330620. The parse uses the current culture, so the
                        ' resulting date depends on that culture's calendar.
                        BirthDate2 = CDbl(row("BIRTH").ToString.Substring(0, 4)) + 543 & row("BIRTH").ToString.Substring(4, 4)

                        Dim sDate As Date = Date.ParseExact(BirthDate2, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        ' CheckDate receives the date as dd/MM/yyyy text; only when it returns
                        ' True are the date and age shown.
                        If ModEnCrypt.CheckDate(sDate.ToString("dd/MM/yyyy")) = True Then
                            Dim dt_Until_now As Date = Date.ParseExact(BirthDate2, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim year As Integer = 0
                            Dim Month As Integer = 0
                            Dim days As Integer = 0
                            Dim yyTw As String = Nothing
                            ' Only a birth date before now gives an age. A later one shows a fixed
                            ' invalid-date text and leaves the report age empty.
                            If dt_Until_now < DateTime.Now Then
                                Dim dofbirth As TimeSpan = DateTime.Now - dt_Until_now
                                ' TimeSpan เก็บเฉพาะขนาดของช่วงเวลา ไม่ได้เก็บจุดเริ่มต้นและจุดสิ้นสุด
                                Dim yyy As DateTime = New DateTime(dofbirth.Ticks)
                                'จะได้ว่าเป็นเวลาเท่าไร จุดเริ่มต้นเป็น 0001/1/1 00:00:00
                                year = yyy.Year - 1
                                Month = yyy.Month - 1
                                days = yyy.Day - 1
                                ' One is taken from each part of the tick-built date: a span of
                                ' 400 days lands on 0002-02-05, which gives 1 year, 1 month and 4
                                ' days. Months and days therefore follow the month lengths of year
                                ' 1, not those after the person's birthday.
                                yyTw = year.ToString + " ปี " + Month.ToString + " เดือน " + days.ToString + " วัน "
                                ' Only the whole years go to the report's age column; the text
                                ' with years, months and days stays in the list.
                                strAge = year
                            Else
                                yyTw = "วันเดือนปีเกิดไม่ถูกต้อง"
                                strAge = ""
                            End If
                            ' Shown as day, abbreviated month name and year, formatted by the
                            ' current culture.
                            item.SubItems.Add(Date.ParseExact(BirthDate2, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            item.SubItems.Add(yyTw)
                        Else
                            item.SubItems.Add("")
                            item.SubItems.Add("")
                        End If
                    Else
                        item.SubItems.Add("ไม่มีข้อมูล")
                        item.SubItems.Add("")
                    End If
                End If


                ' The address is the house number plus the village number without leading zeros:
                ' HOUSE 12 and VILLAGE '03' give 12, the village word, then 3. A NULL HOUSE leaves
                ' the address empty.
                If Not IsDBNull(row("HOUSE")) Then
                    strVillage = row("HOUSE") & " หมู่ " & CInt(row("VILLAGE")).ToString("0")
                    item.SubItems.Add(strVillage)
                Else
                    strVillage = ""
                    item.SubItems.Add(strVillage)
                End If

                ' SMOKE codes 1 to 3 map to fixed texts and NULL maps to empty. The summary also
                ' counts SMOKE 4, which has no text here.
                If Not IsDBNull(row("SMOKE")) Then
                    If row("SMOKE") = "1" Then
                        strSmoke = "ไม่สูบ"
                    ElseIf row("SMOKE") = "2" Then
                        strSmoke = "สูบ"
                    ElseIf row("SMOKE") = "3" Then
                        strSmoke = "เคยสูบ เลิกแล้ว"
                    End If
                Else
                    strSmoke = ""
                End If
                item.SubItems.Add(strSmoke)

                ' ALCOHOL, EXERCISE, TAST and CAR map codes 1 to 4 to fixed texts in the same way,
                ' and a NULL gives empty text.
                If Not IsDBNull(row("ALCOHOL")) Then
                    If row("ALCOHOL") = "1" Then
                        strAlcohol = "ไม่ดื่ม"
                    ElseIf row("ALCOHOL") = "2" Then
                        strAlcohol = "ดื่มบางครั้ง"
                    ElseIf row("ALCOHOL") = "3" Then
                        strAlcohol = "ดื่มนานๆ ครั้ง"
                    ElseIf row("ALCOHOL") = "4" Then
                        strAlcohol = "เคยดื่มเลิกแล้ว"
                    End If
                Else
                    strAlcohol = ""
                End If
                item.SubItems.Add(strAlcohol)

                If Not IsDBNull(row("EXERCISE")) Then
                    If row("EXERCISE") = "1" Then
                        strexercise = "ไม่ออกกำลังกาย"
                    ElseIf row("EXERCISE") = "2" Then
                        strexercise = "< 3 ครั้ง/สัปดาห์"
                    ElseIf row("EXERCISE") = "3" Then
                        strexercise = "3 ครั้ง/สัปดาห์"
                    ElseIf row("EXERCISE") = "4" Then
                        strexercise = "> 3 ครั้ง/สัปดาห์"
                    End If
                Else
                    strexercise = ""
                End If
                item.SubItems.Add(strexercise)


                If Not IsDBNull(row("TAST")) Then
                    If row("TAST") = "1" Then
                        strtaste = "หวาน"
                    ElseIf row("TAST") = "2" Then
                        strtaste = "เค็ม"
                    ElseIf row("TAST") = "3" Then
                        strtaste = "มัน"
                    ElseIf row("TAST") = "4" Then
                        strtaste = "อื่นๆ"
                    End If
                Else
                    strtaste = ""
                End If
                item.SubItems.Add(strtaste)

                If Not IsDBNull(row("CAR")) Then
                    If row("CAR") = "1" Then
                        strcar = "ไม่ขับขี่"
                    ElseIf row("CAR") = "2" Then
                        strcar = "สวมทุกครั้ง"
                    ElseIf row("CAR") = "3" Then
                        strcar = "สวมบางครั้ง"
                    ElseIf row("CAR") = "4" Then
                        strcar = "ไม่สวม"
                    End If
                Else
                    strcar = ""
                End If
                item.SubItems.Add(strcar)

                ' CONDOM is the only answer with five codes, matching the five CONDOM counts in
                ' the summary.
                If Not IsDBNull(row("CONDOM")) Then
                    If row("CONDOM") = "1" Then
                        strcondom = "ไม่มีฯ"
                    ElseIf row("CONDOM") = "2" Then
                        strcondom = "ไม่ใช่ถุงยาง"
                    ElseIf row("CONDOM") = "3" Then
                        strcondom = "ใช้เมื่อร้องขอ"
                    ElseIf row("CONDOM") = "4" Then
                        strcondom = "ใช้ทุกครั้ง"
                    ElseIf row("CONDOM") = "5" Then
                        strcondom = "ไม่ตอบ"
                    End If
                Else
                    strcondom = ""
                End If
                item.SubItems.Add(strcondom)

                ' Even rows are tinted as in ListView1; a STATUS_AF of '0' then overrides the tint
                ' with orange, whatever the index.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If

                '--------------------
                If row("STATUS_AF").ToString = "0" Then item.BackColor = Color.Orange

                '--------------------------------------
                R2("FIELD1") = "ตารางแสดงรายชื่อประชากรที่มีการสำรวจพฤติกรรมทางสุขภาพ"
                ' FIELD1 and FIELD2 repeat the report title and unit name on every row, and FIELD3
                ' to FIELD14 carry the same texts as the list. FIELD15 is left unset.
                R2("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                R2("FIELD3") = strPid
                ' HN is copied straight from the row, so a NULL HN stays DBNull in the report
                ' while the list shows '-'.
                R2("FIELD4") = row("HN")
                R2("FIELD5") = strCid
                R2("FIELD6") = strFullname
                R2("FIELD7") = strAge
                R2("FIELD8") = strVillage
                R2("FIELD9") = strSmoke
                R2("FIELD10") = strAlcohol
                R2("FIELD11") = strexercise
                R2("FIELD12") = strtaste
                R2("FIELD13") = strcar
                R2("FIELD14") = strcondom
                dt.Rows.Add(R2)

            Next
            '-------------------
            dsRpt.Tables.Add(dt)
            '-------------------
            ListView2.EndUpdate()

        Catch ex As Exception
            ' The message appends the most recently read PID, to help find the row that failed.
            MessageBox.Show(ex.Message & strName & strPid, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as cmdPrintReport1, but with the per-person report and dsRpt, which exists only
    ''' after DisplayData2 has run.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim vReportView As New frmReportView
        Dim ReportParameter1 As New ReportParameter("RateId")
        vReportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptPersonHealthName.rdlc"

        vReportView.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F" '---- * เป็นจุดที่สำคัญ * ---- โดยเจาะใช้ Name ได้จากการดูใน Dataset ของไฟล์ rdlc  คลิ๊กขวาเพื่อแก้ไข Dataset แล้ว Copy ชื่อ  
        ' Both reports use the same data source name, so each .rdlc must declare its dataset under
        ' that name, and this one must have fields FIELD1 to FIELD15.
        CurrentReportDataSource.Value = Me.dsRpt.Tables(0)
        vReportView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' As with the summary report, a strForTest of '1' skips showing the viewer.
        If ClsLicense.strForTest = "1" Then
        Else
            vReportView.ShowDialog()
        End If
    End Sub
End Class
