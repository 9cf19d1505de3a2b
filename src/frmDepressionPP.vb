' Builds a depression-screening report form with two views: a per-village summary of target and
' screened counts in three age groups, and a drill-down list of individual people. Both are read
' from MySQL through ClsBusiness.Lc_Business and also fed to RDLC reports. On load, the village
' picker and both list views are set up, and ShowUpdate restores the date range and last-run time
' stored in row 22 of l_reports. The process button runs ShowData, which hands its rows to
' DisplayData, then writes the range and a timestamp back to that same row. DisplayData and
' DisplayData2 fill the list views and also build string tables in dsRpt2 and dsRpt, which the
' print and graph buttons bind as the report data source DataSet20F. Dates move between the
' database's yyyyMMdd years and the current culture's years by subtracting or adding 543.
Imports Microsoft.Reporting.WinForms

Public Class frmDepressionPP
    ''' <summary>
    ''' Holds the last village summary result from ShowData, which passes it on to DisplayData.
    ''' </summary>
    Dim ds As DataSet
    ''' <summary>
    ''' Holds the one-table set built by DisplayData2 for the name-list report; its table is
    ''' replaced on each run so Tables(0) is the latest list.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Same role as dsRpt for the village summary: filled by DisplayData and read by both the
    ''' summary print and the graph.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is an Object; the three report handlers share this one
    ''' instance, reassign its Name and Value each time, and cast it back to ReportDataSource.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource

    ''' <summary>
    ''' Receives the formatted last-processing time in ShowUpdate.
    ''' </summary>
    Dim tmpUpdate As String = ""

    Private Sub frmDepression_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Index 0 selects the 15–59 filter and index 1 the 60-and-over filter in ShowData2.
        cboAge.SelectedIndex = 0

        ' Report buttons start disabled; ShowData enables them only when its query returns rows,
        ' so the print handlers never read Tables(0) before DisplayData has put a table there.
        cmdShow2.Enabled = False
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        cmdGraph.Enabled = False

        ' Blanked here. ShowUpdate fills them when a stored run exists and ShowData overwrites
        ' them with the picker range; both report tables copy their text into FIELD2.
        Label5.Text = "" : Label4.Text = ""

        Dim dssub As DataSet
        ' Villages coded '00' take their key (TV) and label from VILLANAME, all others from
        ' VILLAGE, so the two halves of the UNION produce keys of different shapes, which
        ' ShowData2 tells apart by length. VILLANAME+0 forces a numeric sort on that column.
        dssub = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        ' SelectedIndex 0 can only be set when at least one row exists, so an empty result leaves
        ' the combo unbound.
        If dssub.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = dssub.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        With ListView1
            ' The first two columns have width 0: they hold each row's tambon and village codes
            ' without showing them. DisplayData must add subitems in this exact order: 15–59, then
            ' 60 and over, then all ages.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            '
            .Columns.Add("เป้าหมาย (15-59 ปี)", 120, HorizontalAlignment.Right)
            .Columns.Add("คัดกรอง (15-59 ปี)", 120, HorizontalAlignment.Right)
            .Columns.Add("%คัดกรอง (15-59 ปี)", 120, HorizontalAlignment.Right)
            '
            .Columns.Add("เป้าหมาย (60 ปีขึ้นไป)", 120, HorizontalAlignment.Right)
            .Columns.Add("คัดกรอง (60 ปีขึ้นไป)", 120, HorizontalAlignment.Right)
            .Columns.Add("%คัดกรอง (60 ปีขึ้นไป)", 120, HorizontalAlignment.Right)
            '
            .Columns.Add("เป้าหมาย (ทั้งหมด)", 120, HorizontalAlignment.Right)
            .Columns.Add("คัดกรอง (ทั้งหมด)", 120, HorizontalAlignment.Right)
            .Columns.Add("%คัดกรอง (ทั้งหมด)", 120, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        '
        With ListView2
            ' ROWID and DATE_SERV are hidden width-0 columns; DisplayData2 adds exactly one
            ' subitem per column so every value lines up with its header.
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
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' Restores the last stored range into the pickers, so the next Process run starts from it.
        ShowUpdate()

    End Sub

    ''' <summary>
    ''' Reads the l_reports row with ROWID '22', which cmdProcess_Click writes, and turns its stored
    ''' yyyyMMddHHmmss and yyyyMMdd strings into the window title, labels and pickers. IFNULL maps
    ''' missing values to '', so an empty D_UPDATE means no run has been saved, and only the
    ''' not-processed note is added.
    ''' </summary>
    Private Sub ShowUpdate()
        Me.Text = "รายงานการคัดกรองภาวะซึมเศร้า"
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '22' ")
        If ds.Tables(0).Rows.Count > 0 Then
            If ds.Tables(0).Rows(0)("D_UPDATE") <> "" Then
                Dim sp As String = ds.Tables(0).Rows(0)("D_UPDATE")
                ' Each stored string is cut after its fourth character: 543 is added to the year
                ' and the rest is appended before parsing in the current culture. For example, a
                ' stored year of 2000 becomes 2543 followed by the ten digits of month, day and
                ' time. The parse expects exactly fourteen digits, the length cmdProcess_Click
                ' writes.
                Me.Text = Me.Text & " (ประมวลผลครั้งล่าสุดเมือ " & DateTime.ParseExact(CDbl(sp.ToString().Substring(0, 4)) + 543 & sp.ToString().Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
                tmpUpdate = DateTime.ParseExact(CDbl(sp.ToString().Substring(0, 4)) + 543 & sp.ToString().Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")

                ' DATE_START and DATE_END are read only when D_UPDATE is non-empty; they use the
                ' same year shift with a four-digit month-day tail.
                Label4.Text = DateTime.ParseExact(CDbl(ds.Tables(0).Rows(0)("DATE_START").ToString().Substring(0, 4)) + 543 & ds.Tables(0).Rows(0)("DATE_START").ToString().Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Label5.Text = DateTime.ParseExact(CDbl(ds.Tables(0).Rows(0)("DATE_END").ToString().Substring(0, 4)) + 543 & ds.Tables(0).Rows(0)("DATE_END").ToString().Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                ' Value is given a dd/MM/yyyy string, which VB converts back to a Date under the
                ' current culture; this puts the last processed range back into the pickers.
                DateTimePicker1.Value = DateTime.ParseExact(CDbl(ds.Tables(0).Rows(0)("DATE_START").ToString().Substring(0, 4)) + 543 & ds.Tables(0).Rows(0)("DATE_START").ToString().Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                DateTimePicker2.Value = DateTime.ParseExact(CDbl(ds.Tables(0).Rows(0)("DATE_END").ToString().Substring(0, 4)) + 543 & ds.Tables(0).Rows(0)("DATE_END").ToString().Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            Else
                Me.Text = Me.Text & " (ยังไม่มีการประมวลผลข้อมูล)"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Counts, per village, the people in three age groups and how many of them have a Z133
    ''' diagnosis dated inside the picker range. It then enables the report buttons and passes the
    ''' rows to DisplayData. Every picker date is turned into an unquoted yyyyMMdd number with 543
    ''' taken off the year; MySQL reads it as a date inside DATE_FORMAT and compares it directly
    ''' with DATE_SERV.
    ''' </summary>
    Private Sub ShowData()
        Cursor.Current = Cursors.WaitCursor
        Dim StrSql As String
        Dim sdate As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString().Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString().Substring(4, 4)

        ' Age at a date is the year difference minus one when that date's month-day falls before
        ' the birth month-day, because the comparison yields 1 or 0. For example, with an end date
        ' in March and a June birth 60 calendar years earlier, 60 − 1 gives 59.
        Dim strPid = "" : Dim StrVill = "" : Dim strdiag = "" : Dim strdiag2 = ""
        ' These labels carry the range of the most recent ShowData run into FIELD2 of both report
        ' tables. TAGET3 counts people aged 60 or more at the end date. TAGET4 counts people at
        ' least 15 at the end date and at most 59 at the start date. TAGET5 counts everyone 15 or
        ' more at the end date. Each NCD column adds to its TAGET condition a DATE_SERV inside the
        ' range and diagnosis code Z133.
        Label4.Text = DateTimePicker1.Value.ToString("d MMMM yyyy") : Label5.Text = DateTimePicker2.Value.ToString("d MMMM yyyy")
        '
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
            ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
            ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60 ) THEN A.PID END)) AS TAGET3," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
            ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
            ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60 ) AND (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & _
            CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") " & strPid & " AND (B.DIAGCODE = 'Z133')  THEN A.PID END)) AS NCD3," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
            ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
            ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15 AND (DATE_FORMAT(" & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
            ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
            ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 59) THEN A.PID END)) AS TAGET4," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
            ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
            ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15 AND (DATE_FORMAT(" & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
            ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
            ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 59) AND (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & _
            CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") " & strPid & "  AND (B.DIAGCODE = 'Z133')  THEN A.PID END)) AS NCD4," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
            ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
            ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15 ) THEN A.PID END)) AS TAGET5," & _
            "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
            ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
            ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15 ) AND (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & _
            CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") " & strPid & " AND (B.DIAGCODE = 'Z133')  THEN A.PID END)) AS NCD5", _
            "m_person A LEFT JOIN m_diagnosis_opd B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", _
            "WHERE (A.STATUS_AF <> '8' ) AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') " & _
            " GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")

        ' The query groups by hospital, tambon, village and village name and keeps only people
        ' with a non-empty home village, so each row is one village. COUNT(DISTINCT PID) counts a
        ' person once even though the LEFT JOIN repeats them for every diagnosis row. With no
        ' rows, all report buttons are disabled and the summary list is emptied.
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
            ListView1.Items.Clear()
        End If
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Fills ListView1 with one line per village plus a total line, and builds a matching
    ''' FIELD1–FIELD17 table for the summary and graph reports that replaces whatever dsRpt2 held.
    ''' An exception in the loop is shown in a message box and leaves the list partly filled.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim aryTable As String() = Nothing
        Dim _cell As DataColumn
        Dim _cell1 As DataColumn, _cell2 As DataColumn, _cell3 As DataColumn, _cell4 As DataColumn, _cell5 As DataColumn, _cell6 As DataColumn
        Dim _cell7 As DataColumn, _cell8 As DataColumn, _cell9 As DataColumn, _cell10 As DataColumn, _cell11 As DataColumn, _cell12 As DataColumn
        Dim _cell13 As DataColumn, _cell14 As DataColumn, _cell15 As DataColumn, _cell16 As DataColumn
        Dim row As DataRow, row2 As DataRow
        Dim table As DataTable
        Dim li As ListViewItem

        Dim cnt As Integer = 0
        Dim sumTaget4 As Integer = 0
        Dim sumNcd4 As Integer = 0
        Dim sumTaget3 As Integer = 0
        Dim sumNcd3 As Integer = 0
        Dim sumTaget5 As Integer = 0
        Dim sumNcd5 As Integer = 0
        Dim StrVill As String = ""

        ' Every report column is typed String, so counts are stored as their text and percentages
        ' as already formatted text.
        table = New DataTable
        table.Clear()
        '
        _cell = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        _cell1 = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        _cell2 = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        _cell3 = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        _cell4 = New DataColumn("FIELD5", System.Type.GetType("System.String"))
        _cell5 = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        _cell6 = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        _cell7 = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        _cell8 = New DataColumn("FIELD9", System.Type.GetType("System.String"))
        _cell9 = New DataColumn("FIELD10", System.Type.GetType("System.String"))
        _cell10 = New DataColumn("FIELD11", System.Type.GetType("System.String"))
        _cell11 = New DataColumn("FIELD12", System.Type.GetType("System.String"))
        _cell12 = New DataColumn("FIELD13", System.Type.GetType("System.String"))
        _cell13 = New DataColumn("FIELD14", System.Type.GetType("System.String"))
        _cell14 = New DataColumn("FIELD15", System.Type.GetType("System.String"))
        _cell15 = New DataColumn("FIELD16", System.Type.GetType("System.String"))
        _cell16 = New DataColumn("FIELD17", System.Type.GetType("System.String"))
        '
        table.Columns.Add(_cell)
        table.Columns.Add(_cell1)
        table.Columns.Add(_cell2)
        table.Columns.Add(_cell3)
        table.Columns.Add(_cell4)
        table.Columns.Add(_cell5)
        table.Columns.Add(_cell6)
        table.Columns.Add(_cell7)
        table.Columns.Add(_cell8)
        table.Columns.Add(_cell9)
        table.Columns.Add(_cell10)
        table.Columns.Add(_cell11)
        table.Columns.Add(_cell12)
        table.Columns.Add(_cell13)
        table.Columns.Add(_cell14)
        table.Columns.Add(_cell15)
        table.Columns.Add(_cell16)
        Try
            ListView1.Items.Clear()

            For z As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(z)
                ' Emptying dsRpt2 before the new table is added after the loop leaves that table
                ' as Tables(0), which the print and graph handlers read.
                Call dsRpt2.Tables.Clear()
                row2 = table.NewRow

                ' The item text fills the hidden tambon column, and the village code follows in
                ' the hidden second column.
                li = ListView1.Items.Add(row("TAMBON"))
                li.SubItems.Add(row("VILLAGE"))


                ' Tambon '000000' gets the fixed out-of-area label. Village '00' uses the tambon
                ' name plus VILLANAME; any other village uses the tambon name plus its number,
                ' e.g. VILLAGE '07' becomes หมู่ 7 through CInt.
                If row("TAMBON") <> "000000" Then
                    If row("VILLAGE") = "00" Then
                        StrVill = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(row("TAMBON")) & " " & row("VILLANAME")
                        li.SubItems.Add(StrVill)
                    Else
                        StrVill = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(row("TAMBON")) & " หมู่ " & CInt(row("VILLAGE")).ToString("0")
                        li.SubItems.Add(StrVill)
                    End If
                Else
                    StrVill = "นอกเขตฯ"
                    li.SubItems.Add(StrVill)
                End If


                '
                li.SubItems.Add(CInt(row("TAGET4")).ToString("#,##0"))
                li.SubItems.Add(CInt(row("NCD4")).ToString("#,##0"))
                ' Percent screened is NCD × 100 divided by the target, giving a Double formatted
                ' to two places; e.g. 30 screened of 120 gives 3000 / 120 = 25, shown as 25.00.
                li.SubItems.Add(CDbl((row("NCD4") * 100) / row("TAGET4")).ToString("#0.00"))
                '
                li.SubItems.Add(CInt(row("TAGET3")).ToString("#,##0"))
                li.SubItems.Add(CInt(row("NCD3")).ToString("#,##0"))
                li.SubItems.Add(CDbl((row("NCD3") * 100) / row("TAGET3")).ToString("#0.00"))
                '
                li.SubItems.Add(CInt(row("TAGET5")).ToString("#,##0"))
                li.SubItems.Add(CInt(row("NCD5")).ToString("#,##0"))
                li.SubItems.Add(CDbl((row("NCD5") * 100) / row("TAGET5")).ToString("#0.00"))

                ' Even-indexed rows get a tint, striping the list.
                If li.Index Mod 2 = 0 Then li.BackColor = Color.MintCream

                ' Running sums for the total line, whose percentages are computed from these sums
                ' rather than averaged from the village percentages.
                sumTaget4 = sumTaget4 + CInt(row("TAGET4"))
                sumNcd4 = sumNcd4 + CInt(row("NCD4"))
                sumTaget3 = sumTaget3 + CInt(row("TAGET3"))
                sumNcd3 = sumNcd3 + CInt(row("NCD3"))
                sumTaget5 = sumTaget5 + CInt(row("TAGET5"))
                sumNcd5 = sumNcd5 + CInt(row("NCD5"))

                ' vHname goes into the heading after the หน่วยบริการ label, with รพ.สต. replaced
                ' by its long form.
                row2("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                row2("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text

                ' FIELD4–FIELD6 carry the 15–59 group, FIELD10–FIELD12 the 60-and-over group and
                ' FIELD13–FIELD15 all ages; FIELD16 and FIELD17 are fixed group captions.
                row2("FIELD3") = StrVill
                row2("FIELD4") = row("TAGET4") : row2("FIELD5") = row("NCD4") : row2("FIELD6") = CDbl((row("NCD4") * 100) / row("TAGET4")).ToString("#0.00")
                row2("FIELD10") = row("TAGET3") : row2("FIELD11") = row("NCD3") : row2("FIELD12") = CDbl((row("NCD3") * 100) / row("TAGET3")).ToString("#0.00")
                row2("FIELD13") = row("TAGET5") : row2("FIELD14") = row("NCD5") : row2("FIELD15") = CDbl((row("NCD5") * 100) / row("TAGET5")).ToString("#0.00")
                '
                row2("FIELD16") = "15 - 59 ปี"
                row2("FIELD17") = "15 ปี ขึ้นไป (ภาพรวม)"
                table.Rows.Add(row2)

            Next
            'สรุป
            dsRpt2.Tables.Add(table)

            ' The total line leaves the hidden code columns empty and goes into the list only, not
            ' into the report table.
            li = ListView1.Items.Add("")
            li.SubItems.Add("")
            li.SubItems.Add("รวม")
            li.SubItems.Add(sumTaget4.ToString("#,##0"))
            li.SubItems.Add(sumNcd4.ToString("#,##0"))
            ' Integer sums are multiplied and divided as in the village lines; e.g. sums of 45
            ' screened and 300 targets give 4500 / 300, shown as 15.00.
            li.SubItems.Add(((sumNcd4 * 100) / sumTaget4).ToString("#0.00"))
            li.SubItems.Add(sumTaget3.ToString("#,##0"))
            li.SubItems.Add(sumNcd3.ToString("#,##0"))
            li.SubItems.Add(((sumNcd3 * 100) / sumTaget3).ToString("#0.00"))
            li.SubItems.Add(sumTaget5.ToString("#,##0"))
            li.SubItems.Add(sumNcd5.ToString("#,##0"))
            li.SubItems.Add(((sumNcd5 * 100) / sumTaget5).ToString("#0.00"))


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the query for the current pickers, then records the run in l_reports row 22 so the next
    ''' ShowUpdate can restore it. The row is written whether or not ShowData found any rows.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        ShowData()
        ' Takes the first fourteen characters of MySQL_Sysdate with 543 subtracted from the year,
        ' the reverse of the shift ShowUpdate applies when reading D_UPDATE.
        Dim sdate As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString().Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString().Substring(4, 10)
        ' USER_REC has its backslashes and single quotes doubled before being placed inside the
        ' quoted literal. DATE_START and DATE_END are stored as yyyyMMdd with the year less 543,
        ' the form ShowUpdate expects.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_reports", "D_UPDATE = '" & sdate & "',USER_REC = '" & Replace(Replace(vUSERID, "\", "\\"), "'", "''") & "',DATE_END = '" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "',DATE_START = '" & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "'", "ROWID = '22'")

    End Sub

    ''' <summary>
    ''' Lists individual people for the drill-down view, filtered by village, screening status and
    ''' age group, and hands the rows to DisplayData2. The three filter strings are built separately
    ''' and appended to a single WHERE clause.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim StrSql As String

        Dim sdate As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString().Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString().Substring(4, 4)
        Dim strVill As String = ""
        Dim strPid As String = ""
        Dim strShowpid As String = ""
        Dim strAge As String = ""
        If chkVill.Checked = True Then
            ' The selected key has backslashes and quotes doubled before it is quoted. Keys longer
            ' than four characters are compared with C.TAMBON plus VILLANAME, shorter ones with
            ' C.TAMBON plus VILLAGE, matching the two key shapes built in the load handler.
            Dim selVill As String = Replace(Replace(cboVillage.SelectedValue.ToString(), "\", "\\"), "'", "''")
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                strVill = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & selVill & "'"
                strPid = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & selVill & "'"
            Else
                strVill = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & selVill & "'"
                strPid = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & selVill & "'"
            End If
        Else
            strVill = ""
            strPid = ""
        End If

        ' optShow1 adds no condition. optShow2 keeps only Z133 rows dated inside the range.
        ' optShow3 keeps people whose joined rows fall outside the range or who have no diagnosis
        ' row (B.ROWID IS NULL), then drops anyone with an in-range Z133 row through NOT IN, so a
        ' person screened in range never appears there.
        If optShow1.Checked = True Then
            strShowpid = " "
        ElseIf optShow2.Checked = True Then
            strShowpid = " AND ((DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")) AND (DIAGCODE = 'Z133') "
        ElseIf optShow3.Checked = True Then
            strShowpid = " AND ((DATE_SERV < " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " OR DATE_SERV > " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") OR B.ROWID IS NULL) AND A.PID NOT IN(SELECT PID FROM m_diagnosis_opd WHERE DIAGCODE = 'Z133' AND (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ))"
        End If



        ' Unticked, the age filter is 15 and over at the end date. Ticked, cboAge index 0 applies
        ' the TAGET4 rule from ShowData (at least 15 at the end, at most 59 at the start) and
        ' index 1 applies 60 and over at the end. Any other index leaves strAge empty and applies
        ' no age limit.
        If chkAge.Checked = False Then
            strAge = " AND ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15)"
        Else
            If cboAge.SelectedIndex = 0 Then
                strAge = "AND ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15 AND (DATE_FORMAT(" & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 59)"
            ElseIf cboAge.SelectedIndex = 1 Then
                strAge = "AND ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60)"
            End If
        End If

        ' GROUP BY PID returns one row per person, with DATE_SERV being the latest service date
        ' among the rows the filters kept. Rows are ordered by village, numeric house number
        ' through HOUSE+0, then name.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,C.VILLANAME,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,MAX(DATE_SERV) AS DATE_SERV,PROVIDER,B.D_UPDATE,B.CODE_ID,B.STATUS_AF AS STATUS_AF_X,A.STATUS_AF AS STATUS_A,TYPEAREA,C.HOUSE,C.VILLAGE", _
            "m_person A LEFT JOIN m_diagnosis_opd B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", _
            "WHERE (A.STATUS_AF <> '8') " & strAge & " AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')   " & strVill & strShowpid & "  GROUP BY PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
        ' Label17 shows how many people were returned, and the name-list print button is enabled
        ' only if there was at least one.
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
    ''' Fills ListView2 with one line per person and builds a FIELD1–FIELD14 table for the name-list
    ''' report, replacing dsRpt's table. BeginUpdate and EndUpdate suspend redrawing while items are
    ''' added; any exception is reported in a message box.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim aryTable As String() = Nothing
        Dim _cell As DataColumn
        Dim _cell1 As DataColumn, _cell2 As DataColumn, _cell3 As DataColumn, _cell4 As DataColumn, _cell5 As DataColumn, _cell6 As DataColumn
        Dim _cell7 As DataColumn, _cell8 As DataColumn, _cell9 As DataColumn, _cell10 As DataColumn, _cell11 As DataColumn, _cell12 As DataColumn
        Dim _cell13 As DataColumn, _cell14 As DataColumn
        Dim row As DataRow, row2 As DataRow
        Dim table As DataTable
        Dim li As ListViewItem
        Dim tmpA As String = "", tmpB As String = "", tmpC As String = "", tmpD As String = "", tmpE As String = "", tmpG As String = ""
        Dim tmpPrname As String = ""

        table = New DataTable
        table.Clear()
        '
        _cell = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        _cell1 = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        _cell2 = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        _cell3 = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        _cell4 = New DataColumn("FIELD5", System.Type.GetType("System.String"))
        _cell5 = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        _cell6 = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        _cell7 = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        _cell8 = New DataColumn("FIELD9", System.Type.GetType("System.String"))
        _cell9 = New DataColumn("FIELD10", System.Type.GetType("System.String"))
        _cell10 = New DataColumn("FIELD11", System.Type.GetType("System.String"))
        _cell11 = New DataColumn("FIELD12", System.Type.GetType("System.String"))
        _cell12 = New DataColumn("FIELD13", System.Type.GetType("System.String"))
        _cell13 = New DataColumn("FIELD14", System.Type.GetType("System.String"))
        '
        table.Columns.Add(_cell)
        table.Columns.Add(_cell1)
        table.Columns.Add(_cell2)
        table.Columns.Add(_cell3)
        table.Columns.Add(_cell4)
        table.Columns.Add(_cell5)
        table.Columns.Add(_cell6)
        table.Columns.Add(_cell7)
        table.Columns.Add(_cell8)
        table.Columns.Add(_cell9)
        table.Columns.Add(_cell10)
        table.Columns.Add(_cell11)
        table.Columns.Add(_cell12)
        table.Columns.Add(_cell13)

        Dim aCID As String = ""
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For z As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(z)
                Call dsRpt.Tables.Clear()
                row2 = table.NewRow

                ' Each null check adds a placeholder instead of the value, so every item keeps one
                ' subitem per ListView2 column.
                If Not IsDBNull(row("ROWID")) Then
                    li = ListView2.Items.Add(row("ROWID"))
                Else
                    li = ListView2.Items.Add("")
                End If

                If Not IsDBNull(row("PID")) Then
                    li.SubItems.Add(row("PID"))
                Else
                    li.SubItems.Add("-")
                End If

                If Not IsDBNull(row("HN")) Then
                    li.SubItems.Add(row("HN"))
                Else
                    li.SubItems.Add("-")
                End If

                ' CID, NAME and LNAME go through Decode. If it throws, the cell shows an error
                ' text and the report field is left empty, rather than the loop stopping.
                If Not IsDBNull(row("CID")) Then
                    Try
                        li.SubItems.Add(Decode(row("CID")))
                        aCID = Decode(row("CID"))
                    Catch ex As Exception
                        li.SubItems.Add("ข้อมูลผิดพลาด")
                        aCID = ""
                    End Try
                Else
                    li.SubItems.Add("-")
                    aCID = ""
                End If

                ' The prename value is looked up through SELECT_NAME_PRENAME and placed directly
                ' before the first name.
                If Not IsDBNull(row("PRENAME")) Then
                    tmpPrname = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(row("PRENAME"))
                End If

                Try
                    li.SubItems.Add(tmpPrname & Decode(row("NAME")) & " " & Decode(row("LNAME")))
                    tmpA = tmpPrname & Decode(row("NAME")) & " " & Decode(row("LNAME"))
                Catch ex As Exception
                    li.SubItems.Add("ข้อมูลผิดพลาด")
                    tmpA = ""
                End Try

                If IsDBNull(row("BIRTH")) Then
                    li.SubItems.Add("")
                Else
                    ' BIRTH is stored as yyyyMMdd; 543 is added to the year before parsing in the
                    ' current culture, the same shift used for service dates. The birth-date and
                    ' age cells are filled only when CheckDate accepts the dd/MM/yyyy form;
                    ' otherwise both stay blank so the columns still line up.
                    Dim dob As String = CDbl(row("BIRTH").ToString().Substring(0, 4)) + 543 & row("BIRTH").ToString().Substring(4, 4)
                    Dim CurDob = DateTime.ParseExact(dob, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    If CheckDate(CurDob.ToString("dd/MM/yyyy")) = True Then

                        Dim X As DateTime = DateTime.ParseExact(dob, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim m As Integer = 0
                        Dim k As Integer = 0
                        Dim h As Integer = 0
                        Dim StrDate As String = Nothing

                        ' Age here is measured to now, not to the report end date. The elapsed
                        ' TimeSpan becomes a DateTime counted from year 1, and one is taken off
                        ' its year, month and day. For example, 400 days lands on day 5 of month 2
                        ' of year 2, giving 1 year, 1 month, 4 days. Only the year count goes into
                        ' the report.
                        If X < DateTime.Now Then
                            Dim p As TimeSpan = DateTime.Now - X
                            Dim span As DateTime = New DateTime(p.Ticks)
                            m = span.Year - 1
                            k = span.Month - 1
                            h = span.Day - 1
                            StrDate = m.ToString() + " ปี " + k.ToString() + " เดือน " + _
                                h.ToString() + " วัน "

                            tmpD = m.ToString()
                        Else
                            StrDate = "วันเดือนปีเกิดไม่ถูกต้อง"
                            tmpD = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If


                        li.SubItems.Add(DateTime.ParseExact(dob, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        li.SubItems.Add(StrDate)
                    Else
                        li.SubItems.Add("")
                        li.SubItems.Add("")
                    End If
                End If

                ' Village '00' shows the house plus VILLANAME; other villages show the house plus
                ' หมู่ and the village number without its leading zero.
                If Not IsDBNull(row("HOUSE")) Then
                    If row("VILLAGE") = "00" Then
                        li.SubItems.Add(row("HOUSE") & " " & row("VILLANAME"))
                        tmpE = row("HOUSE") & " หมู่ " & row("VILLANAME")
                    Else
                        li.SubItems.Add(row("HOUSE") & " หมู่ " & CInt(row("VILLAGE")).ToString("0"))
                        tmpE = row("HOUSE") & " หมู่ " & CInt(row("VILLAGE")).ToString("0")
                    End If
                Else
                    li.SubItems.Add("ไม่บันทึก")
                    tmpE = ""
                End If

                ' DATE_SERV is checked against range bounds built as in the SQL, with the year
                ' less 543; equal-width yyyyMMdd values order by date. Outside the range, both
                ' date cells are blank. Inside, the raw value goes to the hidden column and the
                ' formatted date to the visible one.
                If Not IsDBNull(row("DATE_SERV")) Then
                    If row("DATE_SERV") < CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) Or row("DATE_SERV") > CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) Then
                        li.SubItems.Add("") : li.SubItems.Add("")
                        tmpG = ""
                    Else
                        li.SubItems.Add(row("DATE_SERV"))
                        li.SubItems.Add(DateTime.ParseExact(CDbl(row("DATE_SERV").ToString().Substring(0, 4)) + 543 & row("DATE_SERV").ToString().Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")) : tmpG = DateTime.ParseExact(CDbl(row("DATE_SERV").ToString().Substring(0, 4)) + 543 & row("DATE_SERV").ToString().Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    End If
                Else
                    li.SubItems.Add("") : li.SubItems.Add("")
                    tmpG = ""
                End If

                ' Provider codes become names through SELECT_NAME_PROVIDER; a missing code shows
                ' the not-recorded text.
                If Not IsDBNull(row("PROVIDER")) Then
                    li.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(row("PROVIDER")))
                Else
                    li.SubItems.Add("ไม่บันทึก")
                End If


                ' The later lines settle the colour: green-yellow when a diagnosis row exists, and
                ' light pink when there is none or when the latest service date falls outside the
                ' range.
                If li.Index Mod 2 = 0 Then li.BackColor = Color.MintCream
                If IsDBNull(row("ROWID")) Then li.BackColor = Color.LightPink
                If Not IsDBNull(row("ROWID")) Then li.BackColor = Color.GreenYellow
                If Not IsDBNull(row("DATE_SERV")) Then
                    If row("DATE_SERV") < CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) Or row("DATE_SERV") > CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) Then
                        li.BackColor = Color.LightPink
                    End If
                End If

                '
                row2("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                ' FIELD3 is a running number from 1 and FIELD5 the decoded CID. FIELD7 is the age
                ' in years, and FIELD8 and FIELD9 are the address and formatted service date
                ' gathered above.
                row2("FIELD2") = "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                row2("FIELD3") = (z + 1).ToString()
                row2("FIELD4") = tmpA
                row2("FIELD5") = aCID

                row2("FIELD6") = row("PID")
                row2("FIELD7") = tmpD
                row2("FIELD8") = tmpE
                row2("FIELD9") = tmpG


                ' FIELD14 holds the report title that matches the chosen list option.
                If optShow1.Checked = True Then
                    row2("FIELD14") = "รายชื่อกลุ่มเป้าหมายทั้งหมดในการคัดกรองภาวะซึมเศร้า"
                ElseIf optShow2.Checked = True Then
                    row2("FIELD14") = "รายชื่อกลุ่มเป้าหมายการคัดกรองคัดกรองภาวะซึมเศร้า ที่ดำเนินการคัดกรองแล้ว"
                ElseIf optShow3.Checked = True Then
                    row2("FIELD14") = "รายชื่อกลุ่มเป้าหมายการคัดกรองคัดกรองภาวะซึมเศร้า ที่ยังไม่ดำเนินการคัดกรอง"
                End If

                table.Rows.Add(row2)
            Next
            ListView2.EndUpdate()
            ' Added after the loop, so dsRpt.Tables(0) is the table just built.
            dsRpt.Tables.Add(table)
            '
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' This button is enabled only after ShowData has found rows, so Label4 and Label5 already hold
    ''' that run's range.
    ''' </summary>
    Private Sub cmdShow2_Click(sender As Object, e As EventArgs) Handles cmdShow2.Click
        ShowData2()

    End Sub

    ''' <summary>
    ''' Opens the village summary report on the table DisplayData left in dsRpt2. The data source
    ''' name DataSet20F has to match the dataset name inside the RDLC file for the report to bind
    ''' it.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim RPT As New frmReportView
        Dim RateId As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        '
        RPT.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDepression.rdlc"

        RPT.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt2.Tables(0) ' -> datatable 

        RPT.ReportViewer1.LocalReport.DataSources.Add((CType(CurrentReportDataSource, Microsoft.Reporting.WinForms.ReportDataSource)))

        ' When ClsLicense.strForTest is "1", the viewer is prepared but never shown.
        If ClsLicense.strForTest = "1" Then

        Else
            RPT.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Same steps as the summary print, but with the name-list layout and the table DisplayData2
    ''' left in dsRpt.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        Dim RPT As New frmReportView
        Dim RateId As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        '
        RPT.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDepressionName.rdlc"

        RPT.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0) ' -> datatable 

        RPT.ReportViewer1.LocalReport.DataSources.Add((CType(CurrentReportDataSource, Microsoft.Reporting.WinForms.ReportDataSource)))

        If ClsLicense.strForTest = "1" Then

        Else
            RPT.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Charts the same dsRpt2 summary table using the graph report layout.
    ''' </summary>
    Private Sub cmdGraph_Click(sender As Object, e As EventArgs) Handles cmdGraph.Click
        Dim RPT As New frmReportView
        Dim RateId As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        '
        RPT.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDepressiongraph.rdlc"

        RPT.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt2.Tables(0) ' -> datatable 

        RPT.ReportViewer1.LocalReport.DataSources.Add((CType(CurrentReportDataSource, Microsoft.Reporting.WinForms.ReportDataSource)))

        If ClsLicense.strForTest = "1" Then

        Else
            RPT.ShowDialog()
        End If
    End Sub

End Class
