' Computes and reports how many pregnant women reached five antenatal visits within their week
' windows. cmdProcess runs ANC1, which rebuilds the FIRST_ANC and ANC_QC flags in m_anc, then
' ShowData summarises them per village into ListView1, Chart2 and dsRpt2. ShowData2 and
' DisplayData2 list individual pregnancies into ListView2 and dsRpt, and each print button hands
' one of those DataSets to a local report. Stored years are 543 lower than the years the pickers
' and labels show: the code adds 543 before parsing stored values with the current culture and
' subtracts 543 from picker years before writing or querying. Processing time and date range
' persist in l_reports and are read back by ShowUpdate on load and after every run.
Imports System.Globalization
''' <summary>
''' The print buttons stay disabled until a display has filled dsRpt2 or dsRpt, because each print
''' handler reads Tables(0) of its DataSet.
''' </summary>
Public Class frmANC_QC
    ''' <summary>
    ''' Holds only ANC1's single-row result with the largest visit count per pregnancy.
    ''' </summary>
    Dim ds As DataSet
    ''' <summary>
    ''' dsRpt feeds the name-list report built by DisplayData2; dsRpt2 feeds the village summary
    ''' report built by DisplayData.
    ''' </summary>
    Dim dsRpt, dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is late-bound; both print handlers reuse this one instance
    ''' and overwrite its Name and Value each time.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
    Dim tmpUpdate As String = ""
    Private Sub frmANC_QC_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        Label4.Text = "" : Label5.Text = ""
        ' The union yields two kinds of key in TV: tambon plus village number for numbered
        ' villages, and tambon plus VILLANAME for rows whose VILLAGE is '00'. ShowData2 tells them
        ' apart by length. The "+0" on VILLANAME makes MySQL sort it numerically rather than as
        ' text.
        Dim dsVill As DataSet = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        ' With no rows the combo keeps no data source, so SelectedValue stays empty.
        If dsVill.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = dsVill.Tables(0)
                .DisplayMember = "VILLNAME" : .ValueMember = "TV"
                .SelectedIndex = 0
            End With

        End If
        With ListView1
            ' The first two ListView1 columns have width 0. They carry the tambon and village keys
            ' of each row but stay hidden.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("จำนวนหญิงที่คลอด", 150, HorizontalAlignment.Right)
            .Columns.Add("ฝากครรภ์ตามเกณฑ์", 150, HorizontalAlignment.Right)
            .Columns.Add("คิดเป็นร้อยละ", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = System.Windows.Forms.View.Details
        ListView1.GridLines = True
        '-------------listview2------------
        With ListView2
            ' ListView2_DoubleClick reads SubItems 0, 3 and 7 by position, so this column order
            ' must be kept.
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("ครรภ์ที่", 100, HorizontalAlignment.Center)
            .Columns.Add("ฝากครรภ์ตามเกณฑ์ (ครั้ง)", 150, HorizontalAlignment.Center)

        End With
        ListView2.View = System.Windows.Forms.View.Details
        ListView2.GridLines = True
        ' ShowUpdate restores the saved range and, if data was processed before, starts Timer1 so
        ' the summary loads after the form appears.
        ShowUpdate()


    End Sub
    Private Sub ShowUpdate()
        Me.Text = "รายงานหญิงตั้งครรภ์ที่ฝากครรภ์ครบ 5 ครั้งตามเกณฑ์"
        ' Row '18' of l_reports stores this report's last processing time and date range. IFNULL
        ' turns missing values into empty strings, so the comparison below never meets DBNull.
        Dim dsLib As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '18' ")
        If dsLib.Tables(0).Rows.Count > 0 Then
            If dsLib.Tables(0).Rows(0)("D_UPDATE") <> "" Then
                Dim dUpdate As String = dsLib.Tables(0).Rows(0)("D_UPDATE")
                ' D_UPDATE is read as 14 characters: a 4-digit year, raised by 543 here, followed
                ' by MMddHHmmss. cmdProcess_Click writes it in exactly that layout.
                Me.Text = Me.Text & " (ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact(CDbl(dUpdate.ToString.Substring(0, 4)) + 543 & dUpdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
                tmpUpdate = Date.ParseExact(CDbl(dUpdate.ToString.Substring(0, 4)) + 543 & dUpdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")
                ' DATE_START and DATE_END are 8-character yyyyMMdd values. Only their years are
                ' shifted by 543 before parsing, and the labels feed the report headers built in
                ' DisplayData and DisplayData2.
                Label4.Text = Date.ParseExact(CDbl(dsLib.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4)) + 543 & dsLib.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Label5.Text = Date.ParseExact(CDbl(dsLib.Tables(0).Rows(0)("DATE_END").ToString.Substring(0, 4)) + 543 & dsLib.Tables(0).Rows(0)("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                ' The pickers get the stored range back through a dd/MM/yyyy string, which is
                ' converted to a Date using the current culture.
                DateTimePicker1.Value = Date.ParseExact(CDbl(dsLib.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4)) + 543 & dsLib.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                DateTimePicker1.Value = Date.ParseExact(CDbl(dsLib.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4)) + 543 & dsLib.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                DateTimePicker2.Value = Date.ParseExact(CDbl(dsLib.Tables(0).Rows(0)("DATE_END").ToString.Substring(0, 4)) + 543 & dsLib.Tables(0).Rows(0)("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                ' The data is not queried here; ShowData runs on the next Timer1 tick.
                Timer1.Enabled = True
            Else
                Me.Text = Me.Text & " (ยังไม่มีการประมวลผลข้อมูล)"
            End If
        End If
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The new interval only matters the next time ShowUpdate re-enables the timer, for example
        ' after cmdProcess_Click, when the summary is loaded a second time.
        Timer1.Interval = 100
        ShowData()
        ' The timer is switched off after one tick, so ShowData runs once per enabling.
        Timer1.Enabled = False
    End Sub

    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        ' The flags must be rebuilt before ShowData, because its WOMEN1 count reads ANC_QC = '5'.
        ANC1()
        ShowData()
        ' MySQL_Sysdate's first four characters are taken as a year and lowered by 543, and the
        ' next ten characters are kept. This gives the 14-character form that ShowUpdate parses
        ' back.
        Dim dUpdate As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        Dim fieldStr As String
        ' Picker dates are formatted as yyyyMMdd and their year is lowered by 543, matching how
        ' ShowUpdate raises it on reading.
        fieldStr = "D_UPDATE = '" & dUpdate & "',USER_REC = '" & vUSERID & "',DATE_END = '" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "',DATE_START = '" & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "'"
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_reports", fieldStr, "ROWID = '18'")

        ' Refreshes the caption and labels from the row just written, and starts Timer1 again.
        ShowUpdate()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Rebuilds the per-visit flags of the whole m_anc table. FIRST_ANC numbers the visits of each
    ''' PID and GRAVIDA pair by date. ANC_QC marks in-window visits with '1', and rows of
    ''' pregnancies with five distinct in-window visit numbers with '5'.
    ''' </summary>
    Private Sub ANC1()

        ' Both flags are wiped first so the numbering loop restarts at 1 and no earlier result
        ' survives.
        ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("m_anc", "FIRST_ANC = ''")
        ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("m_anc", "ANC_QC = ''")
        ' The largest row count of any one pregnancy bounds the loop. Each pass numbers only one
        ' visit per pregnancy, so this many passes reach every row.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS C_COUNT ", "m_anc", " GROUP BY PID,GRAVIDA ORDER BY COUNT(*) DESC LIMIT 1")
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To CInt(ds.Tables(0).Rows(0)("C_COUNT")) - 1
                ' Each pass gives the earliest still-unnumbered visit of every pregnancy the
                ' number i+1. If the busiest pregnancy has 3 rows, passes 1 to 3 label them '1',
                ' '2' and '3' in date order. Rows sharing the same earliest date receive the same
                ' number in one pass. Rows with STATUS_AF '8' are never numbered.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_anc A JOIN (SELECT PID,GRAVIDA,MIN(DATE_SERV) AS DATE_SERV FROM m_anc WHERE STATUS_AF <> '8' AND IFNULL(FIRST_ANC,'') = '' GROUP BY PID,GRAVIDA) B ON(A.PID = B.PID AND A.GRAVIDA = B.GRAVIDA AND A.DATE_SERV = B.DATE_SERV)", "FIRST_ANC = '" & CInt(i + 1).ToString & "'", " IFNULL(FIRST_ANC,'') = '' AND A.STATUS_AF <> '8' ")

            Next
        End If

        ' A first visit with GA above 12 is relabelled '1-2'.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_anc", "FIRST_ANC = '1-2'", "FIRST_ANC = '1' AND GA > 12")
        ' A visit gets '1' when its GA, compared numerically, lies inclusively between WEEK_START
        ' and WEEK_END of its ANCNO row in l_ancno. With a window of 13 to 20, a GA of 20
        ' qualifies and a GA of 21 does not.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_anc A JOIN l_ancno B ON(A.ANCNO = B.ANCNO)", "ANC_QC = '1'", " A.GA+0 >= B.WEEK_START+0 AND A.GA+0 <= B.WEEK_END+0")
        ' Pregnancies whose '1' rows cover at least five distinct ANCNO values get '5' on all
        ' their rows except STATUS_AF '8'. This includes rows that were out of window. ANCNOs
        ' 1,2,3,3,4 count only four, so that pregnancy keeps its '1' flags.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_anc A JOIN (SELECT PID,GRAVIDA,COUNT(DISTINCT(ANCNO)) FROM m_anc WHERE ANC_QC = '1' GROUP BY PID,GRAVIDA HAVING COUNT(DISTINCT(ANCNO)) >= 5) B ON(A.PID = B.PID AND A.GRAVIDA = B.GRAVIDA)", "ANC_QC = '5'", " STATUS_AF <> '8'")
        Dim dUpdate As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        Dim fieldStr As String
        fieldStr = "D_UPDATE = '" & dUpdate & "',USER_REC = '" & vUSERID & "',DATE_END = '" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "',DATE_START = '" & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "'"
        ' This stores the same time and range in row '9', while cmdProcess_Click stores them in
        ' row '18'.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_reports", fieldStr, "ROWID = '9'")
    End Sub
    Private Sub ShowData()
        ' One row per HOSPCODE, tambon and village, counting only pregnancies with an m_labor
        ' record, DISCHARGE '9' and BDATE inside the pickers' range, with years lowered by 543.
        ' TAGET1 counts distinct GRAVIDA-PID pairs, and WOMEN1 counts those having any row with
        ' ANC_QC '5'. People without a home record fall into TAMBON '000000'.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,IFNULL(C.VILLAGE,'') AS VILLAGE,C.VILLANAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON),'000000') AS TAMBON,COUNT(DISTINCT(CONCAT(A.GRAVIDA,'-',A.PID)))  AS TAGET1,COUNT(DISTINCT(CASE WHEN ANC_QC = '5' THEN CONCAT(A.GRAVIDA,'-',A.PID) END)) AS WOMEN1", " m_anc A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) JOIN m_labor D ON(A.PID = D.PID AND A.GRAVIDA = D.GRAVIDA) ", "WHERE (B.STATUS_AF <> '8' AND (IFNULL(A.STATUS_AF,'') <> '8' AND IFNULL(A.STATUS_AF,'') <> '0')) AND DISCHARGE = '9' AND (BDATE >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND BDATE <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Fills ListView1 and Chart2 and builds the table that cmdPrintReport1 prints. It assumes
    ''' ShowData passed at least one row.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim datarow() As String
        Dim K As Integer = 0
        Dim GTarget As Integer = 0
        Dim G1 As Integer = 0
        Dim G2 As Integer = 0
        Dim VILLname As String = ""
        ' Only FIELD1 to FIELD6 are filled; the report reads them by these names.
        Dim tmpDate As New DataTable
        tmpDate.Clear()
        Dim myColumnFIEDL1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim myColumnFIEDL2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim myColumnFIEDL3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim myColumnFIEDL4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim myColumnFIEDL5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim myColumnFIEDL6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim myColumnFIEDL7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim myColumnFIEDL8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim myColumnFIEDL9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim myColumnFIEDL10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim myColumnFIEDL11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim myColumnFIEDL12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim myColumnFIEDL13 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim myColumnFIEDL14 As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim myColumnFIEDL15 As New DataColumn("FIELD15", Type.GetType("System.String"))
        tmpDate.Columns.Add(myColumnFIEDL1)
        tmpDate.Columns.Add(myColumnFIEDL2)
        tmpDate.Columns.Add(myColumnFIEDL3)
        tmpDate.Columns.Add(myColumnFIEDL4)
        tmpDate.Columns.Add(myColumnFIEDL5)
        tmpDate.Columns.Add(myColumnFIEDL6)
        tmpDate.Columns.Add(myColumnFIEDL7)
        tmpDate.Columns.Add(myColumnFIEDL8)
        tmpDate.Columns.Add(myColumnFIEDL9)
        tmpDate.Columns.Add(myColumnFIEDL10)
        tmpDate.Columns.Add(myColumnFIEDL11)
        tmpDate.Columns.Add(myColumnFIEDL12)
        tmpDate.Columns.Add(myColumnFIEDL13)
        tmpDate.Columns.Add(myColumnFIEDL14)
        tmpDate.Columns.Add(myColumnFIEDL15)
        Dim lvgi As ListViewItem

        Try
            ListView1.Items.Clear()
            Chart2.Series("Series1").Points.Clear()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim mRow As DataRow = ds.Tables(0).Rows(i)
                ' Clearing dsRpt2 makes the table added after the loop its only table, so
                ' Tables(0) in cmdPrintReport1_Click is this run's result.
                dsRpt2.Tables.Clear()
                Dim r As DataRow = tmpDate.NewRow
                lvgi = ListView1.Items.Add(mRow("TAMBON"))
                lvgi.SubItems.Add(mRow("VILLAGE"))
                ' '000000' only comes from the IFNULL in ShowData's query, meaning no home record,
                ' and it gets the fixed label in the Else branch.
                If mRow("TAMBON") <> "000000" Then
                    ' For VILLAGE '00' the village text comes from VILLANAME. Otherwise the number
                    ' is shown without leading zeros, so "03" becomes "3".
                    If mRow("VILLAGE") = "00" Then
                        VILLname = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(mRow("TAMBON")) & " " & mRow("VILLANAME")
                        lvgi.SubItems.Add(VILLname)
                    Else
                        VILLname = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(mRow("TAMBON")) & " หมู่ " & CInt(mRow("VILLAGE")).ToString("0")
                        lvgi.SubItems.Add(VILLname)
                    End If
                Else
                    VILLname = "นอกเขตฯ"
                    lvgi.SubItems.Add(VILLname)
                End If

                lvgi.SubItems.Add(CInt(mRow("TAGET1")).ToString("#,##0"))
                lvgi.SubItems.Add(CInt(mRow("WOMEN1")).ToString("#,##0"))
                ' The rate is WOMEN1 over TAGET1 as a percentage, for example 7 of 10 gives
                ' "70.00".
                lvgi.SubItems.Add(CDbl(mRow("WOMEN1") * 100 / mRow("TAGET1")).ToString("#0.00"))
                ' Even-indexed rows are shaded to alternate the list colours.
                If lvgi.Index Mod 2 = 0 Then
                    lvgi.BackColor = Color.MintCream
                End If
                GTarget = GTarget + CInt(mRow("TAGET1"))
                G1 = G1 + CInt(mRow("WOMEN1"))
                ' G2 collects pregnancies without the '5' flag, for the second chart slice.
                G2 = G2 + CInt(mRow("TAGET1") - mRow("WOMEN1"))
                ' The header texts are repeated on every row because the report reads them from
                ' the data rows.
                r("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                r("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                r("FIELD4") = "แสดงข้อมูลหญิงตั้งครรภ์ที่ฝากครรภ์ครบ 5 ครั้งตามเกณฑ์"
                r("FIELD3") = VILLname
                r("FIELD5") = mRow("TAGET1")
                r("FIELD6") = mRow("WOMEN1")


                tmpDate.Rows.Add(r)

            Next
            dsRpt2.Tables.Add(tmpDate)
            ' The totals row sums the per-village counts, so a pregnancy is counted once per
            ' village group it appeared in.
            lvgi = ListView1.Items.Add("") : lvgi.SubItems.Add("") : lvgi.SubItems.Add("รวม") : lvgi.SubItems.Add(CInt(GTarget).ToString("#,##0")) : lvgi.SubItems.Add(CInt(G1).ToString("#,##0"))
            ' The overall rate is computed from the summed counts, not as an average of the
            ' village rates.
            lvgi.SubItems.Add(CDbl(G1 * 100 / GTarget).ToString("#0.00"))
            Chart2.Series("Series1").Points.AddXY("ครบตามเกณฑ์", G1)
            Chart2.Series("Series1").Points.AddXY("ไม่ครบตามเกณฑ์", G2)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim frmShow As New frmReportView
        Dim rpp As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        ' The report file is looked up under the Reports folder beside the executable.
        frmShow.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptANC_QC.rdlc"
        frmShow.ReportViewer1.LocalReport.DataSources.Clear()
        ' The name "DataSet20F" must match the dataset name inside the .rdlc, or the report finds
        ' no data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt2.Tables(0)
        frmShow.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1" the report is prepared but not shown.
        If ClsLicense.strForTest = "1" Then
        Else

            frmShow.ShowDialog()
        End If

    End Sub

    Private Sub cmdShow2_Click(sender As Object, e As EventArgs) Handles cmdShow2.Click
        ShowData2()
    End Sub
    ''' <summary>
    ''' Lists individual pregnancies for the picked birth-date range, optionally limited to one
    ''' village. The option buttons choose all pregnancies, those with five or more, or those with
    ''' fewer than five. ANC_QC1 counts distinct non-empty ANCNO over all rows of a pregnancy,
    ''' regardless of ANC_QC, so it can differ from the '5' flag the summary uses.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim strWhere As String
        Dim [cDate] As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim txtPID As String = ""
        Dim txtWhere1 As String = "" : Dim txtWhere11 As String = ""
        Dim strWhere2 As String = ""
        Dim txtVillage As String
        If chkVill.Checked = True Then
            ' Keys longer than four characters are taken as the tambon plus VILLANAME kind built
            ' in frmANC_QC_Load. Shorter ones are matched against tambon plus village number.
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                txtWhere1 = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & cboVillage.SelectedValue & "'" : txtWhere11 = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & cboVillage.SelectedValue & "'"
            Else
                txtWhere1 = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'" : txtWhere11 = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'"
            End If

        Else
            txtWhere1 = "" : txtWhere11 = ""


        End If
        If optShow1.Checked = True Then
            ' strWhere2 carries the date filter, the GROUP BY and the ORDER BY together, and is
            ' appended after the village filter. The HAVING in the next two branches needs that
            ' grouping.
            strWhere2 = "AND (BDATE >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND BDATE <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") GROUP BY A.PID,A.GRAVIDA ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME "
        ElseIf optShow2.Checked = True Then
            strWhere2 = " AND (BDATE >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND BDATE <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") GROUP BY A.PID,A.GRAVIDA HAVING ANC_QC1 >= 5 ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME "
        ElseIf optShow3.Checked = True Then
            strWhere2 = " AND (BDATE >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND BDATE <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") GROUP BY A.PID,A.GRAVIDA HAVING ANC_QC1 < 5 ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME "
        End If
        txtVillage = ""
        ' Rows with STATUS_AF '8' are left out, and only pregnancies with an m_labor record and
        ' DISCHARGE '9' appear.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,C.VILLANAME,HN,CID,PRENAME,NAME,LNAME,BIRTH,A.GRAVIDA,C.HOUSE,C.VILLAGE,COUNT(DISTINCT(CASE WHEN ANCNO <> '' THEN ANCNO END)) AS ANC_QC1", " m_anc A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) JOIN m_labor D ON(A.PID = D.PID AND A.GRAVIDA = D.GRAVIDA)", "WHERE (A.STATUS_AF <> '8')  AND DISCHARGE = '9'  " & txtWhere1 & strWhere2 & " ")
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
    ''' Fills ListView2 and builds the table that cmdPrintReport2 prints, one data row per list row.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim datarow() As String
        Dim tmpDate As New DataTable
        Dim DM As String = ""
        tmpDate.Clear()
        Dim myColumnFIEDL1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim myColumnFIEDL2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim myColumnFIEDL3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim myColumnFIEDL4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim myColumnFIEDL5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim myColumnFIEDL6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim myColumnFIEDL7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim myColumnFIEDL8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim myColumnFIEDL9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim myColumnFIEDL10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim myColumnFIEDL11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim myColumnFIEDL12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim myColumnFIEDL13 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim myColumnFIEDL14 As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim myColumnFIEDL15 As New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim myColumnFIEDL16 As New DataColumn("FIELD16", Type.GetType("System.String"))
        Dim myColumnFIEDL17 As New DataColumn("FIELD17", Type.GetType("System.String"))
        Dim myColumnFIEDL18 As New DataColumn("FIELD18", Type.GetType("System.String"))
        Dim myColumnFIEDL19 As New DataColumn("FIELD19", Type.GetType("System.String"))
        Dim myColumnFIEDL20 As New DataColumn("FIELD20", Type.GetType("System.String"))
        tmpDate.Columns.Add(myColumnFIEDL1)
        tmpDate.Columns.Add(myColumnFIEDL2)
        tmpDate.Columns.Add(myColumnFIEDL3)
        tmpDate.Columns.Add(myColumnFIEDL4)
        tmpDate.Columns.Add(myColumnFIEDL5)
        tmpDate.Columns.Add(myColumnFIEDL6)
        tmpDate.Columns.Add(myColumnFIEDL7)
        tmpDate.Columns.Add(myColumnFIEDL8)
        tmpDate.Columns.Add(myColumnFIEDL9)
        tmpDate.Columns.Add(myColumnFIEDL10)
        tmpDate.Columns.Add(myColumnFIEDL11)
        tmpDate.Columns.Add(myColumnFIEDL12)
        tmpDate.Columns.Add(myColumnFIEDL13)
        tmpDate.Columns.Add(myColumnFIEDL14)
        tmpDate.Columns.Add(myColumnFIEDL15)
        tmpDate.Columns.Add(myColumnFIEDL16)
        tmpDate.Columns.Add(myColumnFIEDL17)
        tmpDate.Columns.Add(myColumnFIEDL18)
        tmpDate.Columns.Add(myColumnFIEDL19)
        tmpDate.Columns.Add(myColumnFIEDL20)
        Dim sName As String = "" : Dim strDate As String = "" : Dim sVillage As String = ""
        Dim sCID As String = "" : Dim sYVALUE As String = "" : Dim sYvalue1 As String = ""
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim mRow As DataRow = ds.Tables(0).Rows(i)
                ' As in DisplayData, dsRpt is emptied so the table added after the loop is its
                ' only Tables(0).
                dsRpt.Tables.Clear()
                Dim r As DataRow = tmpDate.NewRow

                Dim lvgi As ListViewItem
                If IsDBNull(mRow("PID")) = False Then
                    lvgi = ListView2.Items.Add(mRow("PID"))
                Else
                    lvgi = ListView2.Items.Add("")
                End If
                If IsDBNull(mRow("HN")) = False Then
                    lvgi.SubItems.Add(mRow("HN"))
                Else
                    lvgi.SubItems.Add("-")
                End If
                If IsDBNull(mRow("CID")) = False Then
                    Try
                        ' CID and names go through Decode. If it throws, the list shows an error
                        ' text and the report field is left empty.
                        lvgi.SubItems.Add(Decode(mRow("CID")))
                        sCID = Decode(mRow("CID"))
                    Catch ex As Exception
                        lvgi.SubItems.Add("ข้อมูลผิดพลาด")
                        sCID = ""
                    End Try

                Else
                    lvgi.SubItems.Add("-")
                End If
                If IsDBNull(mRow("PRENAME")) = False Then
                    ' DM is declared outside the loop, so its value carries over to a later row
                    ' whose PRENAME is DBNull.
                    DM = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(mRow("PRENAME"))
                End If

                Try
                    lvgi.SubItems.Add(DM & Decode(mRow("NAME")) & " " & Decode(mRow("LNAME")))
                    sName = DM & Decode(mRow("NAME")) & " " & Decode(mRow("LNAME"))
                Catch ex As Exception
                    lvgi.SubItems.Add("ข้อมูลผิดพลาด")
                    sName = ""
                End Try
                If IsDBNull(mRow("BIRTH")) = True Then
                    lvgi.SubItems.Add("")
                    lvgi.SubItems.Add("")
                Else

                    ' BIRTH is yyyyMMdd with a stored year, so 543 is added before parsing as for
                    ' the other dates.
                    Dim sBirth As String = CDbl(mRow("BIRTH").ToString.Substring(0, 4)) + 543 & mRow("BIRTH").ToString.Substring(4, 4)
                    ' The date is shown and the age computed only when CheckDate accepts the
                    ' reformatted date; otherwise both cells stay empty.
                    If CheckDate(Date.ParseExact(sBirth, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                        Dim birthDate As Date = Date.ParseExact(sBirth, "yyyyMMdd", CultureInfo.CurrentCulture)
                        Dim Years As Integer = 0
                        Dim Month As Integer = 0
                        Dim day As Integer = 0
                        Dim ts As TimeSpan
                        Dim dt As Date
                        Dim SageFull As String = Nothing
                        If birthDate < Date.Now Then
                            ts = Date.Now - birthDate
                            ' The age is read by turning the elapsed ticks into a date counted
                            ' from year 1 and subtracting one from each part. 400 days lands on
                            ' day 5 of month 2 of year 2, giving 1 year 1 month 4 days.
                            dt = New DateTime(ts.Ticks)
                            Years = dt.Year - 1
                            Month = dt.Month - 1
                            day = dt.Day - 1
                            SageFull = Years.ToString & " ปี " & Month.ToString & " เดือน " & day.ToString & " วัน "
                            ' The report receives only the whole years, while the list shows the
                            ' full text.
                            strDate = Years.ToString
                        Else
                            SageFull = "วันเดือนปีเกิดไม่ถูกต้อง"
                            strDate = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        lvgi.SubItems.Add(Date.ParseExact(sBirth, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        lvgi.SubItems.Add(SageFull)
                    Else
                        lvgi.SubItems.Add("")
                        lvgi.SubItems.Add("")
                    End If

                End If
                If IsDBNull(mRow("HOUSE")) = False Then
                    ' For VILLAGE '00' the list shows house and VILLANAME, while the report string
                    ' also inserts the village word.
                    If mRow("VILLAGE") = "00" Then
                        lvgi.SubItems.Add(mRow("HOUSE") & " " & mRow("VILLANAME"))
                        sVillage = mRow("HOUSE") & " หมู่ " & mRow("VILLANAME")
                    Else
                        lvgi.SubItems.Add((mRow("HOUSE") & " หมู่ " & CInt(mRow("VILLAGE")).ToString("0")))
                        sVillage = mRow("HOUSE") & " หมู่ " & CInt(mRow("VILLAGE")).ToString("0")
                    End If
                Else
                    lvgi.SubItems.Add("ไม่บันทึก")
                    sVillage = ""
                End If
                If mRow("GRAVIDA") <> "" Then
                    lvgi.SubItems.Add(mRow("GRAVIDA"))
                Else
                    lvgi.SubItems.Add("")

                End If
                sYvalue1 = mRow("ANC_QC1").ToString : lvgi.SubItems.Add(sYvalue1)

                If lvgi.Index Mod 2 = 0 Then
                    lvgi.BackColor = Color.MintCream
                End If
                ' The colour chosen here replaces the alternating shade set just above, green for
                ' five or more visits and pink otherwise.
                If CInt(sYvalue1) >= 5 Then
                    lvgi.BackColor = Color.GreenYellow
                Else
                    lvgi.BackColor = Color.LightPink
                End If

                '-------------------
                r("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                r("FIELD2") = mRow("HN")
                ' The report title follows the option that was checked when the list was built.
                If optShow1.Checked = True Then
                    r("FIELD3") = "รายชื่อและข้อมูลหญิงตั้งครรภ์ที่ฝากครรภ์ตามเกณฑ์"
                ElseIf optShow2.Checked = True Then
                    r("FIELD3") = "รายชื่อและข้อมูลหญิงตั้งครรภ์ที่ฝากครรภ์ครบ 5 ครั้งตามเกณฑ์"
                ElseIf optShow3.Checked = True Then
                    r("FIELD3") = "รายชื่อและข้อมูลข้อมูลหญิงตั้งครรภ์ที่ฝากครรภ์ครบไม่ 5 ครั้งตามเกณฑ์"

                End If

                r("FIELD4") = sName
                r("FIELD5") = sCID
                r("FIELD6") = mRow("PID")
                r("FIELD7") = strDate
                r("FIELD8") = sVillage
                r("FIELD9") = mRow("GRAVIDA")
                r("FIELD10") = sYvalue1
                tmpDate.Rows.Add(r)
            Next
            ListView2.EndUpdate()
            ' The table is attached only after every row is added, so an exception mid-loop leaves
            ' dsRpt without the new table.
            dsRpt.Tables.Add(tmpDate)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        Dim frmShow As New frmReportView
        Dim rpp As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        ' This is the same data-source setup as cmdPrintReport1_Click, but with the name-list
        ' report and dsRpt.
        frmShow.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptANC_QcName.rdlc"
        frmShow.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        frmShow.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then
        Else

            frmShow.ShowDialog()
        End If
    End Sub
    Private Sub ListView2_DoubleClick(sender As Object, e As EventArgs) Handles ListView2.DoubleClick
        ' With several rows selected, the values of the last selected row win.
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            Dim lvgi As ListViewItem = ListView2.SelectedItems(i)
            ' sGRAVIDA, pPID and sName are set before frmANCShow opens. The indexes follow the
            ' ListView2 column order set in frmANC_QC_Load.
            sGRAVIDA = lvgi.SubItems(7).Text
            pPID = lvgi.SubItems(0).Text
            sName = lvgi.SubItems(3).Text
        Next
        If pPID <> "" Then
            Dim fm As New frmANCShow
            fm.ShowDialog()
        End If
        ' pPID is cleared after the dialog closes, so a later double-click without a selection
        ' opens nothing.
        pPID = ""
    End Sub


End Class
