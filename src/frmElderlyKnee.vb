' Builds a per-village summary and a per-person list of knee assessments (functional test '08',
' sub-test '01'), shows them in two list views and a chart, and hands the same rows to local
' reports. Pressing process runs UpdateMAX to flag each person's latest in-range assessment and
' stores the run time and date range in one l_reports row. ShowUpdate then reads that row back
' into the caption, labels and pickers, after which ShowData queries and DisplayData fills the
' summary; the person list runs through ShowData2 and then DisplayData2. Each display method
' rebuilds a DataTable held in dsRpt2 or dsRpt, and the two print handlers read table 0 of those
' sets through the shared CurrentReportDataSource, so a report can only be printed after its
' display method has run. Dates cross the database boundary with 543 subtracted from the year when
' written and added back when read.
Option Strict Off
Option Explicit On
Public Class frmElderlyKnee

    ''' <summary>
    ''' Minimum age, in whole years at the end picker date, that ShowData splices into every count;
    ''' Load sets it to "60".
    ''' </summary>
    Dim tmpAge1 As String = ""
    Dim tmpAge2 As String = ""
    Dim ds As DataSet
    ''' <summary>
    ''' Holds the single table DisplayData2 builds for the person-list report; cmdPrintReport2 reads
    ''' its Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the single table DisplayData builds for the summary report; cmdPrintReport1 reads its
    ''' Tables(0).
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' One report data source object is reused by both print handlers; each sets its Name and Value
    ''' before adding it to a new viewer, so the last click decides which table it points at.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
    ''' <summary>
    ''' Formatted time of the last processing run, set by ShowUpdate only when the l_reports row
    ''' holds a non-empty D_UPDATE.
    ''' </summary>
    Dim tmpUpdate As String = ""
    Private Sub frmElderlyKnee_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Print buttons stay disabled until a display method has filled the matching report table,
        ' since the print handlers read Tables(0) of dsRpt2 or dsRpt.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        ' Cleared labels act as a flag: ShowUpdate fills Label4 only when a previous run exists,
        ' and the check at the end of Load uses that to decide whether to show the summary at
        ' startup.
        Label4.Text = ""
        Label5.Text = ""
        tmpAge1 = "60"

        ' Village choices come from two unions: numbered villages keyed by TAMBOL_ID plus the
        ' VILLAGE code, and VILLAGE '00' rows keyed by TAMBOL_ID plus VILLANAME. ShowData2 tells
        ' the two key kinds apart by length. VILLANAME+0 makes MySQL sort that text as a number,
        ' so 10 follows 9 rather than 1.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If
        ' The first two summary columns have zero width: they carry the TAMBON and VILLAGE codes
        ' of each row without showing them, and DisplayData adds sub-items in exactly this column
        ' order.
        With ListView1
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("ประเมิน", 100, HorizontalAlignment.Right)
            .Columns.Add("% กลุ่มที่ 1", 100, HorizontalAlignment.Right)
            .Columns.Add("% กลุ่มที่ 2", 100, HorizontalAlignment.Right)
            .Columns.Add("% กลุ่มที่ 3", 100, HorizontalAlignment.Right)
            .Columns.Add("% กลุ่มที่ 4", 100, HorizontalAlignment.Right)

        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' The zero-width ROWID column keeps the m_functional row id with each list item;
            ' DisplayData2 adds its eleven cells in this column order.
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

        ' ShowUpdate must run before the check below, because it is what fills Label4 and moves
        ' both pickers to the stored range that ShowData then queries.
        ShowUpdate()

        If Label4.Text <> "" Then
            ShowData()
        End If

    End Sub
    ''' <summary>
    ''' Restores the state of the last processing run from the l_reports row whose ROWID is '27':
    ''' the caption gains the run time, Label4 and Label5 show the stored start and end dates, and
    ''' the pickers are moved to that range. When the row is missing or D_UPDATE is empty, only a
    ''' not-yet-processed note is appended and the labels and pickers keep their values.
    ''' </summary>
    Private Sub ShowUpdate()
        ' The caption is reset first so that calling this after every run does not stack suffixes.
        Me.Text = "รายงานการประเมินโรคข้อเข่าเสื่อม"
        ' IFNULL turns NULL columns into empty strings, so the test below only has to compare with
        ' "".
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '27' ")
        If ds.Tables(0).Rows.Count > 0 Then
            If ds.Tables(0).Rows(0)("D_UPDATE") <> "" Then
                Dim tmp As String = CStr(ds.Tables(0).Rows(0)("D_UPDATE"))
                ' D_UPDATE is read as 14 digits yyyyMMddHHmmss: the first four get 543 added and
                ' the remaining ten are appended. Example: "20230115093000" becomes
                ' "25660115093000" before ParseExact with the current culture.
                Me.Text &= " (" & "ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact(CStr(CDbl(tmp.ToString.Substring(0, 4)) + 543) & tmp.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
                ' The same parse is repeated to keep the formatted run time in tmpUpdate.
                tmpUpdate = Date.ParseExact(CStr(CDbl(tmp.ToString.Substring(0, 4)) + 543) & tmp.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")

                ' DATE_START and DATE_END are treated as eight-digit yyyyMMdd values with the same
                ' year shift; only their first eight characters are used.
                Label4.Text = Date.ParseExact(CStr(CDbl(ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Label5.Text = Date.ParseExact(CStr(CDbl(ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                ' Picker values pass through a dd/MM/yyyy string and CDate, so this relies on the
                ' current culture reading that day-first order.
                DateTimePicker1.Value = CDate(Date.ParseExact(CStr(CDbl(ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy"))
                DateTimePicker2.Value = CDate(Date.ParseExact(CStr(CDbl(ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy"))

            Else
                Me.Text &= " (ยังไม่มีการประมวลผลข้อมูล)"
            End If
        Else
            ' Reached when the l_reports row is missing; the pickers keep their current values.
            Me.Text &= " (ยังไม่มีการประมวลผลข้อมูล)"
        End If
    End Sub

    ''' <summary>
    ''' Counts distinct PIDs per village (hospital, tambon, village, village name). ELDERY counts
    ''' people aged at least tmpAge1 at the end picker date who have a test 08/01 record inside the
    ''' picker range. ELDERY1 to ELDERY4 add STATUS_RPT = '1' from UpdateMAX and TESTRESULT bands
    ''' 0–19, 20–29, 30–39 and 40–48. Only ELDERY skips the flag, so it can exceed the four groups
    ''' when an in-range record is not the person's latest. Persons or homes with STATUS_AF '8',
    ''' DISCHARGE other than '9', TYPEAREA outside 1, 3, 5, or no village are left out.
    ''' </summary>
    Private Sub ShowData()

        ' Age is the year difference minus one when the end date's month-day sorts before the
        ' birth month-day. Example: end 20240310 and BIRTH 19640315 give 2024 − 1964 = 60, minus 1
        ' because '00-03-10' < '00-03-15', so 59, which fails >= 60. Picker dates enter the SQL as
        ' unquoted yyyyMMdd numbers with 543 subtracted from the year.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON," _
                                      & "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" _
                                      & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) _
                                      & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                      & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" _
                                      & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) _
                                      & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                      & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & ") AND (DATE_SERV >= " _
                                      & CStr(CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) _
                                      & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                      & " AND DATE_SERV <= " _
                                      & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) _
                                      & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                       & ")  AND FUNCTIONAL_TEST = '08' " _
                                       & " AND SUB_TEST = '01' THEN A.PID END)) " _
                                      & " AS ELDERY," _
                                       & "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" _
                                      & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) _
                                      & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                      & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" _
                                      & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) _
                                      & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                      & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & ") AND (DATE_SERV >= " _
                                      & CStr(CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) _
                                      & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                      & " AND DATE_SERV <= " _
                                      & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) _
                                      & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                       & ")  AND FUNCTIONAL_TEST = '08'" _
                                       & " AND SUB_TEST = '01' " _
                                       & " AND (TESTRESULT >= 0 AND TESTRESULT <= 19)" _
                                       & " AND B.STATUS_RPT = '1' THEN A.PID END)) " _
                                       & " AS ELDERY1," _
                                       & "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" _
                                      & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) _
                                      & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                      & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" _
                                      & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) _
                                      & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                      & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & ") AND (DATE_SERV >= " _
                                      & CStr(CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) _
                                      & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                      & " AND DATE_SERV <= " _
                                      & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) _
                                      & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                       & ")  AND FUNCTIONAL_TEST = '08'" _
                                       & " AND SUB_TEST = '01' " _
                                       & " AND (TESTRESULT >= 20 AND TESTRESULT <= 29)" _
                                       & " AND B.STATUS_RPT = '1' THEN A.PID END)) " _
                                       & " AS ELDERY2," _
                                       & "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" _
                                      & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) _
                                      & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                      & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" _
                                      & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) _
                                      & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                      & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & ") AND (DATE_SERV >= " _
                                      & CStr(CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) _
                                      & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                      & " AND DATE_SERV <= " _
                                      & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) _
                                      & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                       & ")  AND FUNCTIONAL_TEST = '08'" _
                                       & " AND SUB_TEST = '01' " _
                                       & " AND (TESTRESULT >= 30 AND TESTRESULT <= 39)" _
                                       & " AND B.STATUS_RPT = '1' THEN A.PID END)) " _
                                       & " AS ELDERY3," _
                                       & "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" _
                                      & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) _
                                      & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                      & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" _
                                      & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) _
                                      & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                      & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & ") AND (DATE_SERV >= " _
                                      & CStr(CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) _
                                      & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                      & " AND DATE_SERV <= " _
                                      & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) _
                                      & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                       & ")  AND FUNCTIONAL_TEST = '08'" _
                                       & " AND SUB_TEST = '01' " _
                                       & " AND (TESTRESULT >= 40 AND TESTRESULT <= 48)" _
                                       & " AND B.STATUS_RPT = '1' THEN A.PID END)) " _
                                       & " AS ELDERY4",
                                      "m_person A LEFT JOIN m_functional B ON(A.PID = B.PID) " _
                                      & "LEFT JOIN m_home C ON(A.HID = C.HID) ",
                                      "WHERE (A.STATUS_AF <> '8') AND IFNULL(C.VILLAGE,'') <> '' " _
                                      & "AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') " _
                                      & "AND C.STATUS_AF <> '8' " _
                                      & "  GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME " _
                                      & "ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")
        ' An empty result clears the previous summary and disables its print button, while the
        ' chart and dsRpt2 keep what the last display put there.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Turns each summary row into a list item, adds a grand-total row, plots the four group
    ''' totals, and mirrors each village into a string-typed DataTable for the summary report. An
    ''' exception stops the fill part-way and is shown in a message box.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim MyString() As String = Nothing
        Dim iCount As Integer = 0
        Dim row As DataRow
        Dim col1 As DataColumn
        Dim col2 As DataColumn
        Dim col3 As DataColumn
        Dim col4 As DataColumn
        Dim col5 As DataColumn
        Dim col6 As DataColumn
        Dim col7 As DataColumn
        Dim col8 As DataColumn
        Dim col9 As DataColumn
        Dim col10 As DataColumn
        Dim col11 As DataColumn
        Dim col12 As DataColumn
        Dim col13 As DataColumn
        Dim col14 As DataColumn
        Dim col15 As DataColumn
        Dim row2 As DataRow
        Dim lvItem As ListViewItem
        Dim xtotal As Integer = 0
        Dim sumrowT As Integer = 0
        Dim sumrowA As Integer = 0
        Dim sumrowY1 As Integer = 0
        Dim sumrowY2 As Integer = 0
        Dim sumrowY3 As Integer = 0
        Dim sumrowN1 As Integer = 0
        Dim sumrowN2 As Integer = 0
        Dim sumrowN3 As Integer = 0
        Dim sumrowY21 As Integer = 0
        Dim sumrowY22 As Integer = 0

        Dim tmpArea As String = ""
        ' A new table is built on each call, with fifteen string columns FIELD1 to FIELD15 whose
        ' names the summary report binds to; FIELD5 and FIELD11 to FIELD15 stay empty here.
        Dim dt As New DataTable

        dt.Clear()

        col1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        col2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        col3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        col4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        col5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        col6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        col7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        col8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        col9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        col10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        col11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        col12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        col13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        col14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        col15 = New DataColumn("FIELD15", Type.GetType("System.String"))


        dt.Columns.Add(col1)
        dt.Columns.Add(col2)
        dt.Columns.Add(col3)
        dt.Columns.Add(col4)
        dt.Columns.Add(col5)
        dt.Columns.Add(col6)
        dt.Columns.Add(col7)
        dt.Columns.Add(col8)
        dt.Columns.Add(col9)
        dt.Columns.Add(col10)
        dt.Columns.Add(col11)
        dt.Columns.Add(col12)
        dt.Columns.Add(col13)
        dt.Columns.Add(col14)
        dt.Columns.Add(col15)

        Try
            ListView1.Items.Clear()

            ' Chart points are cleared first so repeated runs do not stack; the four new points
            ' are added only after the loop.
            Chart2.Series("Series1").Points.Clear()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                ' Clearing dsRpt2 on every pass leaves it with no old table, so the single Add
                ' after the loop makes the new table Tables(0).
                dsRpt2.Tables.Clear()
                row2 = dt.NewRow()

                ' The hidden TAMBON and VILLAGE codes go into the first two columns.
                lvItem = ListView1.Items.Add(row("TAMBON"))
                lvItem.SubItems.Add(row("VILLAGE"))

                ' Area label: TAMBON "000000" gets the outside-area label; VILLAGE "00" uses the
                ' tambon name plus VILLANAME; any other code uses the tambon name and the village
                ' number with leading zeros dropped by CInt, so "03" shows as 3.
                If row("TAMBON") <> "000000" Then

                    If row("VILLAGE") = "00" Then
                        tmpArea = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(row("TAMBON")) & " " & row("VILLANAME")
                        lvItem.SubItems.Add(tmpArea)
                    Else
                        tmpArea = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(row("TAMBON")) & " หมู่ " & CInt(row("VILLAGE")).ToString("0")
                        lvItem.SubItems.Add(tmpArea)
                    End If
                Else
                    tmpArea = "นอกเขตฯ"
                    lvItem.SubItems.Add(tmpArea)
                End If

                lvItem.SubItems.Add(CInt(row("ELDERY")).ToString("#,##0"))
                ' Each group cell shows its share of ELDERY to two decimals, with the raw count in
                ' brackets. Example: ELDERY 40 and ELDERY1 10 give 10 * 100 / 40 = 25, shown as
                ' "25.00 (10)".
                lvItem.SubItems.Add(CDbl(row("ELDERY1") * 100 / row("ELDERY")).ToString("#0.00") & " (" & CInt(row("ELDERY1")).ToString("#,##0") & ")")
                lvItem.SubItems.Add(CDbl(row("ELDERY2") * 100 / row("ELDERY")).ToString("#0.00") & " (" & CInt(row("ELDERY2")).ToString("#,##0") & ")")
                lvItem.SubItems.Add(CDbl(row("ELDERY3") * 100 / row("ELDERY")).ToString("#0.00") & " (" & CInt(row("ELDERY3")).ToString("#,##0") & ")")
                lvItem.SubItems.Add(CDbl(row("ELDERY4") * 100 / row("ELDERY")).ToString("#0.00") & " (" & CInt(row("ELDERY4")).ToString("#,##0") & ")")


                ' lvItem.Index counts from zero, so the first row and every second row after it
                ' get the tint.
                If lvItem.Index Mod 2 = 0 Then
                    lvItem.BackColor = Color.MintCream
                End If

                ' Running totals feed the total row and the chart; the total row's percentages
                ' divide the summed group counts by the summed ELDERY rather than averaging the
                ' village percentages.
                sumrowT += CInt(row("ELDERY"))

                sumrowY1 += CInt(row("ELDERY1"))
                sumrowY2 += CInt(row("ELDERY2"))
                sumrowY3 += CInt(row("ELDERY3"))
                sumrowY21 += CInt(row("ELDERY4"))

                ' Every report row repeats the header text; the abbreviation in vHname is replaced
                ' with its long form.
                row2("FIELD1") = "หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                ' The report's date range comes from Label4 and Label5, which hold the last stored
                ' run, not from the pickers directly.
                row2("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                row2("FIELD4") = "แสดงข้อมูลการประเมินข้อเข่าเสื่อม "
                row2("FIELD3") = tmpArea
                row2("FIELD6") = row("ELDERY")
                row2("FIELD7") = row("ELDERY1")
                row2("FIELD8") = row("ELDERY2")
                row2("FIELD9") = row("ELDERY3")
                row2("FIELD10") = row("ELDERY4")


                dt.Rows.Add(row2)

            Next

            dsRpt2.Tables.Add(dt)

            ' The total row leaves both hidden code columns empty and puts the total label in the
            ' area column.
            lvItem = ListView1.Items.Add("")
            lvItem.SubItems.Add("")

            lvItem.SubItems.Add("รวม")
            lvItem.SubItems.Add(sumrowT.ToString("#,##0"))
            ' The same share formula as the village rows, applied to the sums.
            lvItem.SubItems.Add((sumrowY1 * 100 / sumrowT).ToString("#0.00") & " (" & sumrowY1.ToString("#,##0") & ")")
            lvItem.SubItems.Add((sumrowY2 * 100 / sumrowT).ToString("#0.00") & " (" & sumrowY2.ToString("#,##0") & ")")
            lvItem.SubItems.Add((sumrowY3 * 100 / sumrowT).ToString("#0.00") & " (" & sumrowY3.ToString("#,##0") & ")")
            lvItem.SubItems.Add((sumrowY21 * 100 / sumrowT).ToString("#0.00") & " (" & sumrowY21.ToString("#,##0") & ")")
            ' The chart plots the four group totals as counts, not percentages.
            Chart2.Series("Series1").Points.AddXY("กลุ่ม 1", sumrowY1)
            Chart2.Series("Series1").Points.AddXY("กลุ่ม 2", sumrowY2)
            Chart2.Series("Series1").Points.AddXY("กลุ่ม 3", sumrowY3)
            Chart2.Series("Series1").Points.AddXY("กลุ่ม 4", sumrowY21)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, _
                 MessageBoxIcon.Error)
        End Try


    End Sub
    ''' <summary>
    ''' Order matters: UpdateMAX flags records for the picked range first, the run record is written
    ''' next, ShowUpdate reloads labels and pickers from that record, and only then does ShowData
    ''' query with those values.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        Call UpdateMAX()
        ' The first four characters of MySQL_Sysdate lose 543 and the next ten are appended,
        ' giving the 14-character D_UPDATE that ShowUpdate reads back with 543 added.
        ' MySQL_Sysdate is called twice, so the two halves come from separate calls.
        Dim tmp As String = CStr(CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        ' Stores the run time, user and range in the l_reports row with ROWID '27'. Backslashes
        ' and single quotes in the user id are doubled so the value stays inside its SQL quotes,
        ' and the picker dates are stored as yyyyMMdd with 543 subtracted from the year.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_reports", "D_UPDATE = '" & tmp _
                                                    & "',USER_REC = '" & (ModVariable.vUSERID & "").Replace("\", "\\").Replace("'", "''") _
                                                    & "',DATE_END = '" & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) _
                                                    & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                                    & "',DATE_START = '" & CStr(CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) _
                                                     & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                                    & "'", "ROWID = '27'")
        ShowUpdate()
        ShowData()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Rewrites STATUS_RPT on test 08/01 rows of m_functional, giving ShowData's group counts a
    ''' single current set of flags.
    ''' </summary>
    Private Sub UpdateMAX()
        ' All existing flags on test 08/01 rows are cleared first; without this, rows marked for
        ' an earlier range would still be counted in the group totals.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_functional ",
                                       "STATUS_RPT = '0'",
                                       " STATUS_RPT = '1' AND FUNCTIONAL_TEST = '08' AND SUB_TEST = '01'  ")

        ' Marks the one record per person that the group counts use. The subquery takes each
        ' person's latest DATE_SERV over their test 08/01 rows with STATUS_AF <> '8'.
        ' Only the rows on that date that fall inside the picked range get
        ' STATUS_RPT = '1'. Two such rows on the same latest date are both marked.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_functional A INNER JOIN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_functional WHERE STATUS_AF <> '8' AND FUNCTIONAL_TEST = '08' AND SUB_TEST = '01' GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)",
                                        " STATUS_RPT = '1'",
                                        "  FUNCTIONAL_TEST = '08' AND SUB_TEST = '01'  AND (A.DATE_SERV >= " & CStr(CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                        & " AND A.DATE_SERV <= " & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " )  AND STATUS_AF <> '8' ")
    End Sub

    Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
        Call ShowData2()
    End Sub
    ''' <summary>
    ''' Lists one row per PID for persons passing the same status, discharge and type-area filters
    ''' as ShowData. The list can be narrowed to the village chosen in cboVillage and to one score
    ''' band. Unlike ShowData, it applies no age, date range or STATUS_RPT condition.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor

        Dim sDate As String = CStr(CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        Dim tmp As String = ""
        Dim tmpVill As String = ""

        tmp = ""
        tmpVill = ""
        Dim vAge As String = ""
        Dim tmpAge As String = ""
        ' The combo key is either tambon plus village code or tambon plus village name (see the
        ' query in Load). A key longer than four characters is matched against TAMBON plus
        ' VILLANAME, and a shorter one against TAMBON plus VILLAGE. Backslashes and quotes are
        ' doubled before the key goes inside SQL quotes.
        If chkVill.Checked = True Then
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                tmp = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & cboVillage.SelectedValue.ToString.Replace("\", "\\").Replace("'", "''") & "'"
                tmpVill = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & cboVillage.SelectedValue.ToString.Replace("\", "\\").Replace("'", "''") & "'"
            Else
                tmp = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue.ToString.Replace("\", "\\").Replace("'", "''") & "'"
                tmpVill = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue.ToString.Replace("\", "\\").Replace("'", "''") & "'"
            End If
        Else
            tmp = ""
        End If
        ' optShow1 keeps every test 08/01 row; optShow2 to optShow5 also restrict TESTRESULT to
        ' 0–19, 20–29, 30–39 and 40–48, the same bands ShowData counts. If none is checked, tmpAge
        ' stays empty and no functional-test condition is added.
        If optShow1.Checked = True Then
            vAge = ""
            tmpAge = " AND FUNCTIONAL_TEST = '08' AND SUB_TEST = '01'  "
        ElseIf optShow2.Checked = True Then
            tmpAge = " AND FUNCTIONAL_TEST = '08' AND SUB_TEST = '01'  AND (TESTRESULT >= 0 AND TESTRESULT <= 19) "
        ElseIf optShow3.Checked = True Then
            tmpAge = "  AND FUNCTIONAL_TEST = '08' AND SUB_TEST = '01'  AND (TESTRESULT >= 20 AND TESTRESULT <= 29) "
        ElseIf optShow4.Checked = True Then
            tmpAge = " AND FUNCTIONAL_TEST = '08' AND SUB_TEST = '01'  AND (TESTRESULT >= 30 AND TESTRESULT <= 39) "
        ElseIf optShow5.Checked = True Then
            tmpAge = " AND FUNCTIONAL_TEST = '08' AND SUB_TEST = '01'  AND (TESTRESULT >= 40 AND TESTRESULT <= 48) "
        End If

        Dim strSql As String = ""
        ' The LEFT JOIN can return persons with no functional row only when tmpAge is empty, since
        ' any filled condition tests FUNCTIONAL_TEST. GROUP BY A.PID gives one row per person,
        ' ordered by village, house number read as a number, then name.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,TESTRESULT,DEPENDENT,DATE_SERV,C.HOUSE,C.VILLAGE,B.D_UPDATE,C.VILLANAME",
                                      "m_person A LEFT JOIN m_functional B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID)",
                                      "WHERE (A.STATUS_AF <> '8' )  AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')  " _
                                      & tmpAge & vAge & tmp _
                                      & "  GROUP BY A.PID " _
                                      & "ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            ' The count shown is the number of persons returned.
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
    ''' Fills the person list and a fourteen-column string DataTable for the name-list report from
    ''' ShowData2's rows. Encoded CID and names go through ModEnCrypt.Decode, and a failure there
    ''' puts an error label in that cell instead of stopping the fill. Any other exception stops the
    ''' loop and shows a message ending with the last non-null PID read.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim MyString() As String = Nothing
        Dim iCount As Integer = 0
        Dim row As DataRow
        Dim col1 As DataColumn
        Dim col2 As DataColumn
        Dim col3 As DataColumn
        Dim col4 As DataColumn
        Dim col5 As DataColumn
        Dim col6 As DataColumn
        Dim col7 As DataColumn
        Dim col8 As DataColumn
        Dim col9 As DataColumn
        Dim col10 As DataColumn
        Dim col11 As DataColumn
        Dim col12 As DataColumn
        Dim col13 As DataColumn
        Dim col14 As DataColumn
        Dim row2 As DataRow
        Dim dt As DataTable

        Dim tmpAge As String = ""
        Dim tmpCID As String = ""
        Dim tmpPre As String = ""
        Dim tmpName As String = ""
        Dim tmpAdress As String = ""
        Dim tmpTestResults As String = ""
        Dim tmpdate As String = ""
        Dim tmpDateServ As String = ""
        tmpdate = ""
        Dim tmpPID As String = ""

        dt = New DataTable

        dt.Clear()

        col1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        col2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        col3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        col4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        col5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        col6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        col7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        col8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        col9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        col10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        col11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        col12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        col13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        col14 = New DataColumn("FIELD14", Type.GetType("System.String"))

        dt.Columns.Add(col1)
        dt.Columns.Add(col2)
        dt.Columns.Add(col3)
        dt.Columns.Add(col4)
        dt.Columns.Add(col5)
        dt.Columns.Add(col6)
        dt.Columns.Add(col7)
        dt.Columns.Add(col8)
        dt.Columns.Add(col9)
        dt.Columns.Add(col10)
        dt.Columns.Add(col11)
        dt.Columns.Add(col12)
        dt.Columns.Add(col13)
        dt.Columns.Add(col14)

        tmpName = ""
        tmpAge = ""
        tmpAdress = ""
        tmpCID = ""
        tmpDateServ = ""
        Try
            ListView2.Items.Clear()
            ' BeginUpdate holds back repainting while items are added, until EndUpdate after the
            ' loop.
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                ' As in DisplayData, clearing on each pass leaves dsRpt holding only the table
                ' added after the loop.
                dsRpt.Tables.Clear()
                row2 = dt.NewRow()

                Dim lvItem As ListViewItem
                ' A null ROWID means no functional row was joined, so the hidden column gets an
                ' empty string.
                If Not IsDBNull(row("ROWID")) Then
                    lvItem = ListView2.Items.Add(row("ROWID"))
                Else
                    lvItem = ListView2.Items.Add("")
                End If

                If Not IsDBNull(row("PID")) Then
                    lvItem.SubItems.Add(row("PID"))
                    tmpPID = row("PID")
                Else
                    lvItem.SubItems.Add("-")
                End If

                If Not IsDBNull(row("HN")) Then
                    lvItem.SubItems.Add(row("HN"))
                Else
                    lvItem.SubItems.Add("-")
                End If

                If Not IsDBNull(row("CID")) Then
                    Try
                        ' Decode is called twice, once for the cell and once for the report value.
                        lvItem.SubItems.Add(ModEnCrypt.Decode(row("CID")))
                        tmpCID = ModEnCrypt.Decode(row("CID"))
                    Catch ex As Exception
                        lvItem.SubItems.Add("ข้อมูลผิดพลาด")
                        tmpCID = ""
                    End Try
                Else
                    lvItem.SubItems.Add("-")
                End If
                If Not IsDBNull(row("PRENAME")) Then
                    tmpPre = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(row("PRENAME"))
                End If
                Try
                    lvItem.SubItems.Add(tmpPre & ModEnCrypt.Decode(row("NAME")) & " " & ModEnCrypt.Decode(row("LNAME")))
                    tmpName = tmpPre & ModEnCrypt.Decode(row("NAME")) & " " & ModEnCrypt.Decode(row("LNAME"))
                Catch ex As Exception
                    lvItem.SubItems.Add("ข้อมูลผิดพลาด")
                    tmpName = ""
                End Try
                ' BIRTH is yyyyMMdd; 543 is added to the year before parsing with the current
                ' culture, and ModEnCrypt.CheckDate receives the dd/MM/yyyy form. When CheckDate
                ' returns False, the birth date and age cells are both left blank.
                If IsDBNull(row("BIRTH")) Then
                    lvItem.SubItems.Add("")
                Else
                    Dim tmp As String = CStr(CDbl(row("BIRTH").ToString.Substring(0, 4)) + 543) & row("BIRTH").ToString.Substring(4, 4)
                    If ModEnCrypt.CheckDate(Date.ParseExact(tmp, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then

                        Dim Date1 As DateTime = Date.ParseExact(tmp, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim year As Integer = 0
                        Dim month As Integer = 0
                        Dim day As Integer = 0
                        Dim strAge As String = Nothing
                        ' Age is read off a DateTime built from the elapsed ticks, and because
                        ' tick 0 is 1 January of year 1, one is subtracted from each part.
                        ' Example: 400 days elapsed gives 0002-02-05, so year 1, month 1, day 4. A
                        ' birth date not before now gets "-" as the age.
                        If Date1 < DateTime.Now Then
                            Dim ts As TimeSpan = DateTime.Now - Date1
                            Dim dt_tmp As New DateTime(ts.Ticks)
                            year = dt_tmp.Year - 1
                            month = dt_tmp.Month - 1
                            day = dt_tmp.Day - 1


                            strAge = year.ToString & " ปี " & month.ToString & " เดือน " & day.ToString & " วัน "
                            tmpAge = year.ToString
                        Else
                            strAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                            tmpAge = "-"
                        End If
                        ' The age column and the report's FIELD7 take only the whole-year count.
                        lvItem.SubItems.Add(Date.ParseExact(tmp, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        lvItem.SubItems.Add(tmpAge)
                        tmpdate = tmpAge
                    Else
                        lvItem.SubItems.Add("")
                        lvItem.SubItems.Add("")
                    End If
                End If
                If Not IsDBNull(row("HOUSE")) Then
                    ' VILLAGE "00" shows the house with VILLANAME; other codes show the house plus
                    ' the village number without leading zeros, so "03" becomes 3.
                    If row("VILLAGE") = "00" Then
                        lvItem.SubItems.Add(row("HOUSE") & " " & row("VILLANAME"))
                        tmpAdress = row("HOUSE") & " หมู่ " & row("VILLANAME")
                    Else
                        lvItem.SubItems.Add(row("HOUSE") & " หมู่ " & CInt(row("VILLAGE")).ToString("0"))
                        tmpAdress = row("HOUSE") & " หมู่ " & CInt(row("VILLAGE")).ToString("0")
                    End If
                Else
                    lvItem.SubItems.Add("ไม่บันทึก")

                    tmpAdress = ""
                End If
                ' A null TESTRESULT shows the not-surveyed label and adds no group cell, so that
                ' row has fewer sub-items.
                If Not IsDBNull(row("TESTRESULT")) Then
                    lvItem.SubItems.Add(row("TESTRESULT"))
                Else
                    lvItem.SubItems.Add("ยังไม่สำรวจ")
                    tmpTestResults = ""
                End If
                ' Group from score: 0–19 is 1, 20–29 is 2, 30–39 is 3, and 40 or more is 4; a
                ' negative score adds no group cell. The same bands are repeated for the row
                ' colour and FIELD10, so a change must be made in all three places.
                If Not IsDBNull(row("TESTRESULT")) Then
                    If CInt(row("TESTRESULT")) >= 0 And CInt(row("TESTRESULT")) <= 19 Then
                        lvItem.SubItems.Add("1")

                    ElseIf CInt(row("TESTRESULT")) >= 20 And CInt(row("TESTRESULT")) <= 29 Then
                        lvItem.SubItems.Add("2")

                    ElseIf CInt(row("TESTRESULT")) >= 30 And CInt(row("TESTRESULT")) <= 39 Then
                        lvItem.SubItems.Add("3")

                    ElseIf CInt(row("TESTRESULT")) >= 40 Then
                        lvItem.SubItems.Add("4")
                    End If
                End If
                ' DATE_SERV is read like BIRTH, with 543 added to the year before formatting.
                If Not IsDBNull(row("DATE_SERV")) Then
                    lvItem.SubItems.Add(Date.ParseExact(CStr(CDbl(row("DATE_SERV").ToString.Substring(0, 4)) + 543) & row("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    tmpDateServ = Date.ParseExact(CStr(CDbl(row("DATE_SERV").ToString.Substring(0, 4)) + 543) & row("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Else
                    lvItem.SubItems.Add("")
                End If

                If lvItem.Index Mod 2 = 0 Then
                    lvItem.BackColor = Color.MintCream
                End If

                ' Score colours are applied after the alternating tint, so a row whose score falls
                ' in a band loses the tint.
                If Not IsDBNull(row("TESTRESULT")) Then
                    If CInt(row("TESTRESULT")) >= 0 And CInt(row("TESTRESULT")) <= 19 Then
                        lvItem.BackColor = Color.LightPink

                    ElseIf CInt(row("TESTRESULT")) >= 20 And CInt(row("TESTRESULT")) <= 29 Then
                        lvItem.BackColor = Color.Orange

                    ElseIf CInt(row("TESTRESULT")) >= 30 And CInt(row("TESTRESULT")) <= 39 Then
                        lvItem.BackColor = Color.Yellow

                    ElseIf CInt(row("TESTRESULT")) >= 40 Then
                        lvItem.BackColor = Color.GreenYellow
                    End If
                End If

                ' FIELD1 holds the hospital line and the run's date range on two lines, taken from
                ' Label4 and Label5.
                row2("FIELD1") = "หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") _
                    & vbCrLf & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                row2("FIELD2") = row("HN")
                row2("FIELD4") = tmpName
                row2("FIELD5") = tmpCID
                row2("FIELD6") = row("PID")
                row2("FIELD7") = tmpdate
                row2("FIELD8") = tmpAdress
                row2("FIELD9") = row("TESTRESULT")
                If Not IsDBNull(row("TESTRESULT")) Then
                    If CInt(row("TESTRESULT")) >= 0 And CInt(row("TESTRESULT")) <= 19 Then
                        row2("FIELD10") = "1"

                    ElseIf CInt(row("TESTRESULT")) >= 20 And CInt(row("TESTRESULT")) <= 29 Then
                        row2("FIELD10") = "2"

                    ElseIf CInt(row("TESTRESULT")) >= 30 And CInt(row("TESTRESULT")) <= 39 Then
                        row2("FIELD10") = "3"

                    ElseIf CInt(row("TESTRESULT")) >= 40 Then
                        row2("FIELD10") = "4"
                    End If
                End If
                row2("FIELD11") = tmpDateServ
                ' FIELD3 carries the report title on every row.
                row2("FIELD3") = "รายชื่อผู้ประเมินข้อเข่าเสื่อม"

                dt.Rows.Add(row2)

            Next
            ListView2.EndUpdate()
            ' This table becomes dsRpt.Tables(0), which cmdPrintReport2 reads.
            dsRpt.Tables.Add(dt)

        Catch ex As Exception
            MessageBox.Show(ex.Message & tmpPID, "Error002", MessageBoxButtons.OK, _
                 MessageBoxIcon.Error)
        End Try


    End Sub
    ''' <summary>
    ''' Opens the summary report on a new frmReportView, with dsRpt2's table as its only data
    ''' source.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim frm As New frmReportView
        Dim re As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        ' The .rdlc file is loaded from a Reports folder beside the executable.
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptElderyKnee.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"       ' Name of the report dataset in our .RDLC file
        CurrentReportDataSource.Value = dsRpt2.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        'change to 1 if use for test only
        If ClsLicense.strForTest = "1" Then
            ' When ClsLicense.strForTest is "1", the viewer is prepared but never shown.
            Exit Sub
        Else
            frm.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Follows the same steps for the person-list report, loading rptElderyADLName.rdlc and binding
    ''' dsRpt's table.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim frm As New frmReportView
        Dim re As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptElderyADLName.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"       ' Name of the report dataset in our .RDLC file
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        'change to 1 if use for test only
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            frm.ShowDialog()
        End If

    End Sub

End Class
