''' <summary>
''' Builds a screening report for people aged 30 and over, counting diagnosis code Z133, as the
''' window title states. It offers a per-village summary in ListView1 and a per-person list in
''' ListView2, and copies each into a string-typed DataTable for the RDLC print and graph handlers.
''' Load fills the village combo and list headers, then ShowUpdate restores the last processed
''' period from l_reports row 23. cmdProcess_Click runs ShowData and DisplayData (filling dsRpt2)
''' and writes the period and time back to that row, while cmdShow2_Click runs ShowData2 and
''' DisplayData2 (filling dsRpt). Print buttons are enabled only after the matching query returns
''' rows, because their handlers read Tables(0). Dates move between picker form and stored form by
''' shifting the four-digit year by 543.
''' </summary>
Public Class frmDepresstion2
    ''' <summary>
    ''' Last summary query result; ShowUpdate and ShowData2 declare their own local ds, so only Load
    ''' and ShowData write this field.
    ''' </summary>
    Dim ds As DataSet
    ''' <summary>
    ''' Detail-report data: DisplayData2 leaves exactly one table here, which cmdPrintReport2_Click
    ''' binds as Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Summary-report data: DisplayData leaves its per-village table here for cmdPrintReport1_Click
    ''' and cmdGraph_Click.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' One ReportDataSource reused by all three print handlers; typed as Object, so Name and value
    ''' are set late-bound, and it is re-added to each new viewer after that viewer's sources are
    ''' cleared.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource
    ''' <summary>
    ''' Holds the last processing time as formatted by ShowUpdate.
    ''' </summary>
    Dim tmpUpdate As String = ""
    ''' <summary>
    ''' Buttons start disabled because the print and graph handlers read tables that exist only
    ''' after a query returns rows; ShowUpdate runs last so it can overwrite the pickers' default
    ''' dates.
    ''' </summary>
    Private Sub frmDepresstion2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Index 0 is the band ShowData2 treats as 30-59 when chkAge is ticked.
        cboAge.SelectedIndex = 0
        cmdShow2.Enabled = False
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        cmdGraph.Enabled = False

        ' The two UNION halves build the combo key differently: numbered villages use TAMBOL_ID
        ' plus the VILLAGE code, rows with VILLAGE '00' use TAMBOL_ID plus VILLANAME. ShowData2
        ' tells them apart by key length. VILLANAME+0 makes MySQL sort that name numerically.
        ds = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION " &
                                "(SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        ' On an empty result the combo is left unbound.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        'Start Header ListView
        With ListView1
            ' The first two columns are zero-width and hold the TAMBON and VILLAGE codes without
            ' showing them; the next nine show target, screened and percentage for three age
            ' groups, in the order DisplayData adds subitems.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย (30-59 ปี)", 120, HorizontalAlignment.Right)
            .Columns.Add("คัดกรอง (30-59 ปี)", 120, HorizontalAlignment.Right)
            .Columns.Add("%คัดกรอง (30-59 ปี)", 120, HorizontalAlignment.Right)
            .Columns.Add("เป้าหมาย (60 ปีขึ้นไป)", 120, HorizontalAlignment.Right)
            .Columns.Add("คัดกรอง (60 ปีขึ้นไป)", 120, HorizontalAlignment.Right)
            .Columns.Add("%คัดกรอง (60 ปีขึ้นไป)", 120, HorizontalAlignment.Right)
            .Columns.Add("เป้าหมาย (ทั้งหมด)", 120, HorizontalAlignment.Right)
            .Columns.Add("คัดกรอง (ทั้งหมด)", 120, HorizontalAlignment.Right)
            .Columns.Add("%คัดกรอง (ทั้งหมด)", 120, HorizontalAlignment.Right)
        End With
        'End Header ListView

        ListView1.View = View.Details
        ListView1.GridLines = True

        'Start Header ListView
        With ListView2
            ' ROWID and raw DATE_SERV are zero-width; the column order must match the SubItems.Add
            ' sequence in DisplayData2.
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
            .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left)
        End With
        'End Header ListView

        ListView2.View = View.Details
        ListView2.GridLines = True
        ' Runs after the pickers exist so the stored period can replace their defaults.
        ShowUpdate()
    End Sub

    ''' <summary>
    ''' Reads the status row with ROWID 23 in l_reports, which cmdProcess_Click writes, and shows
    ''' its last processing time in the title and its period in the labels and pickers.
    ''' </summary>
    Private Sub ShowUpdate()
        ' The title is reassigned first so the status suffix is appended to the plain title.
        Text = "รายงานการคัดกรองภาวะซึมเศร้า (อายุ 30 ปีขึ้นไป)"
        ' IFNULL turns NULL into an empty string so the comparison with "" below works without
        ' DBNull checks.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '23' ")
        If ds.Tables(0).Rows.Count > 0 Then
            If ds.Tables(0).Rows(0).Item("D_UPDATE") <> "" Then
                Dim strUpdate As String = ds.Tables(0).Rows(0).Item("D_UPDATE")
                ' D_UPDATE is a 14-character yyyyMMddHHmmss stamp; 543 is added to its year before
                ' parsing under the current culture, e.g. 20240131142530 becomes 25670131142530
                ' and is shown with date and time. Substring(4, 10) needs all 14 characters.
                Text = Text & " (ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact((CDbl(strUpdate.ToString.Substring(0, 4)) + 543) & strUpdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"

                Me.tmpUpdate = Date.ParseExact((CDbl(strUpdate.ToString.Substring(0, 4)) + 543) & strUpdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")

                ' DATE_START and DATE_END are 8-character yyyyMMdd strings shifted the same way;
                ' this branch relies on them being written together with D_UPDATE, since an empty
                ' value makes Substring throw.
                Label4.Text = Date.ParseExact((CDbl(ds.Tables(0).Rows(0).Item("DATE_START").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0).Item("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Label5.Text = Date.ParseExact((CDbl(ds.Tables(0).Rows(0).Item("DATE_END").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0).Item("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                ' The parsed date is turned back into dd/MM/yyyy text and converted implicitly to
                ' a Date for the picker, so the result depends on the current culture reading that
                ' pattern.
                DateTimePicker1.Value = Date.ParseExact((CDbl(ds.Tables(0).Rows(0).Item("DATE_START").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0).Item("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                DateTimePicker2.Value = Date.ParseExact((CDbl(ds.Tables(0).Rows(0).Item("DATE_END").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0).Item("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            Else
                ' An empty D_UPDATE means processing has never run; the pickers keep their
                ' defaults.
                Text = Text & " (ยังไม่มีการประมวลผลข้อมูล)"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the per-village aggregate and hands a non-empty result to DisplayData; an empty result
    ''' clears ListView1 and disables every button that reads the report tables.
    ''' </summary>
    Private Sub ShowData()
        Cursor.Current = Cursors.WaitCursor

        Dim strDate As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)

        Dim wAge As String = ""

        Dim wVill As String = ""
        Dim wVill2 As String = ""

        Dim wView As String = ""

        ' The labels are refreshed from the pickers so the report header text in FIELD2 shows the
        ' period actually queried.
        Label4.Text = DateTimePicker1.Value.ToString("d MMMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMMM yyyy")

        ' Each COUNT(DISTINCT CASE ...) counts a person once per village. Age is whole years at a
        ' reference date: year difference minus 1 when the month-day is not yet reached, e.g.
        ' reference 20240131 and BIRTH 19940215 give 2024-1994=30, minus 1, so 29. TAGET4 is age
        ' 30+ at the end date and at most 59 at the start date, TAGET3 60+ at the end date, TAGET5
        ' 30+ at the end date; each NCD column adds DATE_SERV in range. The WHERE test on
        ' B.DIAGCODE keeps only Z133 rows, so targets count only people with such a record at any
        ' date.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON," &
                                    "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60 ) THEN A.PID END)) AS TAGET3," &
                                   "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60 ) AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") " & wView & " THEN A.PID END)) AS NCD3," &
                                   "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 30 AND (DATE_FORMAT(" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 59) THEN A.PID END)) AS TAGET4," &
                                   "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 30 AND (DATE_FORMAT(" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 59) AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") " & wView & " THEN A.PID END)) AS NCD4," & _
                                   "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 30 ) THEN A.PID END)) AS TAGET5," &
                                   "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 30 ) AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") " & wView & " THEN A.PID END)) AS NCD5",
                                   "m_person A LEFT JOIN m_diagnosis_opd B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ",
                                   "WHERE (A.STATUS_AF <> '8') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') AND (B.DIAGCODE = 'Z133') " &
                                   " GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME ")

        ' cmdPrintReport2 is not enabled here because its data comes from ShowData2, not from this
        ' query.
        If ds.Tables(0).Rows.Count > 0 Then
            cmdShow2.Enabled = True
            cmdPrintReport1.Enabled = True
            cmdGraph.Enabled = True

            DisplayData(ds)
        Else
            cmdShow2.Enabled = False
            cmdPrintReport1.Enabled = False
            cmdPrintReport2.Enabled = False
            cmdGraph.Enabled = False
            ' Only the list is cleared; dsRpt2 keeps whatever table it held before.
            ListView1.Items.Clear()
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills ListView1 with one row per grouped village plus a totals row, and builds a parallel
    ''' string table FIELD1-FIELD17 for the summary RDLC, which ends up as the single table of
    ''' dsRpt2.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim cAge() As String
        Dim dRows As DataRow
        Dim newRows As DataRow
        Dim lvi As ListViewItem

        Dim COL1 As DataColumn
        Dim COL2 As DataColumn
        Dim COL3 As DataColumn
        Dim COL4 As DataColumn
        Dim COL5 As DataColumn
        Dim COL6 As DataColumn
        Dim COL7 As DataColumn
        Dim COL8 As DataColumn
        Dim COL9 As DataColumn
        Dim COL10 As DataColumn
        Dim COL11 As DataColumn
        Dim COL12 As DataColumn
        Dim COL13 As DataColumn
        Dim COL14 As DataColumn
        Dim COL15 As DataColumn
        Dim COL16 As DataColumn
        Dim COL17 As DataColumn

        Dim TARGET1 As Integer = 0
        Dim TARGET2 As Integer = 0
        Dim TARGET3 As Integer = 0
        Dim TARGET4 As Integer = 0
        Dim TARGET5 As Integer = 0
        Dim TARGET6 As Integer = 0
        Dim TARGET7 As Integer = 0
        Dim TARGET8 As Integer = 0
        Dim xVill As String = ""

        ''Start SetData2 For Report
        Dim tb As DataTable = New DataTable()
        tb.Clear()
        ' All report columns are strings, so counts and percentages are stored as text.
        COL1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        COL2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        COL3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        COL4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        COL5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        COL6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        COL7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        COL8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        COL9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        COL10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        COL11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        COL12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        COL13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        COL14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        COL15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        COL16 = New DataColumn("FIELD16", Type.GetType("System.String"))
        COL17 = New DataColumn("FIELD17", Type.GetType("System.String"))

        tb.Columns.Add(COL1)
        tb.Columns.Add(COL2)
        tb.Columns.Add(COL3)
        tb.Columns.Add(COL4)
        tb.Columns.Add(COL5)
        tb.Columns.Add(COL6)
        tb.Columns.Add(COL7)
        tb.Columns.Add(COL8)
        tb.Columns.Add(COL9)
        tb.Columns.Add(COL10)
        tb.Columns.Add(COL11)
        tb.Columns.Add(COL12)
        tb.Columns.Add(COL13)
        tb.Columns.Add(COL14)
        tb.Columns.Add(COL15)
        tb.Columns.Add(COL16)
        tb.Columns.Add(COL17)
        ''End SetData2 For Report

        Try

            ' Cleared first so a rerun replaces the rows rather than appending.
            ListView1.Items.Clear()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dRows = ds.Tables(0).Rows(i)
                ' dsRpt2 is emptied here and receives tb only after the loop, so if a row throws,
                ' dsRpt2 is left with no table.
                dsRpt2.Tables.Clear()

                newRows = tb.NewRow
                ' The hidden first two columns receive the raw TAMBON and VILLAGE codes.
                lvi = ListView1.Items.Add(dRows("TAMBON"))
                lvi.SubItems.Add(dRows("VILLAGE"))

                ' TAMBON is the concatenated CHANGWAT+AMPUR+TAMBON code; "000000" rows get the
                ' outside-area label. Otherwise VILLAGE "00" uses the tambon name plus VILLANAME,
                ' and numbered villages use the tambon name plus the number without its leading
                ' zero, e.g. "03" becomes 3.
                If dRows("TAMBON") <> "000000" Then
                    If dRows("VILLAGE") = "00" Then
                        xVill = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dRows("TAMBON")) & " " & dRows("VILLANAME")
                        lvi.SubItems.Add(xVill)
                    Else
                        xVill = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dRows("TAMBON")) & " หมู่ " & CInt(dRows("VILLAGE")).ToString("0")
                        lvi.SubItems.Add(xVill)
                    End If
                Else
                    xVill = "นอกเขตฯ"
                    lvi.SubItems.Add(xVill)

                End If

                ' Each percentage is screened*100/target as a Double with two decimals, e.g. 45
                ' screened of 120 gives 37.50.
                lvi.SubItems.Add(CInt(dRows("TAGET4")).ToString("#,##0"))
                lvi.SubItems.Add(CInt(dRows("NCD4")).ToString("#,##0"))
                lvi.SubItems.Add(CDbl((dRows("NCD4") * 100) / dRows("TAGET4")).ToString("#0.00"))

                lvi.SubItems.Add(CInt(dRows("TAGET3")).ToString("#,##0"))
                lvi.SubItems.Add(CInt(dRows("NCD3")).ToString("#,##0"))
                lvi.SubItems.Add(CDbl((dRows("NCD3") * 100) / dRows("TAGET3")).ToString("#0.00"))

                lvi.SubItems.Add(CInt(dRows("TAGET5")).ToString("#,##0"))
                lvi.SubItems.Add(CInt(dRows("NCD5")).ToString("#,##0"))
                lvi.SubItems.Add(CDbl((dRows("NCD5") * 100) / dRows("TAGET5")).ToString("#0.00"))


                ' Even-indexed rows get a light background for striping.
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If

                ' Running totals pair as TARGET4/TARGET2 for 30-59, TARGET3/TARGET1 for 60 and
                ' over, and TARGET5/TARGET6 for 30 and over; the totals row uses the same pairs.
                TARGET4 = TARGET4 + dRows("TAGET4")
                TARGET2 = TARGET2 + dRows("NCD4")

                TARGET3 = TARGET3 + dRows("TAGET3")
                TARGET1 = TARGET1 + dRows("NCD3")

                TARGET5 = TARGET5 + dRows("TAGET5")
                TARGET6 = TARGET6 + dRows("NCD5")

                ''Start SetData For Report
                newRows("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                ' FIELD1 and FIELD2 repeat the service-unit name and the period on every row so
                ' the report can take its header from any row; FIELD16 and FIELD17 likewise carry
                ' the band captions.
                newRows("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                newRows("FIELD3") = xVill
                newRows("FIELD4") = dRows("TAGET4")
                newRows("FIELD5") = dRows("NCD4")
                ' The report receives the same two-decimal percentage text as the list.
                newRows("FIELD6") = CDbl((dRows("NCD4") * 100) / dRows("TAGET4")).ToString("#0.00")
                newRows("FIELD10") = dRows("TAGET3")
                newRows("FIELD11") = dRows("NCD3")
                newRows("FIELD12") = CDbl((dRows("NCD3") * 100) / dRows("TAGET3")).ToString("#0.00")
                newRows("FIELD13") = dRows("TAGET5")
                newRows("FIELD14") = dRows("NCD5")
                newRows("FIELD15") = CDbl((dRows("NCD5") * 100) / dRows("TAGET5")).ToString("#0.00")
                newRows("FIELD16") = "30 - 59 ปี"
                newRows("FIELD17") = "30 ปี ขึ้นไป (ภาพรวม)"
                tb.Rows.Add(newRows)
                ''End SetData For Report

            Next

            ' tb is attached once, after all rows, so dsRpt2.Tables(0) is this summary table.
            dsRpt2.Tables.Add(tb)
            ' Totals row: blank hidden codes and a label in the name column; its percentages come
            ' from the summed counts, not from an average of the row percentages.
            lvi = ListView1.Items.Add("")
            lvi.SubItems.Add("")
            lvi.SubItems.Add("รวม")
            lvi.SubItems.Add(TARGET4.ToString("#,##0"))
            lvi.SubItems.Add(TARGET2.ToString("#,##0"))
            lvi.SubItems.Add(CDbl((TARGET2 * 100) / TARGET4).ToString("#0.00"))
            lvi.SubItems.Add(TARGET3.ToString("#,##0"))
            lvi.SubItems.Add(TARGET1.ToString("#,##0"))
            lvi.SubItems.Add(CDbl((TARGET1 * 100) / TARGET3).ToString("#0.00"))
            lvi.SubItems.Add(TARGET5.ToString("#,##0"))
            lvi.SubItems.Add(TARGET6.ToString("#,##0"))
            lvi.SubItems.Add(CDbl((TARGET6 * 100) / TARGET5).ToString("#0.00"))


        Catch ex As Exception
            ' A failure while building rows is shown in a message box, leaving any rows already
            ' added in ListView1.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the summary, then records processing time, user and period in l_reports row 23 so
    ''' ShowUpdate can restore them the next time the form loads; the record is written even when
    ''' the query returned no rows.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        ShowData()

        ' Takes the first four characters of MySQL_Sysdate minus 543 plus the next ten, giving a
        ' 14-character stamp that ShowUpdate parses back by adding 543.
        Dim strCurrenttime As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' The user ID goes through SqlText; both dates are picker values with the year reduced by
        ' 543, e.g. 25670131 is stored as 20240131.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_reports", "D_UPDATE = '" & strCurrenttime & "',USER_REC = '" & SqlText(vUSERID) & "',DATE_END = '" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "',DATE_START = '" & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "'", "ROWID = '23'")
    End Sub

    ''' <summary>
    ''' Doubles every backslash, then every single quote, so the value fits inside a quoted MySQL
    ''' string literal, e.g. a\b'c becomes a\\b''c.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Replace(Replace(CStr(value), "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' Lists individual people for ListView2 using three SQL fragments: village (chkVill), age band
    ''' (chkAge with cboAge) and screening status (optShow1-3). Rows are grouped by PID, so each
    ''' person appears once with the latest DATE_SERV among the rows that pass the filter.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor

        Dim ds As DataSet
        Dim strCurrenttime As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)

        Dim wVill As String = ""
        Dim wVill2 As String = ""
        Dim wView As String = ""
        Dim wAge As String = ""

        If chkVill.Checked Then
            ' The key's length shows which Load UNION half produced it: longer than four
            ' characters is matched against TAMBON+VILLANAME, otherwise against TAMBON+VILLAGE.
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                wVill = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & SqlText(cboVillage.SelectedValue) & "'"
                wVill2 = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & SqlText(cboVillage.SelectedValue) & "'"
            Else
                wVill = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & SqlText(cboVillage.SelectedValue) & "'"
                wVill2 = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & SqlText(cboVillage.SelectedValue) & "'"
            End If
        Else
            wVill = ""
            wVill2 = ""
        End If

        ' optShow1 adds no screening condition. optShow2 keeps Z133 rows dated inside the range.
        ' optShow3 keeps people with no diagnosis row or with rows outside the range, then
        ' excludes anyone with a Z133 row inside the range, so a person screened in the period
        ' never appears.
        If optShow1.Checked Then
            wView = " "
        ElseIf optShow2.Checked Then
            wView = " AND ((DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")) AND (DIAGCODE = 'Z133') "
        ElseIf optShow3.Checked Then
            wView = " AND ((DATE_SERV < " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " OR DATE_SERV > " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") OR B.ROWID IS NULL) AND A.PID NOT IN(SELECT PID FROM m_diagnosis_opd WHERE DIAGCODE = 'Z133' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ))"
        End If

        ' Unticked, the filter is age 30 or over at the end date. Ticked, cboAge index 0 is 30+ at
        ' the end date and at most 59 at the start date, and index 1 is 60+ at the end date; any
        ' other index adds no age filter.
        If chkAge.Checked = False Then
            wAge = " AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 30)"
        Else
            If cboAge.SelectedIndex = 0 Then
                wAge = "AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 30 AND (DATE_FORMAT(" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 59)" '30-59 ปี
            ElseIf cboAge.SelectedIndex = 1 Then
                wAge = "AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60)" '60 ปีขึ้นไป
            End If
        End If

        ' Each fragment starts with AND because it is appended after fixed conditions: the age
        ' condition before DISCHARGE, the village and screening conditions after TYPEAREA. Rows
        ' are ordered by village, numeric house number (HOUSE+0), then name.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,C.VILLANAME,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,MAX(DATE_SERV) AS DATE_SERV,PROVIDER,B.D_UPDATE,B.CODE_ID,B.STATUS_AF AS STATUS_AF_X,A.STATUS_AF AS STATUS_A,TYPEAREA,C.HOUSE,C.VILLAGE",
                                  "m_person A LEFT JOIN m_diagnosis_opd B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) LEFT JOIN m_chronic D ON(A.PID = D.PID)",
                                  "WHERE (A.STATUS_AF <> '8') " & wAge & " AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')   " & wVill & wView & "  GROUP BY PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

        ' With rows, the count label and cmdPrintReport2 are updated; with none, the list is
        ' cleared and the label shows zero while dsRpt keeps its earlier table.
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
    ''' Fills ListView2 with one row per person and builds a 14-column string table for the
    ''' name-list RDLC, which becomes the only table in dsRpt. Missing fields get placeholders, and
    ''' CID or name decode failures show an error text without stopping the loop.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim cAge() As String
        Dim dRows As DataRow
        Dim newRows As DataRow
        Dim lvi As ListViewItem

        Dim COL1 As DataColumn
        Dim COL2 As DataColumn
        Dim COL3 As DataColumn
        Dim COL4 As DataColumn
        Dim COL5 As DataColumn
        Dim COL6 As DataColumn
        Dim COL7 As DataColumn
        Dim COL8 As DataColumn
        Dim COL9 As DataColumn
        Dim COL10 As DataColumn
        Dim COL11 As DataColumn
        Dim COL12 As DataColumn
        Dim COL13 As DataColumn
        Dim COL14 As DataColumn
        Dim xName As String = ""

        ''Start SetData2 For Report
        Dim tb As DataTable = New DataTable()
        tb.Clear()
        COL1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        COL2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        COL3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        COL4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        COL5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        COL6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        COL7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        COL8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        COL9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        COL10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        COL11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        COL12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        COL13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        COL14 = New DataColumn("FIELD14", Type.GetType("System.String"))

        tb.Columns.Add(COL1)
        tb.Columns.Add(COL2)
        tb.Columns.Add(COL3)
        tb.Columns.Add(COL4)
        tb.Columns.Add(COL5)
        tb.Columns.Add(COL6)
        tb.Columns.Add(COL7)
        tb.Columns.Add(COL8)
        tb.Columns.Add(COL9)
        tb.Columns.Add(COL10)
        tb.Columns.Add(COL11)
        tb.Columns.Add(COL12)
        tb.Columns.Add(COL13)
        tb.Columns.Add(COL14)
        ''End SetData2 For Report

        Dim strAGE As String = ""
        Dim strAGENAME As String = ""
        Dim strDATE_SERV As String = ""
        Dim strDATE_CHK As String = ""
        Dim strVILL As String = ""
        Dim strProvider As String = ""
        Dim strCID As String = ""
        Dim strbirth As String

        Try
            ' BeginUpdate suspends repainting during the loop so the list redraws once at
            ' EndUpdate.
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dRows = ds.Tables(0).Rows(i)
                ' dsRpt stays empty until tb is added after the loop.
                dsRpt.Tables.Clear()

                newRows = tb.NewRow

                ' ROWID comes from the left-joined diagnosis table, so it is DBNull for people
                ' with no diagnosis row; the row colour below depends on this.
                If Not IsDBNull(dRows("ROWID")) Then
                    lvi = ListView2.Items.Add(dRows("ROWID"))
                Else
                    lvi = ListView2.Items.Add("")
                End If

                If Not IsDBNull(dRows("PID")) Then
                    lvi.SubItems.Add(dRows("PID"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(dRows("HN")) Then
                    lvi.SubItems.Add(dRows("HN"))
                Else
                    lvi.SubItems.Add("-")
                End If

                ' CID is decoded twice, once for the list and once for the report; a decode
                ' exception shows an error text and leaves the report CID empty.
                If Not IsDBNull(dRows("CID")) Then
                    Try
                        lvi.SubItems.Add(Decode(dRows("CID")))
                        strCID = Decode(dRows("CID"))
                    Catch ex As Exception
                        lvi.SubItems.Add("ข้อมูลผิดพลาด")
                        strCID = ""
                    End Try
                Else
                    lvi.SubItems.Add("-")
                    strCID = ""
                End If
                ' The prename code is looked up to its display text and joined directly in front
                ' of the decoded first name.
                If Not IsDBNull(dRows("PRENAME")) Then
                    xName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dRows("PRENAME"))
                Else
                    xName = ""
                End If

                Try
                    lvi.SubItems.Add(xName & Decode(dRows("NAME")) & " " & Decode(dRows("LNAME")))

                    strAGENAME = xName & Decode(dRows("NAME")) & " " & Decode(dRows("LNAME"))
                Catch ex As Exception
                    lvi.SubItems.Add("ข้อมูลผิดพลาด")
                    strAGENAME = ""
                End Try

                If IsDBNull(dRows("BIRTH")) Then
                    lvi.SubItems.Add("")
                    lvi.SubItems.Add("")
                    strAGE = ""
                Else
                    ' BIRTH is yyyyMMdd; its year is raised by 543 before parsing under the
                    ' current culture, e.g. 19940215 becomes 25370215. CheckDate must accept the
                    ' dd/MM/yyyy form before any age is computed.
                    strbirth = CDbl(dRows("BIRTH").ToString.Substring(0, 4)) + 543 & dRows("BIRTH").ToString.Substring(4, 4)
                    If CheckDate(Date.ParseExact(strbirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) Then
                        Dim date1 As Date = Date.ParseExact(strbirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim yy As Integer = 0, mm As Integer = 0, dd As Integer = 0, age As String = Nothing
                        If date1 < DateTime.Now Then

                            ' The elapsed TimeSpan is turned into a DateTime counted from
                            ' 0001-01-01, and one is taken from each part, e.g. a 40-day span
                            ' lands on 0001-02-10 and reads 0 years 1 month 9 days. Months and
                            ' days therefore follow year one's calendar, not the real one.
                            Dim span As TimeSpan = DateTime.Now - date1
                            Dim dateDiff As DateTime = New DateTime(span.Ticks)

                            yy = dateDiff.Year - 1
                            mm = dateDiff.Month - 1
                            dd = dateDiff.Day - 1

                            age = yy.ToString & " ปี " & mm.ToString & " เดือน " & dd.ToString & " วัน "
                            ' Only the whole years go to the report age field.
                            strAGE = yy.ToString
                        Else
                            ' A birth date not before now puts the same message in the list and in
                            ' the report age field.
                            age = "วันเดือนปีเกิดไม่ถูกต้อง"
                            strAGE = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If

                        lvi.SubItems.Add(Date.ParseExact(strbirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        lvi.SubItems.Add(age)
                    Else
                        lvi.SubItems.Add("")
                        lvi.SubItems.Add("")
                        strAGE = ""
                    End If
                End If

                ' VILLAGE "00" shows VILLANAME after the house number, and numbered villages show
                ' the number without its leading zero; a missing HOUSE shows a not-recorded text
                ' and gives an empty report address.
                If Not IsDBNull(dRows("HOUSE")) Then
                    If dRows("VILLAGE") = "00" Then
                        lvi.SubItems.Add(dRows("HOUSE") & " " & dRows("VILLANAME"))
                        strVILL = dRows("HOUSE") & " หมู่ " & dRows("VILLANAME")
                    Else
                        lvi.SubItems.Add(dRows("HOUSE") & " หมู่ " & CInt(dRows("VILLAGE")).ToString("0"))
                        strVILL = dRows("HOUSE") & " หมู่ " & CInt(dRows("VILLAGE")).ToString("0")
                    End If
                Else
                    lvi.SubItems.Add("ไม่บันทึก")
                    strVILL = ""
                End If

                If Not IsDBNull(dRows("DATE_SERV")) Then
                    ' DATE_SERV is compared late-bound with the range bounds, each year reduced by
                    ' 543; as yyyyMMdd text, string order matches date order. A date outside the
                    ' range, which optShow1 and optShow3 can return, is blanked so only in-range
                    ' dates show.
                    If dRows("DATE_SERV") < DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) Or dRows("DATE_SERV") > DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) Then
                        lvi.SubItems.Add("")
                        lvi.SubItems.Add("")
                        strDATE_SERV = ""
                    Else
                        ' The raw value goes to the hidden column and the formatted date, with its
                        ' year raised by 543, to the visible one.
                        lvi.SubItems.Add(dRows("DATE_SERV"))
                        lvi.SubItems.Add(Date.ParseExact(CDbl(dRows("DATE_SERV").ToString.Substring(0, 4)) + 543 & dRows("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        strDATE_SERV = Date.ParseExact(CDbl(dRows("DATE_SERV").ToString.Substring(0, 4)) + 543 & dRows("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    End If
                Else
                    lvi.SubItems.Add("")
                    lvi.SubItems.Add("")
                    strDATE_SERV = ""
                End If


                If Not IsDBNull(dRows("PROVIDER")) Then
                    ' The provider code is looked up to a display name.
                    lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dRows("PROVIDER")))
                Else
                    lvi.SubItems.Add("ไม่บันทึก")
                End If

                ' The colour rules run in order and later ones win: ROWID is either null or not,
                ' so each row ends pink (no diagnosis row) or yellow-green, and an existing
                ' DATE_SERV outside the range turns it pink again. The stripe colour is always
                ' replaced.
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If

                If IsDBNull(dRows("ROWID")) Then
                    lvi.BackColor = Color.LightPink
                End If

                If Not IsDBNull(dRows("ROWID")) Then
                    lvi.BackColor = Color.GreenYellow
                End If

                If Not IsDBNull(dRows("DATE_SERV")) Then
                    If dRows("DATE_SERV") < DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) Or dRows("DATE_SERV") > DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) Then
                        lvi.BackColor = Color.LightPink
                    End If
                End If


                ''Start SetData For Report
                newRows("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                newRows("FIELD2") = "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                ' FIELD3 is the 1-based position of the person in the query order.
                newRows("FIELD3") = (i + 1).ToString
                newRows("FIELD4") = strAGENAME
                newRows("FIELD5") = strCID
                newRows("FIELD6") = dRows("PID")
                newRows("FIELD7") = strAGE
                newRows("FIELD8") = strVILL
                newRows("FIELD9") = strDATE_SERV
                ' FIELD14 carries the list title for the selected option, repeated on every row;
                ' with no option checked it stays unset.
                If optShow1.Checked Then
                    newRows("FIELD14") = "รายชื่อกลุ่มเป้าหมายทั้งหมดในการคัดกรองภาวะซึมเศร้า"
                ElseIf optShow2.Checked Then
                    newRows("FIELD14") = "รายชื่อกลุ่มเป้าหมายการคัดกรองคัดกรองภาวะซึมเศร้า ที่ดำเนินการคัดกรองแล้ว"
                ElseIf optShow3.Checked Then
                    newRows("FIELD14") = "รายชื่อกลุ่มเป้าหมายการคัดกรองคัดกรองภาวะซึมเศร้า ที่ยังไม่ดำเนินการคัดกรอง"
                End If

                tb.Rows.Add(newRows)
            Next
            ' EndUpdate sits inside the Try, so it runs only after every row succeeds; tb is then
            ' added as the only table of dsRpt.
            ListView2.EndUpdate()
            ''End SetData For Report

            dsRpt.Tables.Add(tb)
        Catch ex As Exception
            ' A failure outside the inner Try blocks, such as a date ParseExact rejects, stops the
            ' loop and is shown here.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the detail query with the current village, age and screening-status settings.
    ''' </summary>
    Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
        ShowData2()
    End Sub

    ''' <summary>
    ''' Shows the summary table from dsRpt2 through rptDepression.rdlc in the Reports folder under
    ''' the startup path; the name DataSet20F must match the dataset name the report layout expects.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim frmRptDialog As New frmReportView
        Dim RateId As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        With frmRptDialog.ReportViewer1
            .LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDepression.rdlc"
            .LocalReport.DataSources.Clear()

            ' The shared data source object is renamed and pointed at the current table each time,
            ' then added to this new viewer.
            CurrentReportDataSource.Name = "DataSet20F"
            CurrentReportDataSource.value = dsRpt2.Tables(0)

            .LocalReport.DataSources.Add(CurrentReportDataSource)
        End With

        ' When ClsLicense.strForTest is "1", the viewer is prepared but the dialog is not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frmRptDialog.ShowDialog()
        End If


    End Sub

    ''' <summary>
    ''' Works like cmdPrintReport1_Click, but uses the name-list layout and dsRpt, which
    ''' DisplayData2 fills.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim frmRptDialog As New frmReportView
        Dim RateId As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        With frmRptDialog.ReportViewer1
            .LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDepressionName.rdlc"
            .LocalReport.DataSources.Clear()

            CurrentReportDataSource.Name = "DataSet20F"
            CurrentReportDataSource.value = dsRpt.Tables(0)

            .LocalReport.DataSources.Add(CurrentReportDataSource)
        End With

        If ClsLicense.strForTest = "1" Then
        Else
            frmRptDialog.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Uses the same summary table as cmdPrintReport1_Click with the graph report layout.
    ''' </summary>
    Private Sub cmdGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGraph.Click
        Dim frmRptDialog As New frmReportView
        Dim RateId As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        With frmRptDialog.ReportViewer1
            .LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDepressiongraph.rdlc"
            .LocalReport.DataSources.Clear()

            CurrentReportDataSource.Name = "DataSet20F"
            CurrentReportDataSource.value = dsRpt2.Tables(0)

            .LocalReport.DataSources.Add(CurrentReportDataSource)
        End With

        If ClsLicense.strForTest = "1" Then
        Else
            frmRptDialog.ShowDialog()
        End If
    End Sub
End Class
