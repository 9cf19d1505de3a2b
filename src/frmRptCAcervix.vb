' Builds a coverage report of cervical screening for women in a configured age band, per village
' and as a name list, from a MySQL database through the shared business classes. A run goes
' cmdProcess → Process1 (copies matching outpatient diagnoses into n_ca_cirvix) → UpdateMAX (flags
' each person's latest visit in the date range) → ShowData/DisplayData (per-village counts, totals
' and chart) → save the range in l_reports row 16 → ShowUpdate (title and labels).
' ShowDataName/DisplayData2 list individual women on demand. Both display methods also fill the
' dsRpt2 and dsRpt fields that the print buttons hand to the report viewer.
Imports Microsoft.Reporting.WinForms
Imports MySql.Data.MySqlClient

Public Class frmRptCAcervix
    ''' <summary>
    ''' Lower and upper age bounds, spliced as bare numbers into the age conditions of ShowData and
    ''' ShowDataName; set to 30 and 60 in Load.
    ''' </summary>
    Private tmpAge1 As String = ""
    Private tmpAge2 As String = ""
    Private ds As DataSet
    ''' <summary>
    ''' Report data for the name list, filled by DisplayData2 and read as Tables(0) by
    ''' cmdPrintReport2_Click.
    ''' </summary>
    Private dsRpt As New DataSet
    ''' <summary>
    ''' Report data for the per-village summary, filled by DisplayData and read as Tables(0) by
    ''' cmdPrintReport1_Click.
    ''' </summary>
    Private dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared As Object, so the Name and value assignments in the print handlers are late-bound;
    ''' the same instance is reused by both print buttons.
    ''' </summary>
    Private CurrentReportDataSource As Object = New ReportDataSource
    ''' <summary>
    ''' Last-processed time formatted for display; ShowUpdate sets it when l_reports has a D_UPDATE
    ''' value.
    ''' </summary>
    Private tmpUpdate As String = ""
    ''' <summary>
    ''' Comma-separated diagnosis code list read once in Load from the report config; Process1 turns
    ''' it into an SQL IN list.
    ''' </summary>
    Private tmpDiagCODE As String = ""

    ''' <summary>
    ''' Sets up the lists, the village picker and the diagnosis codes, then restores the last
    ''' processed date range. ShowData runs only when ShowUpdate filled Label4, that is, when a
    ''' previous run was recorded.
    ''' </summary>
    Private Sub frmRptCAcervix_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        Label4.Text = ""
        Label5.Text = ""
        ' Fixed bounds used unless CheckBox1 switches to the birth-date range in
        ' DateTimePicker3/4.
        tmpAge1 = "30"
        tmpAge2 = "60"
        ' The union gives one picker entry per numbered village (key = tambon id + village number)
        ' and one per entry whose village code is '00' (key = tambon id + village name).
        ' ShowDataName tells these key forms apart by length. VILLANAME+0 sorts names numerically
        ' where they start with digits.
        Dim dt As DataSet = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        If dt.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = dt.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If
        ' The first two columns have width 0 so they hold tambon and village codes without showing
        ' them.
        With ListView1
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("คัดกรองแล้ว", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        ' The trailing numbers are the subitem indexes that DisplayData2 fills in the same order;
        ' ROWID and the raw DATE_SERV are kept in hidden zero-width columns.
        With ListView2
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center) '0
            .Columns.Add("PID", 100, HorizontalAlignment.Center) '1
            .Columns.Add("HN", 100, HorizontalAlignment.Center) '2
            .Columns.Add("CID", 120, HorizontalAlignment.Center) '3
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)  '4
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center) '5
            .Columns.Add("อายุ", 80, HorizontalAlignment.Center) '6
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center) '7
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center) '8
            .Columns.Add("วันที่สำรวจล่าสุด", 150, HorizontalAlignment.Center) '9
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        ' PP_TYPE '02' is the same key Button1_Click sets in rPPreport before opening the config
        ' dialog. Only the first row's DX_CODE is used; with no row tmpDiagCODE stays empty.
        Dim dtCO As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "r_pp_report_config", " WHERE PP_TYPE = '02'")
        If dtCO.Tables(0).Rows.Count > 0 Then
            tmpDiagCODE = dtCO.Tables(0).Rows(0)("DX_CODE")
        End If
        ' Must run before the check below, because it is the only place Label4 gets text.
        ShowUpdate()
        If Label4.Text <> "" Then ShowData()
    End Sub
    ''' <summary>
    ''' Two-step marking. It first resets every STATUS '1' row of n_ca_cirvix to '0', then joins
    ''' each row to its person's MAX(DATE_SERV) within the picker range and sets STATUS '1' there.
    ''' So at most one row per PID carries '1' in the range, and the counts and lists that test
    ''' B.STATUS = '1' see each woman once, at her latest screening.
    ''' </summary>
    Private Sub UpdateMAX()
        ' Updatem_table takes the table, then the SET text, then the WHERE text, matching its use
        ' on l_reports in cmdProcess_Click.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_ca_cirvix", " STATUS = '0'", " STATUS = '1'")
        ' Each picker date is written as yyyyMMdd with 543 subtracted from its year, so a picker
        ' year of 2600 becomes 2057. Both the derived table and the outer WHERE use the same
        ' range, so only rows inside it can be flagged.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_ca_cirvix A INNER JOIN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM n_ca_cirvix WHERE  (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)", "STATUS = '1'", " (A.DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  ")
    End Sub
    ''' <summary>
    ''' Builds the window title and, when l_reports row 16 holds a processing time, restores the
    ''' saved range into Label4/Label5 and both date pickers. The IFNULL calls turn missing values
    ''' into empty strings, so the comparison below works on a blank column.
    ''' </summary>
    Private Sub ShowUpdate()
        Me.Text = "รายงานความครอบคลุมสตรี 30 - 60 ปี ที่ได้รับการตรวจคัดกรองมะเร็งปากมดลูก "
        Dim dt As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '16' ")
        If dt.Tables(0).Rows.Count > 0 Then
            ' An empty D_UPDATE is treated the same as a missing row: the title says no processing
            ' yet, and the labels stay blank.
            If dt.Tables(0).Rows(0)("D_UPDATE") <> "" Then
                Dim strUpdate As String = dt.Tables(0).Rows(0)("D_UPDATE")
                ' The stored value is yyyyMMddHHmmss with 543 taken off the year. Adding 543 back
                ' and parsing the 14 characters with the current culture reverses what
                ' cmdProcess_Click stores. Stored year 2057 is parsed as 2600.
                Me.Text = Me.Text & " (ประมวลผลครั้งล่าสุดเมือ " & (Date.ParseExact(CDbl(strUpdate.ToString.Substring(0, 4)) + 543 & strUpdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)).ToString("d MMM yyyy HH:mm:ss") & ")"
                tmpUpdate = Date.ParseExact(CDbl(strUpdate.ToString.Substring(0, 4)) + 543 & strUpdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")
                Label4.Text = Date.ParseExact(CDbl(dt.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4)) + 543 & dt.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Label5.Text = Date.ParseExact(CDbl(dt.Tables(0).Rows(0)("DATE_END").ToString.Substring(0, 4)) + 543 & dt.Tables(0).Rows(0)("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                ' The parsed date is formatted to dd/MM/yyyy text and then converted back to a
                ' Date for the picker, so the conversion relies on the current culture reading
                ' that order.
                DateTimePicker1.Value = Date.ParseExact(CDbl(dt.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4)) + 543 & dt.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                DateTimePicker2.Value = Date.ParseExact(CDbl(dt.Tables(0).Rows(0)("DATE_END").ToString.Substring(0, 4)) + 543 & dt.Tables(0).Rows(0)("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            Else
                Me.Text = Me.Text & " (ยังไม่มีการประมวลผลข้อมูล)"
            End If
        Else
            Me.Text = Me.Text & " (ยังไม่มีการประมวลผลข้อมูล)"
        End If
    End Sub
    ''' <summary>
    ''' Runs one grouped query per village over women (SEX '2') with DISCHARGE '9' and TYPEAREA 1, 3
    ''' or 5, excluding STATUS_AF '8' people and linked rows with STATUS_AF '8' or '0'. TAGET1
    ''' counts distinct women in the age band; WOMEN1 counts those among them with a STATUS '1'
    ''' screening inside the date range. The result goes to DisplayData.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        If Not CheckBox1.Checked Then
            ' Age is computed in SQL as year difference minus one when the reference month-day
            ' falls before the birth month-day. Born on 0920 with a reference of 0315 thirty-one
            ' years later gives 31 - 1 = 30. The lower bound uses the end date (DateTimePicker2)
            ' and the upper bound uses the start date (DateTimePicker1), so a woman counts if she
            ' is at least tmpAge1 at the end and at most tmpAge2 at the start.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " )  THEN A.PID END)) AS TAGET1,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND B.STATUS = '1' THEN A.PID END))  AS WOMEN1", "m_person A LEFT JOIN n_ca_cirvix B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0')) AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') AND SEX = '2' GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")
        Else
            ' With CheckBox1 set, the target group is women born between DateTimePicker3 and
            ' DateTimePicker4, each shifted back 543 years and compared as yyyyMMdd numbers, in
            ' place of the computed age.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON,COUNT(DISTINCT(CASE WHEN  (BIRTH >= " & DateTimePicker3.Value.AddYears(-543).ToString("yyyyMMdd") & " AND  BIRTH <= " & DateTimePicker4.Value.AddYears(-543).ToString("yyyyMMdd") & ")   THEN A.PID END)) AS TAGET1,COUNT(DISTINCT(CASE WHEN  (BIRTH >= " & DateTimePicker3.Value.AddYears(-543).ToString("yyyyMMdd") & " AND  BIRTH <= " & DateTimePicker4.Value.AddYears(-543).ToString("yyyyMMdd") & ")  AND (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND B.STATUS = '1' THEN A.PID END))  AS WOMEN1", "m_person A LEFT JOIN n_ca_cirvix B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0')) AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') AND SEX = '2' GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")
        End If
        ' An empty result clears the list but leaves the chart and dsRpt2 as they were, and
        ' disables printing so stale report data cannot be printed.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Fills ListView1 with one line per village plus a totals line, and Chart2 with screened and
    ''' unscreened totals. It also builds a 15-column string table for the summary report. Any
    ''' exception stops the loop and shows a message box; rows already added stay on screen.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim field() As String = Nothing
        Dim TAGET1, WOMEN1, NOWOMEN As Integer
        Dim tmpTaget1 As Integer
        Dim tmpVILLAGE As String
        Dim COL1, COL2, COL3, COL4, COL5, COL6, COL7, COL8, COL9, COL10, COL11, COL12, COL13, COL14, COL15 As DataColumn
        Dim row As DataRow
        Dim MyTable As DataTable
        Dim lvi As ListViewItem
        TAGET1 = 0
        WOMEN1 = 0
        NOWOMEN = 0
        tmpTaget1 = 0
        tmpVILLAGE = ""
        ' Report columns are all strings named FIELD1..FIELD15; the report reads them by these
        ' names, and only FIELD1 to FIELD6 are filled here.
        MyTable = New DataTable
        MyTable.Clear()
        COL1 = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        COL2 = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        COL3 = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        COL4 = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        COL5 = New DataColumn("FIELD5", System.Type.GetType("System.String"))
        COL6 = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        COL7 = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        COL8 = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        COL9 = New DataColumn("FIELD9", System.Type.GetType("System.String"))
        COL10 = New DataColumn("FIELD10", System.Type.GetType("System.String"))
        COL11 = New DataColumn("FIELD11", System.Type.GetType("System.String"))
        COL12 = New DataColumn("FIELD12", System.Type.GetType("System.String"))
        COL13 = New DataColumn("FIELD13", System.Type.GetType("System.String"))
        COL14 = New DataColumn("FIELD14", System.Type.GetType("System.String"))
        COL15 = New DataColumn("FIELD15", System.Type.GetType("System.String"))

        MyTable.Columns.Add(COL1)
        MyTable.Columns.Add(COL2)
        MyTable.Columns.Add(COL3)
        MyTable.Columns.Add(COL4)
        MyTable.Columns.Add(COL5)
        MyTable.Columns.Add(COL6)
        MyTable.Columns.Add(COL7)
        MyTable.Columns.Add(COL8)
        MyTable.Columns.Add(COL9)
        MyTable.Columns.Add(COL10)
        MyTable.Columns.Add(COL11)
        MyTable.Columns.Add(COL12)
        MyTable.Columns.Add(COL13)
        MyTable.Columns.Add(COL14)
        MyTable.Columns.Add(COL15)
        Try

            ListView1.Items.Clear()
            Chart2.Series("Series1").Points.Clear()
            ' Running sums of target, screened and unscreened women across all villages, used for
            ' the totals line and the chart.
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                ' Drops the table from the previous run. A DataTable can belong to only one
                ' DataSet, and the print handler reads Tables(0), so exactly one table must be
                ' present when the loop ends.
                dsRpt2.Tables.Clear()
                Dim Myrow As DataRow = MyTable.NewRow()
                lvi = ListView1.Items.Add(row("TAMBON"))
                lvi.SubItems.Add(row("VILLAGE"))
                ' Tambon code '000000' is labelled as outside the area. Village '00' uses the
                ' tambon name plus the village name. Any other village uses the tambon name plus
                ' the village number as an integer, so '05' shows as 5.
                If row("TAMBON") <> "000000" Then
                    If row("VILLAGE") = "00" Then
                        tmpVILLAGE = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(row("TAMBON")) & " " & row("VILLANAME")
                        lvi.SubItems.Add(tmpVILLAGE)
                    Else
                        tmpVILLAGE = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(row("TAMBON")) & " หมู่ " & CInt(row("VILLAGE")).ToString("0")
                        lvi.SubItems.Add(tmpVILLAGE)
                    End If
                Else
                    tmpVILLAGE = "นอกเขตฯ"
                    lvi.SubItems.Add(tmpVILLAGE)
                End If
                lvi.SubItems.Add(CInt(row("TAGET1")).ToString("#,##0"))
                lvi.SubItems.Add(CInt(row("WOMEN1")).ToString("#,##0"))
                ' Coverage = WOMEN1 × 100 / TAGET1 with two decimals; 45 screened of 120 targeted
                ' gives 37.50.
                lvi.SubItems.Add(CDbl((row("WOMEN1") * 100) / row("TAGET1")).ToString("#0.00"))

                ' Alternate rows are shaded by list position, starting with the first row.
                If lvi.Index Mod 2 = 0 Then lvi.BackColor = Color.MintCream ' พื้นหลัง 1

                TAGET1 = TAGET1 + CInt(row("TAGET1"))
                WOMEN1 = WOMEN1 + CInt(row("WOMEN1"))
                ' The unscreened count per village is TAGET1 - WOMEN1, so the two chart slices add
                ' up to the target total.
                NOWOMEN = NOWOMEN + CInt(row("TAGET1") - row("WOMEN1"))

                ' The header fields repeat on every row so that each report row carries the unit
                ' name, the processed date range and the title.
                Myrow("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                Myrow("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                Myrow("FIELD4") = "แสดงข้อมูลความครอบคลุมสตรี 30 - 60 ปี ที่ได้รับการตรวจคัดกรองมะเร็งปากมดลูก"
                Myrow("FIELD3") = tmpVILLAGE
                Myrow("FIELD5") = row("TAGET1")
                Myrow("FIELD6") = row("WOMEN1")

                MyTable.Rows.Add(Myrow)
            Next
            ' Added after the loop, so a failure partway through leaves dsRpt2 empty and Tables(0)
            ' cannot be read in print.
            dsRpt2.Tables.Add(MyTable)
            ' Totals line: its blank first two cells keep the hidden columns aligned, and its
            ' percentage is taken from the summed counts, not by averaging the village
            ' percentages.
            lvi = ListView1.Items.Add("")
            lvi.SubItems.Add("")
            lvi.SubItems.Add("รวม")
            lvi.SubItems.Add(TAGET1.ToString("#,##0"))
            lvi.SubItems.Add(WOMEN1.ToString("#,##0"))
            lvi.SubItems.Add(((WOMEN1 * 100) / TAGET1).ToString("#0.00"))
            ' Only two chart points are added, each time after the earlier points were cleared at
            ' the start.
            Chart2.Series("Series1").Points.AddXY("คัดกรองแล้ว", WOMEN1)
            Chart2.Series("Series1").Points.AddXY("ยังไม่คัดกรอง", NOWOMEN)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the report configuration dialog for report type '02'. tmpDiagCODE is read only in
    ''' Load, so codes saved here apply the next time this form loads.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        rPPreport = "02"
        With New frmConfigReportPP
            .ShowDialog()
        End With
    End Sub

    ''' <summary>
    ''' The order matters. Process1 must add the new screening rows before UpdateMAX flags the
    ''' latest ones, and ShowData's counts depend on those flags. The l_reports update then records
    ''' the range so ShowUpdate can redisplay it.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor

        Process1()
        UpdateMAX()
        ShowData()
        ' Server time as yyyyMMddHHmmss with 543 taken off the year, the form ShowUpdate expects
        ' in D_UPDATE.
        Dim tmpDate As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ' Row 16 of l_reports holds this report's last run: time, user and the yyyyMMdd start and
        ' end dates, shifted like the SQL filters.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_reports", "D_UPDATE = '" & tmpDate & "',USER_REC = '" & vUSERID & "',DATE_END = '" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "',DATE_START = '" & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "'", "ROWID = '16'")

        ShowUpdate()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Finds outpatient diagnoses whose code is in tmpDiagCODE for women matching the same
    ''' population rules as ShowData, one row per person and service date, with no date-range limit.
    ''' It inserts each pair missing from n_ca_cirvix with an empty RESULT and STATUS_AF '2'. A pair
    ''' already present is left untouched, so repeat runs add no duplicates.
    ''' </summary>
    Private Sub Process1()
        Cursor.Current = Cursors.WaitCursor
        ' The code list is escaped and each comma is replaced with ',' so that 'X1,X2' becomes
        ' IN('X1','X2'). An empty list gives IN(''), which matches only an empty code.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,DATE_SERV,B.D_UPDATE", "m_person A JOIN m_diagnosis_opd B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", "WHERE B.STATUS_AF <> '8'  AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') AND SEX = '2' AND DIAGCODE IN('" & MySqlHelper.EscapeString(tmpDiagCODE).Replace(",", "','") & "')  GROUP BY A.PID,B.DATE_SERV,A.HOSPCODE,C.TAMBON,C.VILLAGE ORDER BY C.TAMBON,C.VILLAGE ")
        Dim tmpDate As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        Dim ds2 As DataSet
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim tmpPID As String = ds.Tables(0).Rows(i)("PID")
                Dim tmpDATE_SERV As String = ds.Tables(0).Rows(i)("DATE_SERV")
                ' One lookup per diagnosis row to test whether this PID and DATE_SERV pair is
                ' already stored.
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("PID,DATE_SERV", "n_ca_cirvix ", "WHERE PID = '" & MySqlHelper.EscapeString(tmpPID) & "' AND DATE_SERV = '" & MySqlHelper.EscapeString(tmpDATE_SERV) & "'")
                If ds2.Tables(0).Rows.Count = 0 Then
                    ' HOSPCODE and HOSP_SERV are both set to the current unit code vHcode, and
                    ' D_UPDATE to the time computed once before the loop.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_ca_cirvix (HOSPCODE,PID,DATE_SERV,HOSP_SERV,RESULT,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & MySqlHelper.EscapeString(tmpPID) & "','" & MySqlHelper.EscapeString(tmpDATE_SERV) & "','" & vHcode & "', '' ,'" & tmpDate & "','" & vUSERID & "','2'")
                End If
            Next
        End If
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub cmdShow2_Click(sender As Object, e As EventArgs) Handles cmdShow2.Click
        ShowDataName()
    End Sub
    ''' <summary>
    ''' Lists individual women for the chosen village and view. optShow1 shows everyone in the
    ''' target group, optShow2 shows those with a flagged screening in range, and optShow3 shows
    ''' those without one. The target group is set by age or, with CheckBox1, by birth-date range.
    ''' Rows go to DisplayData2, and Label17 shows the count.
    ''' </summary>
    Private Sub ShowDataName()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim strUpdate As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim tmpVill, tmpVill2 As String
        Dim tmpWHERE, strTypeArea, strTypeArea_forCount As String
        tmpVill = ""
        tmpWHERE = ""
        tmpVill2 = ""
        strTypeArea_forCount = ""
        strTypeArea = ""
        ' Village filter only when chkVill is set. It uses the picker key built in Load.
        If chkVill.Checked Then
            ' A key longer than four characters is taken to be tambon id plus village name
            ' (village '00' entries), so it is compared against TAMBON+VILLANAME; otherwise
            ' against TAMBON+VILLAGE.
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                tmpVill = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & MySqlHelper.EscapeString(cboVillage.SelectedValue.ToString) & "'"
                tmpWHERE = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & MySqlHelper.EscapeString(cboVillage.SelectedValue.ToString) & "'"
            Else
                tmpVill = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & MySqlHelper.EscapeString(cboVillage.SelectedValue.ToString) & "'"
                tmpWHERE = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & MySqlHelper.EscapeString(cboVillage.SelectedValue.ToString) & "'"
            End If
        Else
            tmpVill = ""
            tmpWHERE = ""
        End If
        If Not CheckBox1.Checked Then
            If optShow1.Checked Then
                strTypeArea_forCount = " "
                ' All women in the age band: those with a visit row in range, those with no
                ' n_ca_cirvix row in range (ignoring STATUS_AF '8'), and those with no visit row
                ' at all. AND binds tighter than OR, so the range test stays one alternative.
                strTypeArea = " AND ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " AND  (DATE_FORMAT(" & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & ") AND (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " OR A.PID NOT IN(SELECT PID FROM n_ca_cirvix WHERE DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND STATUS_AF <> '8' ) OR DATE_SERV IS NULL) "
            ElseIf optShow2.Checked Then
                strTypeArea_forCount = " "
                ' Screened view: same age band, a DATE_SERV inside the range and the
                ' latest-in-range flag STATUS = '1' set by UpdateMAX.
                strTypeArea = " AND ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " AND  (DATE_FORMAT(" & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & ") AND (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND B.STATUS = '1' "
            ElseIf optShow3.Checked Then
                strTypeArea_forCount = " "
                ' Unscreened view: same age band, and either no n_ca_cirvix row in range for the
                ' person or no linked row at all.
                strTypeArea = " AND ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " AND  (DATE_FORMAT(" & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & ") AND (A.PID NOT IN (SELECT PID FROM n_ca_cirvix WHERE DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  OR DATE_SERV IS NULL)  "
            End If
        Else
            ' The same three views as above, with the age test replaced by the DateTimePicker3/4
            ' birth-date range shifted back 543 years.
            If optShow1.Checked Then
                strTypeArea_forCount = " "
                strTypeArea = " AND (BIRTH >= " & DateTimePicker3.Value.AddYears(-543).ToString("yyyyMMdd") & " AND  BIRTH <= " & DateTimePicker4.Value.AddYears(-543).ToString("yyyyMMdd") & ")  AND (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " OR A.PID NOT IN(SELECT PID FROM n_ca_cirvix WHERE DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND STATUS_AF <> '8' ) OR DATE_SERV IS NULL) "
            ElseIf optShow2.Checked Then
                strTypeArea_forCount = " "
                strTypeArea = " AND (BIRTH >= " & DateTimePicker3.Value.AddYears(-543).ToString("yyyyMMdd") & " AND  BIRTH <= " & DateTimePicker4.Value.AddYears(-543).ToString("yyyyMMdd") & ")  AND (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND B.STATUS = '1' "
            ElseIf optShow3.Checked Then
                strTypeArea_forCount = " "
                strTypeArea = " AND (BIRTH >= " & DateTimePicker3.Value.AddYears(-543).ToString("yyyyMMdd") & " AND  BIRTH <= " & DateTimePicker4.Value.AddYears(-543).ToString("yyyyMMdd") & ")  AND (A.PID NOT IN (SELECT PID FROM n_ca_cirvix WHERE DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  OR DATE_SERV IS NULL)  "
            End If
        End If
        ' The LEFT JOIN keeps women with no screening row (their DATE_SERV is NULL). Grouping by
        ' PID with tambon and village gives one line per woman, ordered by village, then numeric
        ' house number, then name.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,C.VILLANAME,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,C.HOUSE,C.VILLAGE", "m_person A LEFT JOIN n_ca_cirvix B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID)", "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0'))  AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') AND SEX = '2' " & strTypeArea & strTypeArea_forCount & tmpVill & "  GROUP BY A.PID,A.HOSPCODE,C.TAMBON,C.VILLAGE ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            ' The count shown is the number of grouped rows, that is, one per woman listed.
            Label17.Text = "จำนวน " & (ds.Tables(0).Rows.Count.ToString("#,##0")).ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Fills ListView2 line by line in the column order set in Load and builds a 14-column string
    ''' table for the name-list report. Decode failures for CID or name are caught per row and shown
    ''' as an error text, so one bad record does not stop the list. Any other exception ends the
    ''' loop with a message box.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim field() As String = Nothing
        Dim COL1, COL2, COL3, COL4, COL5, COL6, COL7, COL8, COL9, COL10, COL11, COL12, COL13, COL14 As DataColumn
        Dim row As DataRow
        Dim MyTable As DataTable
        Dim lvi As ListViewItem
        Dim Fullname, Age, CID, tmpVILL, tmpDateTime, tmpDateTime2 As String
        Fullname = ""
        Age = ""
        tmpVILL = ""
        CID = ""
        tmpDateTime2 = ""
        MyTable = New DataTable
        MyTable.Clear()
        COL1 = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        COL2 = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        COL3 = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        COL4 = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        COL5 = New DataColumn("FIELD5", System.Type.GetType("System.String"))
        COL6 = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        COL7 = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        COL8 = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        COL9 = New DataColumn("FIELD9", System.Type.GetType("System.String"))
        COL10 = New DataColumn("FIELD10", System.Type.GetType("System.String"))
        COL11 = New DataColumn("FIELD11", System.Type.GetType("System.String"))
        COL12 = New DataColumn("FIELD12", System.Type.GetType("System.String"))
        COL13 = New DataColumn("FIELD13", System.Type.GetType("System.String"))
        COL14 = New DataColumn("FIELD14", System.Type.GetType("System.String"))

        MyTable.Columns.Add(COL1)
        MyTable.Columns.Add(COL2)
        MyTable.Columns.Add(COL3)
        MyTable.Columns.Add(COL4)
        MyTable.Columns.Add(COL5)
        MyTable.Columns.Add(COL6)
        MyTable.Columns.Add(COL7)
        MyTable.Columns.Add(COL8)
        MyTable.Columns.Add(COL9)
        MyTable.Columns.Add(COL10)
        MyTable.Columns.Add(COL11)
        MyTable.Columns.Add(COL12)
        MyTable.Columns.Add(COL13)
        MyTable.Columns.Add(COL14)
        Dim tmpPrefix As String = ""

        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                ' Cleared on each pass so that dsRpt ends with only the table added after the
                ' loop.
                dsRpt.Tables.Clear()
                Dim Myrow As DataRow = MyTable.NewRow()
                ' ROWID comes from the LEFT JOIN and is NULL for women with no screening row; the
                ' first cell is then blank.
                If Not IsDBNull(row("ROWID")) Then
                    lvi = ListView2.Items.Add(row("ROWID"))
                Else
                    lvi = ListView2.Items.Add("")
                End If
                If Not IsDBNull(row("PID")) Then lvi.SubItems.Add(row("PID")) Else lvi.SubItems.Add("-")
                If Not IsDBNull(row("HN")) Then lvi.SubItems.Add(row("HN")) Else lvi.SubItems.Add("-")
                ' CID is stored encoded and Decode is applied for both the list and the report; on
                ' failure the report gets an empty CID.
                If Not IsDBNull(row("CID")) Then
                    Try
                        lvi.SubItems.Add(Decode(row("CID")))
                        CID = Decode(row("CID"))
                    Catch ex As Exception
                        lvi.SubItems.Add("ข้อมูลผิดพลาด")
                        CID = ""
                    End Try
                Else
                    lvi.SubItems.Add("-")
                    CID = ""
                End If
                tmpPrefix = ""
                ' A title is looked up only when PRENAME is present; otherwise the name starts
                ' directly with the decoded first name.
                If Not IsDBNull(row("PRENAME")) Then tmpPrefix = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(row("PRENAME"))
                Try
                    lvi.SubItems.Add(tmpPrefix & Decode(row("NAME")) & " " & Decode(row("LNAME")))
                    Fullname = tmpPrefix & Decode(row("NAME")) & " " & Decode(row("LNAME"))
                Catch ex As Exception
                    lvi.SubItems.Add("ข้อมูลผิดพลาด")
                    Fullname = ""
                End Try
                Age = ""
                If IsDBNull(row("BIRTH")) Then
                    lvi.SubItems.Add("")
                Else
                    ' BIRTH is yyyyMMdd; 543 is added to the year before parsing with the current
                    ' culture, the same shift used for dates elsewhere in this form.
                    tmpDateTime = CDbl(row("BIRTH").ToString.Substring(0, 4)) + 543 & row("BIRTH").ToString.Substring(4, 4)
                    ' An invalid date leaves both the birth-date and age cells blank, so the
                    ' column count per line stays fixed.
                    If ModEnCrypt.CheckDate(Date.ParseExact(tmpDateTime, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                        Dim DoB_ As Date = Date.ParseExact(tmpDateTime, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        'หาอายปี
                        Dim tmpYear_ As Integer = 0
                        Dim tmpMonth_ As Integer = 0
                        Dim tmpDay_ As Integer = 0
                        Dim tmpAge_ As String = Nothing
                        If DoB_ < Date.Now Then
                            ' Age is derived from the elapsed time since birth. The TimeSpan's
                            ' ticks are turned into a Date counted from year 1, month 1, day 1,
                            ' and one is subtracted from each part. 400 days gives a Date in year
                            ' 2, month 2, day 5, so 1 year, 1 month and 4 days.
                            Dim diff As TimeSpan = Date.Now - DoB_
                            Dim span As Date = New Date(diff.Ticks)    ' Distance in time
                            ' Simple operations 
                            tmpYear_ = span.Year - 1    ' Distance in years
                            tmpMonth_ = span.Month - 1   ' Distance in months
                            tmpDay_ = span.Day - 1
                            tmpAge_ = tmpYear_.ToString & " ปี " & tmpMonth_.ToString & " เดือน " & tmpDay_.ToString & " วัน "
                            ' Only the whole-year part reaches the list and the report.
                            Age = tmpYear_.ToString
                        Else
                            tmpAge_ = "วันเดือนปีเกิดไม่ถูกต้อง"
                            Age = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        lvi.SubItems.Add(Date.ParseExact(tmpDateTime, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        lvi.SubItems.Add(Age)
                    Else
                        lvi.SubItems.Add("")
                        lvi.SubItems.Add("")
                    End If
                End If
                ' Village '00' shows the house with the village name; other villages show the
                ' house with the village number as an integer. A missing house number shows a
                ' not-recorded text and leaves the report address empty.
                If Not IsDBNull(row("HOUSE")) Then
                    If row("VILLAGE") = "00" Then
                        lvi.SubItems.Add(row("HOUSE") & " " & row("VILLANAME"))
                        tmpVILL = row("HOUSE") & " หมู่ " & row("VILLANAME")
                    Else
                        lvi.SubItems.Add(row("HOUSE") & " หมู่ " & CInt(row("VILLAGE")).ToString("0"))
                        tmpVILL = row("HOUSE") & " หมู่ " & CInt(row("VILLAGE")).ToString("0")
                    End If
                Else
                    lvi.SubItems.Add("ไม่บันทึก")
                    tmpVILL = ""
                End If

                ' The raw DATE_SERV fills the hidden column, and the second cell shows it with 543
                ' added to the year.
                If Not IsDBNull(row("DATE_SERV")) Then
                    lvi.SubItems.Add(row("DATE_SERV"))
                    lvi.SubItems.Add(Date.ParseExact(CDbl(row("DATE_SERV").ToString.Substring(0, 4)) + 543 & row("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    tmpDateTime2 = Date.ParseExact(CDbl(row("DATE_SERV").ToString.Substring(0, 4)) + 543 & row("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Else
                    tmpDateTime2 = ""
                    lvi.SubItems.Add("")
                    lvi.SubItems.Add("")
                End If
                If lvi.Index Mod 2 = 0 Then lvi.BackColor = Color.MintCream ' พื้นหลัง 1
                ' Women with no service date get a pink row, overriding the alternate shading set
                ' on the line above.
                If tmpDateTime2 = "" Then lvi.BackColor = Color.LightPink

                ' FIELD1 carries the unit name and the processed range on two lines. FIELD3 is the
                ' fixed title; both repeat on every row for the report header.
                Myrow("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                Myrow("FIELD2") = row("HN")
                Myrow("FIELD4") = Fullname
                Myrow("FIELD5") = CID
                Myrow("FIELD6") = row("PID")
                Myrow("FIELD7") = Age
                Myrow("FIELD8") = tmpVILL
                Myrow("FIELD9") = tmpDateTime2
                Myrow("FIELD3") = "รายชื่อข้อมูลสตรี 30 - 60 ปี ที่ได้รับการตรวจคัดกรองมะเร็งปากมดลูก"
                MyTable.Rows.Add(Myrow)
            Next
            ListView2.EndUpdate()
            ' Added after EndUpdate, so an exception in the loop leaves dsRpt without a table.
            ' Printing is enabled only after a successful ShowDataName call.
            dsRpt.Tables.Add(MyTable)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the summary report from dsRpt2, which DisplayData filled. The rdlc file is loaded from
    ''' a Reports folder beside the executable.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim rptV As New frmReportView
        Dim reportParam As New ReportParameter("RateId")
        rptV.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptCAcervix.rdlc"
        rptV.ReportViewer1.LocalReport.DataSources.Clear()
        ' The data source name must match the dataset name inside the rdlc file, or the report
        ' finds no data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = Me.dsRpt2.Tables(0)
        rptV.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is '1', the viewer is set up but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            rptV.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Shows the name-list report from dsRpt, which DisplayData2 filled, under the same data source
    ''' name and test switch as the summary report.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        Dim rptV As New frmReportView
        Dim reportParam As New ReportParameter("RateId")
        rptV.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptCAcervixName.rdlc"
        rptV.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = Me.dsRpt.Tables(0)
        rptV.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then
        Else
            rptV.ShowDialog()
        End If
    End Sub
End Class
