' Computes and reports vaccine coverage for children whose whole-year age falls in a
' three-to-four-year window set by two date pickers. EPI1 pivots each child's m_epi doses into one
' r_epi_1 row, marks STATUS '1' when every required dose is dated, and stamps row 12 of l_reports,
' which ShowUpdate reads back. ShowData and DisplayData summarise r_epi_1 per village into
' ListView1, Chart2 and dsRpt2. ShowData2 and DisplayData2 list single children into ListView2 and
' dsRpt. tmpDate1 and tmpDate2 are rebuilt from the pickers before each query, and each print
' button needs its display method to have run first.
Imports ClsBusiness
Imports ClsBusinessEntity
Imports ModProgram
Imports ModEnCrypt
Imports ModVariable
Imports System.Globalization
Imports Microsoft.Reporting.WinForms
Imports System.Data.OleDb
Imports System
Imports MySql.Data.MySqlClient

Public Class frmEpiCover35Yrs
    Private ds As DataSet
    ''' <summary>
    ''' Holds the per-child report table that DisplayData2 attaches after its loop; cmdPrintReport2
    ''' binds its first table, so that table exists only after a list with rows has been shown.
    ''' </summary>
    Private dsRpt As New DataSet
    ''' <summary>
    ''' Holds the per-village report table that DisplayData attaches after its loop; cmdPrintReport1
    ''' binds its first table.
    ''' </summary>
    Private dsRpt2 As New DataSet
    ''' <summary>
    ''' One data source is shared by both print buttons, and each click overwrites its Name and
    ''' value before adding it to a fresh viewer. It is declared without a type, so its members are
    ''' reached late-bound at run time.
    ''' </summary>
    Private CurrentReportDataSource = New ReportDataSource

    ''' <summary>
    ''' Start and end of the reporting range as yyyyMMdd strings in the database's year numbering.
    ''' They are rebuilt from the pickers in Load, ShowData, EPI1 and ShowData2 and spliced unquoted
    ''' into the age test of every query, where MySQL reads the bare eight-digit number as a date.
    ''' </summary>
    Dim tmpDate1 As String = ""
    Dim tmpDate2 As String = ""
    ''' <summary>
    ''' Last processing time as display text; ShowUpdate fills it from row 12 of l_reports.
    ''' </summary>
    Dim tmpUpdate As String = ""
    ''' <summary>
    ''' Disables the print and map buttons until a query finds rows, binds the village picker, sets
    ''' up both grids, then moves the pickers to the default reporting year through AutoDate before
    ''' taking the range strings.
    ''' </summary>
    Private Sub frmEpiCover35Yrs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        cmdGIS.Enabled = False

        ' The two halves of the union build one key per village. Numbered villages get TAMBOL_ID
        ' plus VILLAGE, while rows whose VILLAGE is '00' get TAMBOL_ID plus VILLANAME. ShowData2
        ' tells the two kinds apart by key length, so a key longer than four characters is matched
        ' by name. VILLANAME+0 makes MySQL sort that column as a number.
        Dim dss As DataSet = Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        ' The combo is bound only when the query returns rows, and index 0 preselects the first
        ' village so SelectedValue has a key for ShowData2.
        If dss.Tables(0).Rows.Count > 0 Then
            With Me.cboVillage
                .DataSource = dss.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        ' Columns 0 and 1 have width 0. They carry the raw TAMBON and VILLAGE keys of each row
        ' without showing them, so the visible columns start at index 2. DisplayData adds subitems
        ' in exactly this order.
        With Me.ListView1
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)    '0
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)   '1
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)  '2
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)   '3
            .Columns.Add("ได้รับครอบคลุม", 100, HorizontalAlignment.Right)    '4
            .Columns.Add("ยังไม่ครอบคลุม", 100, HorizontalAlignment.Right)    '5
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)    '6
        End With
        Me.ListView1.View = View.Details
        Me.ListView1.GridLines = True

        ' The header order must match the order in which DisplayData2 adds subitems: identity,
        ' birth date, age and address first, then one date column per vaccine. Adding or moving a
        ' vaccine column means changing both places together.
        With Me.ListView2
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("BCG", 100, HorizontalAlignment.Center)
            .Columns.Add("HBV", 100, HorizontalAlignment.Center)
            .Columns.Add("OPV1", 100, HorizontalAlignment.Center)
            .Columns.Add("OPV2", 100, HorizontalAlignment.Center)
            .Columns.Add("OPV3", 100, HorizontalAlignment.Center)
            .Columns.Add("OPV4", 100, HorizontalAlignment.Center)
            .Columns.Add("DTP1", 100, HorizontalAlignment.Center)
            .Columns.Add("DTP2", 100, HorizontalAlignment.Center)
            .Columns.Add("DTP3", 100, HorizontalAlignment.Center)
            .Columns.Add("DTP4", 100, HorizontalAlignment.Center)
            .Columns.Add("HBV1", 100, HorizontalAlignment.Center)
            .Columns.Add("HBV2", 100, HorizontalAlignment.Center)
            .Columns.Add("HBV3", 100, HorizontalAlignment.Center)
            .Columns.Add("JE1", 100, HorizontalAlignment.Center)
            .Columns.Add("JE2", 100, HorizontalAlignment.Center)
            .Columns.Add("JE3", 100, HorizontalAlignment.Center)
            .Columns.Add("J11", 100, HorizontalAlignment.Center)
            .Columns.Add("J12", 100, HorizontalAlignment.Center)
            .Columns.Add("MMR", 100, HorizontalAlignment.Center)
            .Columns.Add("MMR2/MR", 100, HorizontalAlignment.Center)

        End With
        Me.ListView2.View = View.Details
        Me.ListView2.GridLines = True
        ' AutoDate has to run before tmpDate1 and tmpDate2 are taken so that they reflect the
        ' default reporting year rather than the designer's picker values.
        Call AutoDate()

        ' The picker value is formatted as yyyyMMdd in the current culture, 543 is subtracted from
        ' its four-digit year, and the month-day part is appended unchanged. A formatted value of
        ' 25661001 becomes 20231001. The reverse step (+543) is applied wherever stored dates are
        ' read back.
        tmpDate1 = CInt(Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

    End Sub

    ''' <summary>
    ''' Sets the range to the twelve months from 1 October to 30 September that contain the
    ''' database's current date from MySQL_Sysdate, whose text has the year in its first four
    ''' characters and the month in the next two. Months before October belong to the range that
    ''' began the previous October: month 03 of year Y gives 01/10/(Y-1) to 30/09/Y, while month 11
    ''' gives 01/10/Y to 30/09/(Y+1).
    ''' </summary>
    Private Sub AutoDate()
        Dim _year As String = Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)
        Dim _Month As String = Lc_Business.MySQL_Sysdate().ToString.Substring(4, 2)
        If CInt(_Month) < 10 Then
            ' _year - 1 relies on VB converting the year text to a number, and CDate parses the
            ' dd/MM/yyyy text under the current culture.
            Me.DateTimePicker1.Value = CDate("01/10/" & _year - 1)
            Me.DateTimePicker2.Value = CDate("30/09/" & _year)
        Else
            Me.DateTimePicker1.Value = CDate("01/10/" & _year)
            Me.DateTimePicker2.Value = CDate("30/09/" & _year + 1)
        End If
    End Sub

    ''' <summary>
    ''' Shows when EPI1 last ran and for which range by reading row 12 of l_reports, the row EPI1
    ''' writes at its end. Stored dates carry 543 less in the year, so 543 is added back before
    ''' ParseExact reads them under the current culture.
    ''' </summary>
    Private Sub ShowUpdate()
        Me.Text = "รายงานแสดงความครอบคลุมการได้รับวัคซีนของเด็กอายุ 3 - 4 ปี"
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '12' ")
        If ds.Tables(0).Rows.Count > 0 Then
            ' IFNULL in the query turns a null D_UPDATE into an empty string, so this test also
            ' covers a row that EPI1 has never stamped; in that case only a note is appended to
            ' the title.
            If ds.Tables(0).Rows(0)("D_UPDATE") = "" Then
                Me.Text = Me.Text & " (ยังไม่มีการประมวลผลข้อมูล)"
            Else
                Dim _Date As String = ds.Tables(0).Rows(0)("D_UPDATE")
                ' D_UPDATE is a 14-character yyyyMMddHHmmss stamp. The first four characters are
                ' the year and Substring(4,10) is the rest, so 20231215143000 becomes
                ' 25661215143000 before parsing and is shown as day, short month, year and time.
                Me.Text = Me.Text & " (ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact(CDbl(_Date.ToString.Substring(0, 4)) + 543 & _Date.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
                tmpUpdate = Date.ParseExact(CDbl(_Date.ToString.Substring(0, 4)) + 543 & _Date.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")

                ' DATE_START and DATE_END are 8-character yyyyMMdd values. The labels set here
                ' become the header text that DisplayData and DisplayData2 copy into every report
                ' row.
                Me.Label4.Text = Date.ParseExact(CDbl(ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Me.Label5.Text = Date.ParseExact(CDbl(ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                ' Moves the start picker back to the stored start date so that the next queries
                ' use the processed range. The end picker is left as it is.
                Me.DateTimePicker1.Value = CDate(Date.ParseExact(CDbl(ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Summarises r_epi_1 per village for children in the age window. COUNT(A.PID) is the target
    ''' and SUM(B.STATUS) is the number fully covered, so the result is only meaningful after EPI1
    ''' or ShowData2 has set STATUS.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        Dim Str_Str As String = ""
        Me.ListView2.Items.Clear()
        ' The range strings are rebuilt here because the pickers may have changed since the last
        ' query.
        tmpDate1 = CInt(Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        ' Whole-year age test: YEAR(d) minus YEAR(birth), less 1 when d's month-day falls before
        ' the birthday. A child is kept when that age is at least 3 on the end date and at most 4
        ' on the start date. With start 20221001, end 20230930 and birth 2019-11-15, the age at
        ' the end is 2023-2019-1 = 3 and the age at the start is 2022-2019-1 = 2, so the child is
        ' included.
        Str_Str = " AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(A.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(A.BIRTH,'00-%m-%d'))) >= 3 AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(A.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(A.BIRTH,'00-%m-%d'))) <= 4  ) "

        ' Grouping by hospital code, TAMBON, VILLAGE and VILLANAME gives one row per village. The
        ' TAMBON output column is CHANGWAT, AMPUR and TAMBON concatenated, and DisplayData
        ' compares it with "000000".
        ds = Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON,BIRTH,COUNT(A.PID) AS TAGET1,SUM(B.STATUS)  AS EPI1", "m_person A JOIN r_epi_1 B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", "WHERE (A.STATUS_AF <> '8') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') " & Str_Str & "  GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")
        ' Printing is enabled only for a non-empty result, because cmdPrintReport1 needs the table
        ' that DisplayData puts into dsRpt2.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            Me.cmdPrintReport1.Enabled = True
        Else
            Me.ListView1.Items.Clear()
            Me.cmdPrintReport1.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Fills ListView1 with one row per village plus a total row, plots covered against uncovered
    ''' on Chart2, and builds the string table bound by report 1. Uncovered is target minus covered,
    ''' and the percentage is covered*100/target. A village with target 20 and covered 15 shows 5
    ''' and 75.00.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim TaretAll As Integer = 0
        Dim EPI1All As Integer = 0
        Dim EPI8All As Integer = 0
        Dim tmpstr As String = ""

        Dim _tmpTable As New DataTable
        Dim _Field1 As DataColumn
        Dim _Field2 As DataColumn
        Dim _Field3 As DataColumn
        Dim _Field4 As DataColumn
        Dim _Field5 As DataColumn
        Dim _Field10 As DataColumn
        _tmpTable.Clear()
        _Field1 = New DataColumn("FIELD1", System.Type.[GetType]("System.String"))
        _Field2 = New DataColumn("FIELD2", System.Type.[GetType]("System.String"))
        _Field3 = New DataColumn("FIELD3", System.Type.[GetType]("System.String"))
        _Field4 = New DataColumn("FIELD4", System.Type.[GetType]("System.String"))
        ' The fifth column is named FEILD5, and the loop writes to that same name, so the
        ' creation, the assignment and the report definition have to agree on it.
        _Field5 = New DataColumn("FEILD5", System.Type.[GetType]("System.String"))
        Dim _Field6 As New DataColumn("FIELD6", System.Type.[GetType]("System.String"))
        Dim _Field7 As New DataColumn("FIELD7", System.Type.[GetType]("System.String"))
        Dim _Field8 As New DataColumn("FIELD8", System.Type.[GetType]("System.String"))
        Dim _Field9 As New DataColumn("FIELD9", System.Type.[GetType]("System.String"))

        _Field10 = New DataColumn("FIELD10", System.Type.[GetType]("System.String"))

        _tmpTable.Columns.Add(_Field1)
        _tmpTable.Columns.Add(_Field2)
        _tmpTable.Columns.Add(_Field3)
        _tmpTable.Columns.Add(_Field4)
        _tmpTable.Columns.Add(_Field5)
        _tmpTable.Columns.Add(_Field6)
        _tmpTable.Columns.Add(_Field7)
        _tmpTable.Columns.Add(_Field8)
        _tmpTable.Columns.Add(_Field9)
        _tmpTable.Columns.Add(_Field10)

        Dim ctr As Integer
        Dim dr As DataRow
        Dim drRpt As DataRow
        Dim li As ListViewItem
        Try
            Me.ListView1.Items.Clear()
            Me.Chart2.Series("Series1").Points.Clear()
            ' TAGET1 comes from COUNT over a grouped row, so each row has a target of at least 1
            ' and the per-village division never divides by zero.
            For ctr = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(ctr)
                ' dsRpt2 is emptied on every pass and receives the finished table once after the
                ' loop, so it ends up holding only this run's table.
                dsRpt2.Tables.Clear()
                drRpt = _tmpTable.NewRow()
                ' The hidden first two cells take the raw TAMBON and VILLAGE keys, as the headers
                ' set up in Load expect.
                li = Me.ListView1.Items.Add(dr("TAMBON"))
                li.SubItems.Add(dr("VILLAGE"))
                ' An all-zero TAMBON key gets the out-of-area label instead of a sub-district name
                ' lookup. For other rows, VILLAGE '00' is shown with VILLANAME, and any other code
                ' is shown as a plain number, so "03" appears as 3.
                If dr("TAMBON") <> "000000" Then
                    If dr("VILLAGE") = "00" Then
                        tmpstr = Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr("TAMBON")) & " " & dr("VILLANAME")
                        li.SubItems.Add(tmpstr)
                    Else
                        tmpstr = Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr("TAMBON")) & " หมู่ " & CInt(dr("VILLAGE")).ToString("0")
                        li.SubItems.Add(tmpstr)
                    End If
                Else
                    tmpstr = "นอกเขตฯ"
                    li.SubItems.Add(tmpstr)
                End If
                li.SubItems.Add(CInt(dr("TAGET1")).ToString("#,##0"))
                li.SubItems.Add(CInt(dr("EPI1")).ToString("#,##0"))
                li.SubItems.Add(CInt(dr("TAGET1") - dr("EPI1")).ToString("#,##0"))
                ' The percentage uses floating division before formatting to two decimals: 7 of 9
                ' gives 77.78.
                li.SubItems.Add(CDbl((dr("EPI1") * 100) / dr("TAGET1")).ToString("#0.00"))
                If (li.Index Mod 2 = 0) Then li.BackColor = Color.MintCream


                ' These are the running totals for the summary row and the chart. EPI8All adds up
                ' target minus covered per village, so it always equals TaretAll minus EPI1All.
                TaretAll += CInt(dr("TAGET1"))
                EPI1All += CInt(dr("EPI1"))

                EPI8All += CInt(dr("TAGET1") - dr("EPI1"))

                ' FIELD1, FIELD2 and FIELD4 repeat the same header text on every row, and the
                ' short prefix in vHname is replaced by the full unit title. FIELD2 reads Label4
                ' and Label5, so those labels must be set before this method runs. FIELD9 and
                ' FIELD10 are never set.
                drRpt("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                drRpt("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                drRpt("FIELD3") = tmpstr
                drRpt("FIELD4") = "แสดงความครอบคลุมการได้รับวัคซีนในเด็กอายุ 3 -4 ปี"
                drRpt("FEILD5") = dr("TAGET1")
                drRpt("FIELD6") = dr("EPI1")
                drRpt("FIELD7") = CInt(dr("TAGET1")) - CInt(dr("EPI1"))
                drRpt("FIELD8") = CDbl((dr("EPI1") * 100) / dr("TAGET1")).ToString("#0.00")
                _tmpTable.Rows.Add(drRpt)
            Next

            dsRpt2.Tables.Add(_tmpTable)

            ' ShowData calls this method only when rows exist, so TaretAll is positive in the
            ' total row. Totals of 45 covered out of 60 give 15 uncovered and 75.00.
            li = Me.ListView1.Items.Add("")
            li.SubItems.Add("")
            li.SubItems.Add("รวม")
            li.SubItems.Add(TaretAll.ToString("#,##0"))
            li.SubItems.Add(EPI1All.ToString("#,##0"))
            li.SubItems.Add(EPI8All.ToString("#,##0"))
            li.SubItems.Add(((EPI1All * 100) / TaretAll).ToString("#0.00"))

            ' Chart2 gets exactly two points per run, covered and uncovered totals, after its
            ' series was cleared at the start.
            Me.Chart2.Series("Series1").Points.AddXY("ครอบคลุม", EPI1All)
            Me.Chart2.Series("Series1").Points.AddXY("ไม่ครอบคลุม", EPI8All)

        Catch ex As Exception
            ' Any failure inside the loop, such as a non-numeric count or a missing chart series,
            ' is shown in a message box and leaves ListView1 only partly filled.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds r_epi_1 through EPI1, then sets the range labels from the pickers before ShowData
    ''' runs, because DisplayData copies Label4 and Label5 into the report header.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        Me.cmdGIS.Enabled = False
        Call EPI1()
        Me.Label4.Text = Me.DateTimePicker1.Value.ToString("d MMMM yyyy")
        Me.Label5.Text = Me.DateTimePicker2.Value.ToString("d MMMM yyyy")
        Call ShowData()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Recomputes r_epi_1 for every child in the age window. One pivot query gathers per-child
    ''' vaccine dates, each result is updated or inserted by PID, STATUS is reset and then set for
    ''' complete records, and row 12 of l_reports records the run time, user and range that
    ''' ShowUpdate reads back.
    ''' </summary>
    Private Sub EPI1()
        tmpDate1 = CInt(Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)


        Dim ds As New DataSet
        Dim ds2 As New DataSet
        Dim D_update As String = ""
        ' Each MAX(CASE ...) column keeps the latest DATE_SERV for its VACCINETYPE codes, and
        ' IFNULL turns a missing dose into an empty string, which counts as not given. Some codes
        ' feed two columns: '041' fills HB and HBV1, and '091' to '093' fill the DTP and HBV
        ' columns of the same dose. The WHERE test on B.STATUS_AF keeps only children with an
        ' m_epi row whose STATUS_AF is '1'.
        ds = Lc_Business.SELECT_TABLE("A.HOSPCODE,A.PID,IFNULL(MAX(CASE WHEN VACCINETYPE = '010' THEN DATE_SERV END),'') AS BCG," _
                                      & "IFNULL(MAX(CASE WHEN VACCINETYPE = '041' THEN DATE_SERV END),'') AS HB," _
                                      & "IFNULL(MAX(CASE WHEN VACCINETYPE = '081' THEN DATE_SERV END),'') AS OPV1," _
                                      & "IFNULL(MAX(CASE WHEN VACCINETYPE = '082' THEN DATE_SERV END),'') AS OPV2," _
                                      & "IFNULL(MAX(CASE WHEN VACCINETYPE = '083' THEN DATE_SERV END),'') AS OPV3," _
                                      & "IFNULL(MAX(CASE WHEN VACCINETYPE = '031' OR VACCINETYPE = '091' THEN DATE_SERV END),'') AS DTP1," _
                                      & "IFNULL(MAX(CASE WHEN VACCINETYPE = '032' OR VACCINETYPE = '092' THEN DATE_SERV END),'') AS DTP2," _
                                      & "IFNULL(MAX(CASE WHEN VACCINETYPE = '033' OR VACCINETYPE = '093' THEN DATE_SERV END),'') AS DTP3," _
                                      & "IFNULL(MAX(CASE WHEN VACCINETYPE = '041' OR VACCINETYPE = '091' THEN DATE_SERV END),'') AS HBV1," _
                                       & "IFNULL(MAX(CASE WHEN VACCINETYPE = '042' OR VACCINETYPE = '092' THEN DATE_SERV END),'') AS HBV2," _
                                       & "IFNULL(MAX(CASE WHEN VACCINETYPE = '043' OR VACCINETYPE = '093' THEN DATE_SERV END),'') AS HBV3," _
                                       & "IFNULL(MAX(CASE WHEN VACCINETYPE = '051' THEN DATE_SERV END),'') AS JE1," _
                                       & "IFNULL(MAX(CASE WHEN VACCINETYPE = '052' THEN DATE_SERV END),'') AS JE2," _
                                       & "IFNULL(MAX(CASE WHEN VACCINETYPE = '053' THEN DATE_SERV END),'') AS JE3," _
                                       & "IFNULL(MAX(CASE WHEN VACCINETYPE = '061' THEN DATE_SERV END),'') AS MMR," _
                                       & "IFNULL(MAX(CASE WHEN VACCINETYPE = '072' OR VACCINETYPE = '073'  THEN DATE_SERV END),'') AS MMR2," _
                                       & "IFNULL(MAX(CASE WHEN VACCINETYPE = '084' THEN DATE_SERV END),'') AS OPV4," _
                                       & "IFNULL(MAX(CASE WHEN VACCINETYPE = '085' THEN DATE_SERV END),'') AS OPV5," _
                                       & "IFNULL(MAX(CASE WHEN VACCINETYPE = '034' THEN DATE_SERV END),'') AS DTP4," _
                                       & "IFNULL(MAX(CASE WHEN VACCINETYPE = '035' THEN DATE_SERV END),'') AS DTP5," _
                                       & "IFNULL(MAX(CASE WHEN VACCINETYPE = 'J11' THEN DATE_SERV END),'') AS J11," _
                                       & "IFNULL(MAX(CASE WHEN VACCINETYPE = 'J12' THEN DATE_SERV END),'') AS J12," _
                                      & "MAX(IFNULL(B.D_UPDATE,'0')) D_UPDATE", _
                                      " m_person A LEFT JOIN m_epi B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", _
                              " WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') = '1') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(A.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(A.BIRTH,'00-%m-%d'))) >= 3 AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(A.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(A.BIRTH,'00-%m-%d'))) <= 4  )  GROUP BY PID ORDER BY PID ")

        Dim ctr1 As Integer

        If ds.Tables(0).Rows.Count > 0 Then
            For ctr1 = 0 To ds.Tables(0).Rows.Count - 1
                ' Each value is escaped because it is spliced into single-quoted literals in the
                ' UPDATE and INSERT text below.
                Dim HOSPCODE As String = EscapeSql(ds.Tables(0).Rows(ctr1)("HOSPCODE"))
                Dim PID As String = EscapeSql(ds.Tables(0).Rows(ctr1)("PID"))
                Dim BCG As String = EscapeSql(ds.Tables(0).Rows(ctr1)("BCG"))
                Dim HB As String = EscapeSql(ds.Tables(0).Rows(ctr1)("HB"))
                Dim OPV1 As String = EscapeSql(ds.Tables(0).Rows(ctr1)("OPV1"))
                Dim OPV2 As String = EscapeSql(ds.Tables(0).Rows(ctr1)("OPV2"))
                Dim OPV3 As String = EscapeSql(ds.Tables(0).Rows(ctr1)("OPV3"))
                Dim DTP1 As String = EscapeSql(ds.Tables(0).Rows(ctr1)("DTP1"))
                Dim DTP2 As String = EscapeSql(ds.Tables(0).Rows(ctr1)("DTP2"))
                Dim DTP3 As String = EscapeSql(ds.Tables(0).Rows(ctr1)("DTP3"))
                Dim HBV1 As String = EscapeSql(ds.Tables(0).Rows(ctr1)("HBV1"))
                Dim HBV2 As String = EscapeSql(ds.Tables(0).Rows(ctr1)("HBV2"))
                Dim HBV3 As String = EscapeSql(ds.Tables(0).Rows(ctr1)("HBV3"))
                Dim JE1 As String = EscapeSql(ds.Tables(0).Rows(ctr1)("JE1"))
                Dim JE2 As String = EscapeSql(ds.Tables(0).Rows(ctr1)("JE2"))
                Dim MMR As String = EscapeSql(ds.Tables(0).Rows(ctr1)("MMR"))
                Dim MMR2 As String = EscapeSql(ds.Tables(0).Rows(ctr1)("MMR2"))
                Dim OPV4 As String = EscapeSql(ds.Tables(0).Rows(ctr1)("OPV4"))
                Dim OPV5 As String = EscapeSql(ds.Tables(0).Rows(ctr1)("OPV5"))
                Dim DTP4 As String = EscapeSql(ds.Tables(0).Rows(ctr1)("DTP4"))
                Dim DTP5 As String = EscapeSql(ds.Tables(0).Rows(ctr1)("DTP5"))
                Dim JE3 As String = EscapeSql(ds.Tables(0).Rows(ctr1)("JE3"))
                Dim J11 As String = EscapeSql(ds.Tables(0).Rows(ctr1)("J11"))
                Dim J12 As String = EscapeSql(ds.Tables(0).Rows(ctr1)("J12"))
                ' D_UPDATE is the largest m_epi D_UPDATE for the child, or '0' when none was
                ' recorded.
                D_update = EscapeSql(ds.Tables(0).Rows(ctr1)("D_UPDATE"))

                ' The PID lookup decides between updating and inserting, so this loop never adds a
                ' second r_epi_1 row for a PID that is already present.
                ds2 = Lc_Business.SELECT_TABLE("PID", "r_epi_1", " WHERE PID  = '" & PID & "'")
                If ds2.Tables(0).Rows.Count > 0 Then
                    ' The update rewrites every dose column and D_UPDATE but leaves HCODE and
                    ' STATUS as they were; STATUS is recomputed after the loop.
                    Lc_BusinessEntity.Updatem_table("r_epi_1", "BCG = '" & BCG & "',HB = '" & HB & "',OPV1 = '" & OPV1 & "',OPV2 = '" & OPV2 & "',OPV3 = '" & OPV3 & "',DTP1 = '" & DTP1 & "',DTP2 = '" & DTP2 & "'," _
                                    & "DTP3 = '" & DTP3 & "',HBV1 = '" & HBV1 & "',HBV2 = '" & HBV2 & "',HBV3 = '" & HBV3 & "',JE1 = '" & JE1 & "'," _
                                    & "JE2 = '" & JE2 & "',JE3 = '" & JE3 & "',J11 = '" & J11 & "',J12 = '" & J12 & "',MMR = '" & MMR & "',MMR2 = '" & MMR2 & "'," _
                                    & "OPV4 = '" & OPV4 & "',DTP4 = '" & DTP4 & "',OPV5 = '" & OPV5 & "',DTP5 = '" & DTP5 & "'," _
                                    & "D_UPDATE = '" & D_update & "'", " PID  = '" & PID & "'")

                Else
                    ' The column list and the value list follow the same order, including the MMR,
                    ' J11, OPV4, DTP4, MMR2, J12 run, so adding a column means inserting it at the
                    ' same position in both.
                    Lc_BusinessEntity.Insertm_table("r_epi_1 (HCODE,PID,BCG,HB,OPV1,OPV2,OPV3,DTP1,DTP2,DTP3,HBV1,HBV2,HBV3,JE1,JE2,JE3,MMR,J11,OPV4,DTP4,MMR2,J12,OPV5,DTP5,D_UPDATE)", "'" & HOSPCODE & "','" & PID & "','" & BCG & "','" & HB & "','" & OPV1 & "','" & OPV2 & "','" & OPV3 & "','" & DTP1 & "','" & DTP2 & "','" & DTP3 & "','" & HBV1 & "','" & HBV2 & "','" & HBV3 & "','" & JE1 & "','" & JE2 & "','" & JE3 & "','" & MMR & "','" & J11 & "','" & OPV4 & "','" & DTP4 & "','" & MMR2 & "','" & J12 & "','" & OPV5 & "','" & DTP5 & "','" & D_update & "'")
                End If
            Next
        End If

        ' Resets STATUS to '0' for every r_epi_1 row whose person is in the age window, not only
        ' the rows written above. A child whose dose date has become empty therefore stops
        ' counting as covered.
        Lc_BusinessEntity.Updatem_table("r_epi_1 A JOIN m_person B ON(A.PID = B.PID) ", "STATUS = '0' ", "((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) >= 3 AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) <= 4  )")
        ' Sets STATUS '1' when every required dose has a date. The required doses are BCG, HB,
        ' OPV1-4, DTP1-4, HBV1-3, MMR and MMR2, plus one of three JE sets: JE1+JE2+JE3, J11+J12,
        ' or JE1+JE2+J11. OPV5 and DTP5 are not required. This must run after the reset so that
        ' children who no longer qualify stay at '0'.
        Lc_BusinessEntity.Updatem_table("r_epi_1 A JOIN m_person B ON(A.PID = B.PID) ", "STATUS = '1'", " (BCG <> '' AND HB <> '' AND OPV1 <> '' AND OPV2 <> '' AND OPV3 <> '' AND DTP1 <> '' AND DTP2 <> '' AND DTP3 <> '' AND HBV1 <> '' AND HBV2 <> '' AND HBV3 <> '' AND ((JE1 <> '' AND JE2 <> '' AND JE3 <> '') OR (J11 <> '' AND J12 <> '') OR (JE1 <> '' AND JE2 <> '' AND J11 <> '')) AND MMR <> '' AND MMR2 <> ''  AND  OPV4 <> ''  AND DTP4 <> '' ) AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) >= 3 AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) <= 4  )")

        ' Takes the database clock as a 14-character stamp with 543 subtracted from its year. This
        ' is the form that ShowUpdate adds 543 back to.
        Dim D_Update2 As String = CDbl(Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

        ' DATE_START and DATE_END are stored from the pickers in the same yyyyMMdd form as
        ' tmpDate1 and tmpDate2, and USER_REC takes the escaped vUSERID.
        Lc_BusinessEntity.Updatem_table("l_reports", "D_UPDATE = '" & D_Update2 & "',USER_REC = '" & EscapeSql(vUSERID) & "',DATE_END = '" & CDbl(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "',DATE_START = '" & CDbl(Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "'", "ROWID = '12'")
    End Sub

    ''' <summary>
    ''' MySqlHelper.EscapeString escapes quotes and backslashes so a value cannot end the
    ''' surrounding single-quoted SQL literal. The result only makes sense when it is placed between
    ''' quotes.
    ''' </summary>
    Private Function EscapeSql(ByVal value As String) As String
        Return MySqlHelper.EscapeString(value)
    End Function

    ''' <summary>
    ''' Opens rptEPI_1.rdlc from the Reports folder under the start-up path with the per-village
    ''' table. The data source name DataSet10F must match the dataset name inside the report file,
    ''' and dsRpt2.Tables(0) exists only after DisplayData has run, which is why the button starts
    ''' disabled.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim frm As New frmReportView
        Dim RateParam As New ReportParameter("RateId")
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptEPI_1.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1", the viewer is configured but the dialog is never
        ' shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If
        frm.ShowDialog()
    End Sub

    Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
        ShowData2()
    End Sub

    ''' <summary>
    ''' Recomputes STATUS with the same two updates EPI1 ends with, so the list reflects the current
    ''' dose dates in r_epi_1 without a full rebuild. It then lists children in the age window,
    ''' filtered by village when chkVill is ticked and by the coverage option.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor
        Cursor.Current = Cursors.WaitCursor
        tmpDate1 = CInt(Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        Lc_BusinessEntity.Updatem_table("r_epi_1 A JOIN m_person B ON(A.PID = B.PID) ", "STATUS = '0' ", "((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) >= 3 AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) <= 4  )")
        Lc_BusinessEntity.Updatem_table("r_epi_1 A JOIN m_person B ON(A.PID = B.PID) ", "STATUS = '1'", " (BCG <> '' AND HB <> '' AND OPV1 <> '' AND OPV2 <> '' AND OPV3 <> '' AND DTP1 <> '' AND DTP2 <> '' AND DTP3 <> '' AND HBV1 <> '' AND HBV2 <> '' AND HBV3 <> '' AND ((JE1 <> '' AND JE2 <> '' AND JE3 <> '') OR (J11 <> '' AND J12 <> '') OR (JE1 <> '' AND JE2 <> '' AND J11 <> '')) AND MMR <> '' AND MMR2 <> ''  AND  OPV4 <> ''  AND DTP4 <> '' )  AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) >= 3 AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) <= 4  )")

        Dim ds As DataSet
        Dim d1 As String = CDbl(Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        Dim Str_Villeage As String = ""
        Dim Where_Villeage As String = ""
        Dim Str_Where As String = ""
        Dim Where As String = ""

        ' A key longer than four characters comes from the VILLAGE '00' half of the combo query
        ' and is matched on TAMBON plus VILLANAME. A shorter key is matched on TAMBON plus
        ' VILLAGE. The key is escaped because it is placed inside quotes.
        If Me.chkVill.Checked = True Then
            If Me.cboVillage.SelectedValue.ToString.Length > 4 Then
                Str_Villeage = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & EscapeSql(Me.cboVillage.SelectedValue) & "'"
                Where_Villeage = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & EscapeSql(Me.cboVillage.SelectedValue) & "'"
            Else
                Str_Villeage = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & EscapeSql(Me.cboVillage.SelectedValue) & "'"
                Where_Villeage = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & EscapeSql(Me.cboVillage.SelectedValue) & "'"
            End If
        End If

        ' Option 1 shows every child, option 2 only covered children (STATUS '1') and option 3
        ' only those not covered (STATUS '0'). With none checked, Where stays empty and all
        ' children are listed.
        If optShow1.Checked = True Then
            Where = " "
        ElseIf optShow2.Checked = True Then
            Where = " AND B.STATUS = '1'"
        ElseIf optShow3.Checked = True Then
            Where = " AND B.STATUS = '0'"
        End If

        Dim Str_Str As String = ""
        Str_Str = " AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(A.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(A.BIRTH,'00-%m-%d'))) >= 3 AND (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(A.BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(A.BIRTH,'00-%m-%d'))) <= 4  ) "

        ' GROUP BY A.PID keeps one row per child. Rows are ordered by village, then by house
        ' number read as a number through HOUSE+0, then by name. B.STATUS is read back to colour
        ' each row in DisplayData2.
        ds = Lc_Business.SELECT_TABLE("A.PID,HN,CID,PRENAME,NAME,LNAME,BIRTH,BCG,HB,OPV1,OPV2,OPV3,DTP1,DTP2,DTP3,HBV1,HBV2,HBV3,JE1,JE2,MMR,MMR2,OPV4,DTP4,JE3,J11,J12,TYPEAREA,B.STATUS,C.HOUSE,C.VILLAGE,C.VILLANAME", _
                                      "m_person A JOIN r_epi_1 B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID)", _
                                      "WHERE (A.STATUS_AF <> '8') " & Str_Where & " AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')   " & Str_Villeage & Where & Str_Str & "   GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

        ' The print and map buttons are enabled only when the list has rows, because
        ' cmdPrintReport2 needs the table DisplayData2 leaves in dsRpt.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            Me.Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            Me.cmdPrintReport2.Enabled = True
            Me.cmdGIS.Enabled = True

        Else
            Me.ListView2.Items.Clear()
            Me.Label17.Text = "จำนวน 0 รายการ"
            Me.cmdPrintReport2.Enabled = False
            Me.cmdGIS.Enabled = False
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills ListView2 with one child per row and builds a 30-column string table for report 2 in
    ''' the same pass. CID and names are decoded with ModEnCrypt.Decode, age is computed from the
    ''' birth date, and each vaccine date is turned into short display text. Grid cells follow the
    ''' header order from Load, while the report uses its own FIELD numbering.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim _tmpTable As New DataTable
        Dim Field1 As DataColumn
        Dim _Field2 As DataColumn
        Dim _Field3 As DataColumn
        Dim _Field4 As DataColumn
        Dim _Field5 As DataColumn
        Dim _Field6 As DataColumn
        Dim _Field7 As DataColumn
        Dim _Field8 As DataColumn
        Dim _Field9 As DataColumn
        Dim _Field10 As DataColumn
        Dim _Field11 As DataColumn
        Dim _Field12 As DataColumn
        Dim _Field13 As DataColumn
        Dim _Field14 As DataColumn
        Dim _Field15 As DataColumn
        Dim _Field16 As DataColumn
        Dim _Field17 As DataColumn
        Dim _Field18 As DataColumn
        Dim _Field19 As DataColumn
        Dim _Field20 As DataColumn
        Dim _Field21 As DataColumn
        Dim _Field22 As DataColumn
        Dim _Field23 As DataColumn
        Dim _Field24 As DataColumn
        Dim _Field25 As DataColumn
        Dim _Field26 As DataColumn
        Dim _Field27 As DataColumn
        Dim _Field28 As DataColumn
        Dim _Field29 As DataColumn
        Dim _Field30 As DataColumn
        _tmpTable.Clear()
        Field1 = New DataColumn("FIELD1", System.Type.[GetType]("System.String"))
        _Field2 = New DataColumn("FIELD2", System.Type.[GetType]("System.String"))
        _Field3 = New DataColumn("FIELD3", System.Type.[GetType]("System.String"))
        _Field4 = New DataColumn("FIELD4", System.Type.[GetType]("System.String"))
        _Field5 = New DataColumn("FIELD5", System.Type.[GetType]("System.String"))
        _Field6 = New DataColumn("FIELD6", System.Type.[GetType]("System.String"))
        _Field7 = New DataColumn("FIELD7", System.Type.[GetType]("System.String"))
        _Field8 = New DataColumn("FIELD8", System.Type.[GetType]("System.String"))
        _Field9 = New DataColumn("FIELD9", System.Type.[GetType]("System.String"))
        _Field10 = New DataColumn("FIELD10", System.Type.[GetType]("System.String"))
        _Field11 = New DataColumn("FIELD11", System.Type.[GetType]("System.String"))
        _Field12 = New DataColumn("FIELD12", System.Type.[GetType]("System.String"))
        _Field13 = New DataColumn("FIELD13", System.Type.[GetType]("System.String"))
        _Field14 = New DataColumn("FIELD14", System.Type.[GetType]("System.String"))
        _Field15 = New DataColumn("FIELD15", System.Type.[GetType]("System.String"))
        _Field16 = New DataColumn("FIELD16", System.Type.[GetType]("System.String"))
        _Field17 = New DataColumn("FIELD17", System.Type.[GetType]("System.String"))
        _Field18 = New DataColumn("FIELD18", System.Type.[GetType]("System.String"))
        _Field19 = New DataColumn("FIELD19", System.Type.[GetType]("System.String"))
        _Field20 = New DataColumn("FIELD20", System.Type.[GetType]("System.String"))
        _Field21 = New DataColumn("FIELD21", System.Type.[GetType]("System.String"))
        _Field22 = New DataColumn("FIELD22", System.Type.[GetType]("System.String"))
        _Field23 = New DataColumn("FIELD23", System.Type.[GetType]("System.String"))
        _Field24 = New DataColumn("FIELD24", System.Type.[GetType]("System.String"))
        _Field25 = New DataColumn("FIELD25", System.Type.[GetType]("System.String"))
        _Field26 = New DataColumn("FIELD26", System.Type.[GetType]("System.String"))
        _Field27 = New DataColumn("FIELD27", System.Type.[GetType]("System.String"))
        _Field28 = New DataColumn("FIELD28", System.Type.[GetType]("System.String"))
        _Field29 = New DataColumn("FIELD29", System.Type.[GetType]("System.String"))
        _Field30 = New DataColumn("FIELD30", System.Type.[GetType]("System.String"))
        _tmpTable.Columns.Add(Field1)
        _tmpTable.Columns.Add(_Field2)
        _tmpTable.Columns.Add(_Field3)
        _tmpTable.Columns.Add(_Field4)
        _tmpTable.Columns.Add(_Field5)
        _tmpTable.Columns.Add(_Field6)
        _tmpTable.Columns.Add(_Field7)
        _tmpTable.Columns.Add(_Field8)
        _tmpTable.Columns.Add(_Field9)
        _tmpTable.Columns.Add(_Field10)
        _tmpTable.Columns.Add(_Field11)
        _tmpTable.Columns.Add(_Field12)
        _tmpTable.Columns.Add(_Field13)
        _tmpTable.Columns.Add(_Field14)
        _tmpTable.Columns.Add(_Field15)
        _tmpTable.Columns.Add(_Field16)
        _tmpTable.Columns.Add(_Field17)
        _tmpTable.Columns.Add(_Field18)
        _tmpTable.Columns.Add(_Field19)
        _tmpTable.Columns.Add(_Field20)
        _tmpTable.Columns.Add(_Field21)
        _tmpTable.Columns.Add(_Field22)
        _tmpTable.Columns.Add(_Field23)
        _tmpTable.Columns.Add(_Field24)
        _tmpTable.Columns.Add(_Field25)
        _tmpTable.Columns.Add(_Field26)
        _tmpTable.Columns.Add(_Field27)
        _tmpTable.Columns.Add(_Field28)
        _tmpTable.Columns.Add(_Field29)
        _tmpTable.Columns.Add(_Field30)

        Dim ctr As Integer
        Dim dr As DataRow
        Dim drRpt As DataRow
        Dim _Birth As String = ""
        Dim _BCG As String = ""
        Dim _Age As String = ""
        Dim Name As String = ""
        Dim CID As String = ""
        Dim _HOME As String = ""
        Dim _HB As String = ""
        Dim _OPV1 As String = ""
        Dim _OPV2 As String = ""
        Dim _OPV3 As String = ""
        Dim _DTP1 As String = ""
        Dim _DTP2 As String = ""
        Dim _DTP3 As String = ""
        Dim _HBV1 As String = ""
        Dim _HBV2 As String = ""
        Dim _HBV3 As String = ""
        Dim _MMR As String = ""
        Dim _MMR2 As String = ""
        Dim _JE1 As String = ""
        Dim _JE2 As String = ""
        Dim _DTP4 As String = ""
        Dim _OPV4 As String = ""
        Dim _JE3 As String = ""
        Dim _J11 As String = ""
        Dim _J12 As String = ""
        Dim PRENAME_NAME As String = ""

        Try
            Me.ListView2.Items.Clear()
            Me.ListView2.BeginUpdate()
            For ctr = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(ctr)
                ' dsRpt is cleared on each pass and receives the finished table once after the
                ' loop.
                dsRpt.Tables.Clear()
                drRpt = _tmpTable.NewRow()
                Dim li As ListViewItem
                ' Null PID, HN and CID fall back to a blank or a dash so every row keeps the same
                ' number of cells as the headers.
                If Not IsDBNull(dr("PID")) Then
                    li = Me.ListView2.Items.Add(dr("PID"))
                Else
                    li = Me.ListView2.Items.Add("")
                End If
                If Not IsDBNull(dr("HN")) Then
                    li.SubItems.Add(dr("HN"))
                Else
                    li.SubItems.Add("-")
                End If

                ' A CID that Decode cannot handle shows an error text in the grid and leaves the
                ' report's CID empty instead of stopping the whole list.
                If Not IsDBNull(dr("CID")) Then
                    Try
                        li.SubItems.Add(ModEnCrypt.Decode(dr("CID")))
                        CID = ModEnCrypt.Decode(dr("CID"))
                    Catch ex As Exception
                        li.SubItems.Add("ข้อมูลผิดพลาด")
                        CID = ""
                    End Try
                Else
                    li.SubItems.Add("-")
                    CID = ""
                End If
                If Not IsDBNull(dr("PRENAME")) Then
                    PRENAME_NAME = Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                Else
                    PRENAME_NAME = ""
                End If
                ' The full name is the title looked up from PRENAME followed by the decoded first
                ' and last names. A decoding error is handled the same way as for CID.
                Try
                    li.SubItems.Add(PRENAME_NAME & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME")))
                    Name = PRENAME_NAME & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME"))
                Catch ex As Exception
                    li.SubItems.Add("ข้อมูลผิดพลาด")
                    Name = ""
                End Try


                If (IsDBNull(dr("BIRTH"))) Then
                    li.SubItems.Add("")
                    li.SubItems.Add("")
                    _Birth = ""
                    _Age = ""
                Else
                    Dim dObj As Date
                    ' BIRTH is yyyyMMdd in database years, and 543 is added to the year so
                    ' ParseExact under the current culture can read it: 20191115 becomes 25621115.
                    ' CheckDate then checks the dd/MM/yyyy text before any age is computed.
                    Dim s As String = CDbl(dr("BIRTH").ToString.Substring(0, 4)) + 543 & dr("BIRTH").ToString.Substring(4, 4)
                    Dim provider As CultureInfo = CultureInfo.CurrentCulture
                    dObj = Date.ParseExact(s, "yyyyMMdd", provider)

                    If CheckDate(dObj.ToString("dd/MM/yyyy")) Then
                        Dim Bdate As Date = Date.ParseExact(s, "yyyyMMdd", provider)

                        Dim intY As Integer = 0
                        Dim intM As Integer = 0
                        Dim intD As Integer = 0
                        Dim tmp_Age As String = Nothing
                        ' Age is measured against today's clock, not the report range. The elapsed
                        ' TimeSpan becomes a Date counted from 1 January of year 1, so year, month
                        ' and day each minus one give whole years, months and days. For example,
                        ' 1,200 days lands on 15 April of year 4, which reads as 3 years, 3 months
                        ' and 14 days. A birth date not in the past gets the invalid-date text.
                        If Bdate < Date.Now Then
                            Dim SpendingTime As TimeSpan = Date.Now - Bdate
                            Dim TimeAtDate As Date = New Date(SpendingTime.Ticks)

                            intY = TimeAtDate.Year - 1
                            intM = TimeAtDate.Month - 1
                            intD = TimeAtDate.Day - 1
                            tmp_Age = intY.ToString & " ปี " & intM.ToString & " เดือน " & intD.ToString & " วัน "

                            ' _Age holds the same figures as y/m/d for the report.
                            _Age = intY.ToString & "/" & intM.ToString & "/" & intD.ToString
                        Else
                            tmp_Age = "วันเดือนปีเกิดไม่ถูกต้อง"
                            _Age = "วันเดือนปีเกิดไม่ถูกต้อง"

                        End If
                        ' The birth date cell and the report copy both use day, short month and
                        ' full year.
                        li.SubItems.Add(Date.ParseExact(s, "yyyyMMdd", provider).ToString("d MMM yyyy"))

                        _Birth = Date.ParseExact(s, "yyyyMMdd", provider).ToString("d MMM yyyy")

                        li.SubItems.Add(tmp_Age)
                    Else
                        li.SubItems.Add("")
                        li.SubItems.Add("")
                        _Birth = ""
                        _Age = ""
                    End If


                End If

                ' With VILLAGE '00', the grid shows the house with VILLANAME, while the report
                ' text also puts the village-number word before VILLANAME. Other villages show the
                ' code as a plain number in both places.
                If Not IsDBNull(dr("HOUSE")) Then
                    If dr("VILLAGE") = "00" Then
                        li.SubItems.Add(dr("HOUSE") & " " & dr("VILLANAME"))
                        _HOME = dr("HOUSE") & " หมู่ " & dr("VILLANAME")

                    Else
                        li.SubItems.Add(dr("HOUSE") & " หมู่ " & CInt(dr("VILLAGE")).ToString("0"))
                        _HOME = dr("HOUSE") & " หมู่ " & CInt(dr("VILLAGE")).ToString("0")
                    End If
                Else
                    li.SubItems.Add("ไม่บันทึก")
                    _HOME = ""
                End If

                ' Each vaccine block reads the first eight characters of the stored yyyyMMdd date,
                ' adds 543 to the year as for BIRTH, and shows it as d MMM yy. The empty string
                ' that EPI1 writes for a missing dose leaves a blank cell. The blocks run in
                ' header order, so a new block must go where its header is.
                If dr("BCG") <> "" Then
                    Dim s As String = CDbl(dr("BCG").ToString.Substring(0, 4)) + 543 & dr("BCG").ToString.Substring(4, 4)
                    Dim provider As CultureInfo = CultureInfo.CurrentCulture
                    Dim dObj As Date = Date.ParseExact(s, "yyyyMMdd", provider)
                    li.SubItems.Add(dObj.ToString("d MMM yy"))
                    _BCG = dObj.ToString("d MMM yy")
                Else
                    li.SubItems.Add("")
                    _BCG = ""
                End If

                If dr("HB") <> "" Then
                    Dim s As String = CDbl(dr("HB").ToString.Substring(0, 4)) + 543 & dr("HB").ToString.Substring(4, 4)
                    Dim provider As CultureInfo = CultureInfo.CurrentCulture
                    Dim dObj As Date = Date.ParseExact(s, "yyyyMMdd", provider)
                    li.SubItems.Add(dObj.ToString("d MMM yy"))
                    _HB = dObj.ToString("d MMM yy")
                Else
                    li.SubItems.Add("")
                    _HB = ""
                End If

                If dr("OPV1") <> "" Then
                    Dim s As String = CDbl(dr("OPV1").ToString.Substring(0, 4)) + 543 & dr("OPV1").ToString.Substring(4, 4)
                    Dim provider As CultureInfo = CultureInfo.CurrentCulture
                    Dim dObj As Date = Date.ParseExact(s, "yyyyMMdd", provider)
                    li.SubItems.Add(dObj.ToString("d MMM yy"))
                    _OPV1 = dObj.ToString("d MMM yy")
                Else
                    li.SubItems.Add("")
                    _OPV1 = ""
                End If

                If dr("OPV2") <> "" Then
                    Dim s As String = CDbl(dr("OPV2").ToString.Substring(0, 4)) + 543 & dr("OPV2").ToString.Substring(4, 4)
                    Dim provider As CultureInfo = CultureInfo.CurrentCulture
                    Dim dObj As Date = Date.ParseExact(s, "yyyyMMdd", provider)
                    li.SubItems.Add(dObj.ToString("d MMM yy"))
                    _OPV2 = dObj.ToString("d MMM yy")
                Else
                    li.SubItems.Add("")
                    _OPV2 = ""
                End If

                If dr("OPV3") <> "" Then
                    Dim s As String = CDbl(dr("OPV3").ToString.Substring(0, 4)) + 543 & dr("OPV3").ToString.Substring(4, 4)
                    Dim provider As CultureInfo = CultureInfo.CurrentCulture
                    Dim dObj As Date = Date.ParseExact(s, "yyyyMMdd", provider)
                    li.SubItems.Add(dObj.ToString("d MMM yy"))
                    _OPV3 = dObj.ToString("d MMM yy")
                Else
                    li.SubItems.Add("")
                    _OPV3 = ""
                End If
                ' OPV4 comes right after OPV3 here to follow the grid headers, while the report
                ' receives it in FIELD23.
                If dr("OPV4") <> "" Then
                    Dim s As String = CDbl(dr("OPV4").ToString.Substring(0, 4)) + 543 & dr("OPV4").ToString.Substring(4, 4)
                    Dim provider As CultureInfo = CultureInfo.CurrentCulture
                    Dim dObj As Date = Date.ParseExact(s, "yyyyMMdd", provider)
                    li.SubItems.Add(dObj.ToString("d MMM yy"))
                    _OPV4 = dObj.ToString("d MMM yy")
                Else
                    li.SubItems.Add("")
                    _OPV4 = ""
                End If

                If dr("DTP1") <> "" Then
                    Dim s As String = CDbl(dr("DTP1").ToString.Substring(0, 4)) + 543 & dr("DTP1").ToString.Substring(4, 4)
                    Dim provider As CultureInfo = CultureInfo.CurrentCulture
                    Dim dObj As Date = Date.ParseExact(s, "yyyyMMdd", provider)
                    li.SubItems.Add(dObj.ToString("d MMM yy"))
                    _DTP1 = dObj.ToString("d MMM yy")
                Else
                    li.SubItems.Add("")
                    _DTP1 = ""
                End If
                If dr("DTP2") <> "" Then
                    Dim s As String = CDbl(dr("DTP2").ToString.Substring(0, 4)) + 543 & dr("DTP2").ToString.Substring(4, 4)
                    Dim provider As CultureInfo = CultureInfo.CurrentCulture
                    Dim dObj As Date = Date.ParseExact(s, "yyyyMMdd", provider)
                    li.SubItems.Add(dObj.ToString("d MMM yy"))
                    _DTP2 = dObj.ToString("d MMM yy")
                Else
                    li.SubItems.Add("")
                    _DTP2 = ""
                End If

                If dr("DTP3") <> "" Then
                    Dim s As String = CDbl(dr("DTP3").ToString.Substring(0, 4)) + 543 & dr("DTP3").ToString.Substring(4, 4)
                    Dim provider As CultureInfo = CultureInfo.CurrentCulture
                    Dim dObj As Date = Date.ParseExact(s, "yyyyMMdd", provider)
                    li.SubItems.Add(dObj.ToString("d MMM yy"))
                    _DTP3 = dObj.ToString("d MMM yy")
                Else
                    li.SubItems.Add("")
                    _DTP3 = ""
                End If

                If dr("DTP4") <> "" Then
                    Dim s As String = CDbl(dr("DTP4").ToString.Substring(0, 4)) + 543 & dr("DTP4").ToString.Substring(4, 4)
                    Dim provider As CultureInfo = CultureInfo.CurrentCulture
                    Dim dObj As Date = Date.ParseExact(s, "yyyyMMdd", provider)
                    li.SubItems.Add(dObj.ToString("d MMM yy"))
                    _DTP4 = dObj.ToString("d MMM yy")
                Else
                    li.SubItems.Add("")
                    _DTP4 = ""
                End If

                If dr("HBV1") <> "" Then
                    Dim s As String = CDbl(dr("HBV1").ToString.Substring(0, 4)) + 543 & dr("HBV1").ToString.Substring(4, 4)
                    Dim provider As CultureInfo = CultureInfo.CurrentCulture
                    Dim dObj As Date = Date.ParseExact(s, "yyyyMMdd", provider)
                    li.SubItems.Add(dObj.ToString("d MMM yy"))
                    _HBV1 = dObj.ToString("d MMM yy")
                Else
                    li.SubItems.Add("")
                    _HBV1 = ""
                End If
                If dr("HBV2") <> "" Then
                    Dim s As String = CDbl(dr("HBV2").ToString.Substring(0, 4)) + 543 & dr("HBV2").ToString.Substring(4, 4)
                    Dim provider As CultureInfo = CultureInfo.CurrentCulture
                    Dim dObj As Date = Date.ParseExact(s, "yyyyMMdd", provider)
                    li.SubItems.Add(dObj.ToString("d MMM yy"))
                    _HBV2 = dObj.ToString("d MMM yy")
                Else
                    li.SubItems.Add("")
                    _HBV2 = ""
                End If

                If dr("HBV3") <> "" Then
                    Dim s As String = CDbl(dr("HBV3").ToString.Substring(0, 4)) + 543 & dr("HBV3").ToString.Substring(4, 4)
                    Dim provider As CultureInfo = CultureInfo.CurrentCulture
                    Dim dObj As Date = Date.ParseExact(s, "yyyyMMdd", provider)
                    li.SubItems.Add(dObj.ToString("d MMM yy"))
                    _HBV3 = dObj.ToString("d MMM yy")
                Else
                    li.SubItems.Add("")
                    _HBV3 = ""
                End If

                If dr("JE1") <> "" Then
                    Dim s As String = CDbl(dr("JE1").ToString.Substring(0, 4)) + 543 & dr("JE1").ToString.Substring(4, 4)
                    Dim provider As CultureInfo = CultureInfo.CurrentCulture
                    Dim dObj As Date = Date.ParseExact(s, "yyyyMMdd", provider)
                    li.SubItems.Add(dObj.ToString("d MMM yy"))
                    _JE1 = dObj.ToString("d MMM yy")
                Else
                    li.SubItems.Add("")
                    _JE1 = ""
                End If

                If dr("JE2") <> "" Then
                    Dim s As String = CDbl(dr("JE2").ToString.Substring(0, 4)) + 543 & dr("JE2").ToString.Substring(4, 4)
                    Dim provider As CultureInfo = CultureInfo.CurrentCulture
                    Dim dObj As Date = Date.ParseExact(s, "yyyyMMdd", provider)
                    li.SubItems.Add(dObj.ToString("d MMM yy"))
                    _JE2 = dObj.ToString("d MMM yy")
                Else
                    li.SubItems.Add("")
                    _JE2 = ""
                End If

                If dr("JE3") <> "" Then
                    Dim s As String = CDbl(dr("JE3").ToString.Substring(0, 4)) + 543 & dr("JE3").ToString.Substring(4, 4)
                    Dim provider As CultureInfo = CultureInfo.CurrentCulture
                    Dim dObj As Date = Date.ParseExact(s, "yyyyMMdd", provider)
                    li.SubItems.Add(dObj.ToString("d MMM yy"))
                    _JE3 = dObj.ToString("d MMM yy")
                Else
                    li.SubItems.Add("")
                    _JE3 = ""
                End If
                If dr("J11") <> "" Then
                    Dim s As String = CDbl(dr("J11").ToString.Substring(0, 4)) + 543 & dr("J11").ToString.Substring(4, 4)
                    Dim provider As CultureInfo = CultureInfo.CurrentCulture
                    Dim dObj As Date = Date.ParseExact(s, "yyyyMMdd", provider)
                    li.SubItems.Add(dObj.ToString("d MMM yy"))
                    _J11 = dObj.ToString("d MMM yy")
                Else
                    li.SubItems.Add("")
                    _J11 = ""
                End If

                If dr("J12") <> "" Then
                    Dim s As String = CDbl(dr("J12").ToString.Substring(0, 4)) + 543 & dr("J12").ToString.Substring(4, 4)
                    Dim provider As CultureInfo = CultureInfo.CurrentCulture
                    Dim dObj As Date = Date.ParseExact(s, "yyyyMMdd", provider)
                    li.SubItems.Add(dObj.ToString("d MMM yy"))
                    _J12 = dObj.ToString("d MMM yy")
                Else
                    li.SubItems.Add("")
                    _J12 = ""
                End If

                If dr("MMR") <> "" Then
                    Dim s As String = CDbl(dr("MMR").ToString.Substring(0, 4)) + 543 & dr("MMR").ToString.Substring(4, 4)
                    Dim provider As CultureInfo = CultureInfo.CurrentCulture
                    Dim dObj As Date = Date.ParseExact(s, "yyyyMMdd", provider)
                    li.SubItems.Add(dObj.ToString("d MMM yy"))
                    _MMR = dObj.ToString("d MMM yy")
                Else
                    li.SubItems.Add("")
                    _MMR = ""
                End If

                If dr("MMR2") <> "" Then
                    Dim s As String = CDbl(dr("MMR2").ToString.Substring(0, 4)) + 543 & dr("MMR2").ToString.Substring(4, 4)
                    Dim provider As CultureInfo = CultureInfo.CurrentCulture
                    Dim dObj As Date = Date.ParseExact(s, "yyyyMMdd", provider)
                    li.SubItems.Add(dObj.ToString("d MMM yy"))
                    _MMR2 = dObj.ToString("d MMM yy")
                Else
                    li.SubItems.Add("")
                    _MMR2 = ""
                End If

                ' Colour precedence: the alternating MintCream stripe is applied first, then
                ' STATUS '0' overrides it with pink and '1' with green. The stripe therefore shows
                ' only for rows whose STATUS is neither value.
                If (li.Index Mod 2 = 0) Then li.BackColor = Color.MintCream
                If dr("STATUS") = "0" Then li.BackColor = Color.LightPink
                If dr("STATUS") = "1" Then li.BackColor = Color.GreenYellow

                ' FIELD1 carries the unit name and the range from Label4 and Label5 on two lines,
                ' repeated on every row. FIELD24 and FIELD26 are never filled.
                drRpt("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                drRpt("FIELD2") = _Birth
                drRpt("FIELD3") = "รายชื่อและข้อมูลการได้รับวัคซีนในเด็กอายุ 3-4 ปี"
                drRpt("FIELD4") = Name
                drRpt("FIELD5") = CID
                drRpt("FIELD6") = dr("PID")
                drRpt("FIELD7") = _Age
                drRpt("FIELD8") = _HOME
                drRpt("FIELD9") = _BCG
                drRpt("FIELD10") = _OPV1
                drRpt("FIELD11") = _OPV2
                drRpt("FIELD12") = _OPV3
                drRpt("FIELD13") = _DTP1
                drRpt("FIELD14") = _DTP2
                drRpt("FIELD15") = _DTP3
                drRpt("FIELD16") = _HBV1
                drRpt("FIELD17") = _HBV2
                drRpt("FIELD18") = _HBV3
                drRpt("FIELD19") = _JE1
                drRpt("FIELD20") = _JE2
                drRpt("FIELD21") = _MMR
                drRpt("FIELD22") = _MMR2
                drRpt("FIELD23") = _OPV4
                drRpt("FIELD25") = _DTP4
                drRpt("FIELD27") = _JE3
                drRpt("FIELD28") = _J11
                drRpt("FIELD29") = _J12
                drRpt("FIELD30") = _HB
                _tmpTable.Rows.Add(drRpt)
            Next
            ' EndUpdate pairs with BeginUpdate above so the grid redraws once after all rows are
            ' added rather than once per row.
            Me.ListView2.EndUpdate()
            dsRpt.Tables.Add(_tmpTable)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Works like cmdPrintReport1 but uses rptEPI_2name.rdlc, data source name DataSet20F and the
    ''' per-child table in dsRpt. The strForTest check skips showing the dialog in the same way.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim frm As New frmReportView
        Dim RateParam As New ReportParameter("RateId")
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptEPI_2name.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If
        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Each coverage option re-runs ShowData2 on click, which also recomputes STATUS before
    ''' listing.
    ''' </summary>
    Private Sub optShow1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShow1.Click
        Call ShowData2()
    End Sub

    Private Sub optShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShow2.Click
        Call ShowData2()
    End Sub

    Private Sub optShow3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShow3.Click
        Call ShowData2()
    End Sub

    ''' <summary>
    ''' Passes the PID from the first cell of the selected row to frmEPIedit through pPID; with
    ''' several rows selected, the last one wins. After the dialog closes, pPID is cleared and
    ''' everything is rebuilt in order. EPI1 rewrites r_epi_1 and l_reports, ShowUpdate reloads the
    ''' stored range and moves the start picker, then both lists refresh. The rebuild runs even when
    ''' nothing was selected.
    ''' </summary>
    Private Sub ListView2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.DoubleClick
        Dim ctr As Integer
        For ctr = 0 To Me.ListView2.SelectedItems.Count - 1
            Dim li As ListViewItem = Me.ListView2.SelectedItems(ctr)
            pPID = li.SubItems(0).Text
        Next
        If pPID <> "" Then
            Dim frm As New frmEPIedit
            frm.ShowDialog()
        End If


        pPID = ""
        Cursor.Current = Cursors.WaitCursor
        Call EPI1()
        Call ShowUpdate()
        Call ShowData()
        Call ShowData2()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sets eEPI_TYPE to "2" before opening frmEPI_GIS modally. The button is enabled only after
    ''' ShowData2 has listed at least one child.
    ''' </summary>
    Private Sub cmdGIS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGIS.Click
        eEPI_TYPE = "2"
        Dim frm As New frmEPI_GIS
        frm.ShowDialog()
    End Sub

End Class
