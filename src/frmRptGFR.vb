' Builds an eGFR report from chronic-disease, person, home and lab tables: it counts patients per
' village by disease group and eGFR band, lists individual patients, and hands either result to an
' RDLC report. The calls have an order. cmdProcess_Click first re-flags each person's latest lab
' row inside the picked date range, then ShowData queries per-village counts and DisplayData fills
' ListView1, the village combo and the summary report table. cmdShow2_Click then runs a filtered
' patient query that reuses the summary's village key, disease groups and eGFR bands, and
' DisplayData2 fills ListView2 and the name-list table. The print buttons only read the tables
' that the display methods left in dsRpt2 and dsRpt.
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Object
Imports System.Security
Imports Microsoft.Reporting.WinForms

''' <summary>
''' Shows two views of the same data: a per-village summary in ListView1 and a per-patient list in
''' ListView2, each copied into a DataTable for printing.
''' </summary>
Public Class frmRptGFR
    Dim tmpAge1 As String = ""
    Dim tmpAge2 As String = ""
    Dim tmpDate1 As String = ""
    Dim tmpDate2 As String = ""
    Dim ds As DataSet
    ''' <summary>
    ''' Holds the per-patient table built by DisplayData2; cmdPrintReport2 reads its first table.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the per-village table built by DisplayData; cmdPrintReport1 reads its first table.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Receives the village key and label table that DisplayData also binds to cboVillage.
    ''' </summary>
    Dim dsRpt3 As New DataSet
    Dim dsRptK As New DataSet
    ''' <summary>
    ''' Declared as Object, so the Name and value assignments in the print handlers are resolved at
    ''' run time. Both print handlers share this one instance, and each renames it and points it at
    ''' its own table before adding it to a viewer.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource
    Dim tmpUpdate As String = ""

    ''' <summary>
    ''' Both print buttons stay disabled until a query returns rows, and the list columns are
    ''' created in the exact order in which the display methods add sub-items.
    ''' </summary>
    Private Sub frmRptGFR_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        Label4.Text = ""
        Label5.Text = ""

        ' Index 0 is what ShowData2 reads as no disease-group narrowing beyond the listed patterns
        ' and as no eGFR-band filter.
        ComboBox1.SelectedIndex = 0
        ComboBox2.SelectedIndex = 0

        With ListView1
            ' The first two columns have width 0, so the tambon and village codes travel with each
            ' row without being shown. DisplayData adds 14 values per row to match these 14
            ' columns: the two codes, the place label, then RESULT1 to RESULT11.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            ' CKD, DM, HT and DM&HT receive RESULT1 to RESULT4. The next column gets RESULT5, the
            ' count of people with any result, and the six stage columns get the band counts
            ' RESULT6 to RESULT11.
            .Columns.Add("CKD", 100, HorizontalAlignment.Right)
            .Columns.Add("DM", 100, HorizontalAlignment.Right)
            .Columns.Add("HT", 100, HorizontalAlignment.Right)
            .Columns.Add("DM&HT", 100, HorizontalAlignment.Right)
            .Columns.Add("ได้รับการตรวจ", 100, HorizontalAlignment.Right)
            .Columns.Add("ระยะที่ 1", 100, HorizontalAlignment.Right)
            .Columns.Add("ระยะที่ 2", 100, HorizontalAlignment.Right)
            .Columns.Add("ระยะที่ 3A", 100, HorizontalAlignment.Right)
            .Columns.Add("ระยะที่ 3B", 100, HorizontalAlignment.Right)
            .Columns.Add("ระยะที่ 4", 100, HorizontalAlignment.Right)
            .Columns.Add("ระยะที่ 5", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' ROWID is hidden at width 0. DisplayData2 adds sub-items in this column order, ending
            ' with the test date, the raw result and the stage label.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("โรคเรื้อรัง", 150, HorizontalAlignment.Center)
            .Columns.Add("วันที่ตรวจ", 150, HorizontalAlignment.Center)
            .Columns.Add("ผลการตรวจ", 80, HorizontalAlignment.Center)
            .Columns.Add("ระยะที่", 80, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' AutoDate sets the pickers to a range running from 1 October to 30 September.
        AutoDate()

        ' Picker dates become the stored yyyyMMdd form by taking 543 off the four-digit year. A
        ' picker value formatted as 25671001 gives 2567 - 543 = 2024, and '1001' is then appended
        ' to give 20241001. Subtraction binds tighter than &, so the year is computed before the
        ' strings are joined. The same conversion is written inline wherever the form builds a
        ' query.
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

    End Sub

    ''' <summary>
    ''' Reads the server date string from MySQL_Sysdate, taking its first four characters as the
    ''' year and the next two as the month. It then picks the October-to-September span that
    ''' contains that month.
    ''' </summary>
    Private Sub AutoDate()
        Dim tmpY As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)
        Dim tmpM As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 2)

        ' A month of '03' is below 10, so the range runs from 1 October of the previous year to 30
        ' September of the read year. A month of '11' gives 1 October of the read year to 30
        ' September of the next. tmpY - 1 and tmpY + 1 rely on VB turning the year string into a
        ' number before & joins it to the day and month.
        If CInt(tmpM) < 10 Then
            ' The literals are written in day/month/year order and are converted by CDate.
            DateTimePicker1.Value = CDate("01/10/" & tmpY - 1)
            DateTimePicker2.Value = CDate("30/09/" & tmpY)
        Else
            DateTimePicker1.Value = CDate("01/10/" & tmpY)
            DateTimePicker2.Value = CDate("30/09/" & tmpY + 1)
        End If

    End Sub

    ''' <summary>
    ''' Recomputes which lab row counts as each person's reportable one, then refreshes the village
    ''' summary. ShowData, and the non-empty branch of ShowData2, only consider rows whose
    ''' LABFU_STATUS is '1', so this click must come first for a newly chosen range.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor

        ' Going by its arguments, this call turns rows marked '1' to '0', so marks from an earlier
        ' range are cleared before new ones are set.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", "LABFU_STATUS = '0'", " LABFU_STATUS = '1'  ")

        ' The target is m_labfu joined to a derived table that holds, for each PID, the latest
        ' DATE_SERV inside the picked range among rows whose STATUS_AF is not '8'. Only rows
        ' matching that PID and date get LABFU_STATUS '1'. For example, a person tested on
        ' 20240115 and 20240820 within a 20231001–20240930 range ends with only the 20240820 row
        ' flagged. Two rows on the same latest date would both match the join.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu A INNER JOIN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_labfu WHERE STATUS_AF <> '8' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " )  GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)", "LABFU_STATUS = '1'", " IFNULL(LABFU_STATUS,'') <> '1'  ")

        ShowData()

        ' DisplayData and DisplayData2 copy the text of Label4 and Label5 into their report header
        ' fields.
        Label4.Text = DateTimePicker1.Value.ToString("d MMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMM yyyy")

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs one grouped query that returns one row per village with eleven distinct-person counts.
    ''' It shows the result, or clears the list and disables printing when nothing matches.
    ''' </summary>
    Private Sub ShowData()
        Dim tmpWhere As String = ""

        ' With CheckBox1 ticked, only rows whose HOSP_RX equals ModVariable.vHcode are counted.
        ' The value is appended without quotes.
        If CheckBox1.Checked = True Then
            tmpWhere = " AND HOSP_RX = " & ModVariable.vHcode & " "
        End If

        ' Each RESULTn is a COUNT(DISTINCT PID) over a CASE, so a person with several joined
        ' chronic or lab rows counts once per column. Missing home data makes TAMBON default to
        ' '000000' and TAMBON2 to '0000'. RESULT5 counts non-empty results for test '0581904' on
        ' flagged rows. RESULT6 to RESULT11 bucket LABRESULT+0, the numeric value of the text
        ' result, into 90 and up, 60–89, 45–59, 30–44, 15–29 and 0–15. A flagged result of '52'
        ' becomes 52 and lands in RESULT8. Rows must be TYPEDISCH '03', diagnosed by the range end
        ' and have DISCHARGE '9'.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,IFNULL(C.VILLAGE,'') AS VILLAGE,C.VILLANAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON),'000000') AS TAMBON,IFNULL(CONCAT(C.TAMBON,C.VILLAGE,C.VILLANAME),'0000') AS TAMBON2,COUNT(DISTINCT(CASE WHEN (A.CHRONIC LIKE 'N18%') THEN A.PID END)) RESULT1" _
        & ",COUNT(DISTINCT(CASE WHEN (A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%') AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE CHRONIC LIKE '%I1%' AND TYPEDISCH = '03'  AND DATE_DIAG <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") THEN A.PID END)) RESULT2" _
        & ",COUNT(DISTINCT(CASE WHEN (A.CHRONIC LIKE '%I1%') AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND TYPEDISCH = '03'  AND DATE_DIAG <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") THEN A.PID END)) RESULT3" _
        & ",COUNT(DISTINCT(CASE WHEN (A.CHRONIC LIKE '%I1%') AND A.PID IN(SELECT PID FROM m_chronic WHERE (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%' AND TYPEDISCH = '03'  AND DATE_DIAG <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")) THEN A.PID END)) RESULT4" _
        & ",COUNT(DISTINCT(CASE WHEN (A.CHRONIC LIKE 'N18%' OR A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%' OR A.CHRONIC LIKE '%EI1%' OR A.CHRONIC LIKE '%I1%') AND IFNULL(LABRESULT,'') <> '' AND LABTEST = '0581904' AND LABFU_STATUS = '1' THEN A.PID END)) RESULT5" _
        & ",COUNT(DISTINCT(CASE WHEN (A.CHRONIC LIKE 'N18%' OR A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%' OR A.CHRONIC LIKE '%EI1%' OR A.CHRONIC LIKE '%I1%') AND (LABRESULT+0 >= 90 ) AND LABTEST = '0581904' AND LABFU_STATUS = '1'  THEN A.PID END)) RESULT6" _
        & ",COUNT(DISTINCT(CASE WHEN (A.CHRONIC LIKE 'N18%' OR A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%' OR A.CHRONIC LIKE '%EI1%' OR A.CHRONIC LIKE '%I1%') AND (LABRESULT+0 >= 60 AND  LABRESULT+0 <= 89) AND LABTEST = '0581904' AND LABFU_STATUS = '1'  THEN A.PID END)) RESULT7" _
        & ",COUNT(DISTINCT(CASE WHEN (A.CHRONIC LIKE 'N18%' OR A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%' OR A.CHRONIC LIKE '%EI1%' OR A.CHRONIC LIKE '%I1%') AND (LABRESULT+0 >= 45 AND   LABRESULT+0 <= 59) AND LABTEST = '0581904' AND LABFU_STATUS = '1'  THEN A.PID END)) RESULT8" _
        & ",COUNT(DISTINCT(CASE WHEN (A.CHRONIC LIKE 'N18%' OR A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%' OR A.CHRONIC LIKE '%EI1%' OR A.CHRONIC LIKE '%I1%') AND (LABRESULT+0 >= 30 AND  LABRESULT+0 <= 44) AND LABTEST = '0581904' AND LABFU_STATUS = '1'  THEN A.PID END)) RESULT9" _
        & ",COUNT(DISTINCT(CASE WHEN (A.CHRONIC LIKE 'N18%' OR A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%' OR A.CHRONIC LIKE '%EI1%' OR A.CHRONIC LIKE '%I1%') AND (LABRESULT+0 >= 15 AND   LABRESULT+0 <= 29) AND LABTEST = '0581904' AND LABFU_STATUS = '1'  THEN A.PID END)) RESULT10" _
        & ",COUNT(DISTINCT(CASE WHEN (A.CHRONIC LIKE 'N18%' OR A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%' OR A.CHRONIC LIKE '%EI1%' OR A.CHRONIC LIKE '%I1%') AND (IFNULL(LABRESULT,'') <> ''  AND  (LABRESULT+0 >= 0 AND   LABRESULT+0 <= 15)) AND LABTEST = '0581904' AND LABFU_STATUS = '1'   THEN A.PID END)) RESULT11" _
        , "m_chronic A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN m_labfu D ON(A.PID = D.PID) ", "WHERE TYPEDISCH = '03' AND DATE_DIAG <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND B.DISCHARGE = '9' " & tmpWhere & " GROUP BY C.VILLAGE,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON),C.VILLANAME ORDER BY C.VILLAGE,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON),C.VILLANAME+0")

        ' DisplayData is only called with at least one row, which guarantees that the village
        ' combo it binds has an item at index 0.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            cmdPrintReport1.Enabled = True
        Else
            ' With no rows, the old list is cleared and the old report table in dsRpt2 is left in
            ' place, but its print button is disabled.
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Walks the summary rows in query order. For each village it adds one ListView1 item and one
    ''' tableF report row, accumulates column totals for a final total line, and collects the
    ''' village's key and label into tableN for cboVillage.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim tmpData() As String = Nothing
        Dim i As Integer = 0

        Dim x1 As Integer = 0
        Dim x2 As Integer = 0
        Dim x3 As Integer = 0
        Dim x4 As Integer = 0

        Dim x5 As Integer = 0
        Dim x6 As Integer = 0
        Dim y1 As Integer = 0
        Dim y2 As Integer = 0
        Dim y3 As Integer = 0

        Dim z1 As Integer = 0
        Dim z2 As Integer = 0
        Dim z3 As Integer = 0

        Dim tmpVill As String = ""

        Dim tableF As DataTable
        tableF = New DataTable
        tableF.Clear()

        ' All report columns are strings. FIELD1, FIELD2 and FIELD4 carry header text repeated on
        ' every row, FIELD3 carries the place label, and FIELD5 to FIELD15 carry RESULT1 to
        ' RESULT11.
        Dim column1 As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim column2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim column3 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim column4 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim column5 As DataColumn = New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim column6 As DataColumn = New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim column7 As DataColumn = New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim column8 As DataColumn = New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim column9 As DataColumn = New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim column10 As DataColumn = New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim column11 As DataColumn = New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim column12 As DataColumn = New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim column13 As DataColumn = New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim column14 As DataColumn = New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim column15 As DataColumn = New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim column16 As DataColumn = New DataColumn("FIELD16", Type.GetType("System.String"))

        tableF.Columns.Add(column1)
        tableF.Columns.Add(column2)
        tableF.Columns.Add(column3)
        tableF.Columns.Add(column4)
        tableF.Columns.Add(column5)
        tableF.Columns.Add(column6)
        tableF.Columns.Add(column7)
        tableF.Columns.Add(column8)
        tableF.Columns.Add(column9)
        tableF.Columns.Add(column10)
        tableF.Columns.Add(column11)
        tableF.Columns.Add(column12)
        tableF.Columns.Add(column13)
        tableF.Columns.Add(column14)
        tableF.Columns.Add(column15)
        tableF.Columns.Add(column16)

        Dim tableN As DataTable
        tableN = New DataTable
        tableN.Clear()

        ' tableN pairs the TAMBON2 key in FIELD1 with the displayed place label in FIELD2.
        Dim column20 As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim column21 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))

        tableN.Columns.Add(column20)
        tableN.Columns.Add(column21)

        ' Unbinding first means the combo is not tied to the previous run's table while the new
        ' one is built. It is rebound after the loop.
        Me.cboVillage.DataSource = Nothing
        Try
            Dim row As DataRow
            ListView1.Items.Clear()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                ' Clearing dsRpt2 on each pass leaves it empty when tableF is added after the
                ' loop, so Tables(0) then holds this run's table.
                dsRpt2.Tables.Clear()
                Dim newRow = tableF.NewRow()
                Dim lv1 As ListViewItem = ListView1.Items.Add(row.Item("TAMBON"))
                lv1.SubItems.Add(row.Item("VILLAGE"))

                ' A key of '000000' means no home data and shows the out-of-area text. Village
                ' '00' uses the tambon name from SELECT_NAME_ADDRESS_TAMBON plus VILLANAME. Any
                ' other village uses the tambon name plus the village number: '05' goes through
                ' CInt to 5 and shows as 'หมู่ 5'.
                If row.Item("TAMBON") <> "000000" Then
                    If row.Item("VILLAGE") = "00" Then
                        tmpVill = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(row.Item("TAMBON")) & " " & row.Item("VILLANAME")
                        lv1.SubItems.Add(tmpVill)
                    Else
                        tmpVill = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(row.Item("TAMBON")) & " หมู่ " & CInt(row.Item("VILLAGE")).ToString("0")
                        lv1.SubItems.Add(tmpVill)
                    End If
                Else
                    tmpVill = "นอกเขตฯ"
                    lv1.SubItems.Add(tmpVill)
                End If
                ' The counts are formatted with thousands separators for display only. The raw
                ' values go to the report row and to the totals.
                lv1.SubItems.Add(CInt(row.Item("RESULT1")).ToString("#,##0"))

                lv1.SubItems.Add(CInt(row.Item("RESULT2")).ToString("#,##0"))
                lv1.SubItems.Add(CInt(row.Item("RESULT3")).ToString("#,##0"))
                lv1.SubItems.Add(CInt(row.Item("RESULT4")).ToString("#,##0"))
                lv1.SubItems.Add(CInt(row.Item("RESULT5")).ToString("#,##0"))
                lv1.SubItems.Add(CInt(row.Item("RESULT6")).ToString("#,##0"))
                lv1.SubItems.Add(CInt(row.Item("RESULT7")).ToString("#,##0"))
                lv1.SubItems.Add(CInt(row.Item("RESULT8")).ToString("#,##0"))
                lv1.SubItems.Add(CInt(row.Item("RESULT9")).ToString("#,##0"))
                lv1.SubItems.Add(CInt(row.Item("RESULT10")).ToString("#,##0"))
                lv1.SubItems.Add(CInt(row.Item("RESULT11")).ToString("#,##0"))

                ' Even item indexes get a MintCream background, which stripes the list.
                If lv1.Index Mod 2 = 0 Then lv1.BackColor = Color.MintCream

                ' Running totals per column, shown in the 'รวม' line after the loop. x1 to x6 hold
                ' RESULT1 to RESULT6, y1 to y3 hold RESULT7 to RESULT9, and z1 and z2 hold
                ' RESULT10 and RESULT11.
                x1 = x1 + CInt(row.Item("RESULT1"))
                x2 = x2 + CInt(row.Item("RESULT2"))
                x3 = x3 + CInt(row.Item("RESULT3"))
                x4 = x4 + CInt(row.Item("RESULT4"))
                x5 = x5 + CInt(row.Item("RESULT5"))
                x6 = x6 + CInt(row.Item("RESULT6"))
                y1 = y1 + CInt(row.Item("RESULT7"))
                y2 = y2 + CInt(row.Item("RESULT8"))
                y3 = y3 + CInt(row.Item("RESULT9"))
                z1 = z1 + CInt(row.Item("RESULT10"))
                z2 = z2 + CInt(row.Item("RESULT11"))

                ' The unit name has its 'รพ.สต.' abbreviation expanded by Replace. It and the
                ' date-range text from Label4 and Label5 are written into every row.
                newRow("FIELD1") = "หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                newRow("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                newRow("FIELD4") = "รายงานแสดงข้อมูลค่า eGFR ในกลุ่มผู้ป่วยโรคไตวายเรื้อรัง เบาหวาน และความกันโลหิตสูง"
                newRow("FIELD3") = tmpVill
                newRow("FIELD5") = row.Item("RESULT1")
                newRow("FIELD6") = row.Item("RESULT2")
                newRow("FIELD7") = row.Item("RESULT3")
                newRow("FIELD8") = row.Item("RESULT4")
                newRow("FIELD9") = row.Item("RESULT5")
                newRow("FIELD10") = row.Item("RESULT6")
                newRow("FIELD11") = row.Item("RESULT7")
                newRow("FIELD12") = row.Item("RESULT8")
                newRow("FIELD13") = row.Item("RESULT9")
                newRow("FIELD14") = row.Item("RESULT10")
                newRow("FIELD15") = row.Item("RESULT11")


                dsRptK.Tables.Clear()
                Dim rowK = ds.Tables(0).Rows(i)
                Dim newRowVillage = tableN.NewRow()

                ' The village entry is keyed by TAMBON2, the same
                ' IFNULL(CONCAT(TAMBON,VILLAGE,VILLANAME),'0000') expression that ShowData2
                ' compares against when chkVill is ticked.
                newRowVillage("FIELD1") = row.Item("TAMBON2")
                newRowVillage("FIELD2") = tmpVill
                tableN.Rows.Add(newRowVillage)

                tableF.Rows.Add(newRow)
            Next
            ' Both tables are attached only after every row has been added.
            dsRpt2.Tables.Add(tableF)
            dsRpt3.Tables.Add(tableN)
            ' The totals line goes into the list only, not into tableF, so the printed table gets
            ' no totals row from this method.
            Dim Item1 As ListViewItem = ListView1.Items.Add("")
            Item1.SubItems.Add("")
            Item1.SubItems.Add("รวม")
            Item1.SubItems.Add(CInt(x1).ToString("#,##0"))
            Item1.SubItems.Add(CInt(x2).ToString("#,##0"))
            Item1.SubItems.Add(CInt(x3).ToString("#,##0"))
            Item1.SubItems.Add(CInt(x4).ToString("#,##0"))
            Item1.SubItems.Add(CInt(x5).ToString("#,##0"))
            Item1.SubItems.Add(CInt(x6).ToString("#,##0"))
            Item1.SubItems.Add(CInt(y1).ToString("#,##0"))
            Item1.SubItems.Add(CInt(y2).ToString("#,##0"))
            Item1.SubItems.Add(CInt(y3).ToString("#,##0"))
            Item1.SubItems.Add(CInt(z1).ToString("#,##0"))
            Item1.SubItems.Add(CInt(z2).ToString("#,##0"))

            ' SelectedIndex 0 is valid because ShowData only calls this method when the query
            ' returned rows.
            With cboVillage
                .DataSource = tableN
                .DisplayMember = "FIELD2"
                .ValueMember = "FIELD1"
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            ' A failure stops the filling part-way, leaving the list and tables partly built, and
            ' its message is shown in a dialog.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Lists individual patients using the current range, village and filter choices.
    ''' </summary>
    Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
        Call ShowData2()
    End Sub

    ''' <summary>
    ''' Builds WHERE fragments from the checkboxes and combos, then runs one of two queries: people
    ''' with no test in the range, or people with a flagged result. Both group by A.PID, so each
    ''' person appears once.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor

        Dim yy As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)

        Dim ds As DataSet
        Dim strVill As String = ""
        Dim strVillTmp As String = ""
        Dim strVillTmp2 As String = ""
        Dim strChronic As String = ""
        Dim strLabResult As String = ""
        Dim strWhere As String = ""

        ' The same HOSP_RX restriction as in ShowData.
        If CheckBox1.Checked = True Then
            strWhere = " AND HOSP_RX = " & ModVariable.vHcode & " "
        End If

        If chkVill.Checked = True Then
            ' cboVillage values come from TAMBON2. A key longer than four characters is compared
            ' with the same CONCAT including VILLANAME. A key of four characters or fewer, such as
            ' the '0000' fallback, is compared with IFNULL(CONCAT(TAMBON,VILLAGE),'0000'), so
            ' '0000' selects people with no home data. Backslashes and single quotes are doubled
            ' before the key goes into the SQL literal.
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                strVill = " AND IFNULL(CONCAT(C.TAMBON,C.VILLAGE,C.VILLANAME),'0000') = '" & cboVillage.SelectedValue.ToString.Replace("\", "\\").Replace("'", "''") & "'"
            Else
                strVill = " AND IFNULL(CONCAT(C.TAMBON,C.VILLAGE),'0000') = '" & cboVillage.SelectedValue.ToString.Replace("\", "\\").Replace("'", "''") & "'"
            End If
        Else
            strVill = ""
        End If

        ' When listing people without a result there is no value to band, so the band filter is
        ' forced back to its first entry.
        If Me.CheckBox2.Checked = True Then
            ComboBox2.SelectedIndex = 0
        End If

        ' Each index repeats the condition of one summary column. Index 0 uses the combined
        ' pattern from RESULT5 to RESULT11, and indexes 1 to 4 use the conditions of RESULT1 to
        ' RESULT4. This keeps a chosen group in line with its village count.
        If ComboBox1.SelectedIndex = 0 Then
            strChronic = " AND (A.CHRONIC LIKE 'N18%' OR A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%' OR A.CHRONIC LIKE '%EI1%' OR A.CHRONIC LIKE '%I1%') "
        ElseIf ComboBox1.SelectedIndex = 1 Then
            strChronic = " AND (A.CHRONIC LIKE 'N18%') "
        ElseIf ComboBox1.SelectedIndex = 2 Then
            strChronic = " AND (A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%') AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE CHRONIC LIKE '%I1%' AND TYPEDISCH = '03'  AND DATE_DIAG <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") "
        ElseIf ComboBox1.SelectedIndex = 3 Then
            strChronic = " AND (A.CHRONIC LIKE '%I1%') AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND TYPEDISCH = '03'  AND DATE_DIAG <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") "
        ElseIf ComboBox1.SelectedIndex = 4 Then
            strChronic = " AND (A.CHRONIC LIKE '%I1%') AND A.PID IN(SELECT PID FROM m_chronic WHERE (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%' AND TYPEDISCH = '03'  AND DATE_DIAG <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")) "
        End If

        ' Indexes 1 to 6 apply the same LABRESULT+0 bands as RESULT6 to RESULT11; index 0 adds no
        ' band condition.
        If ComboBox2.SelectedIndex = 0 Then
            strLabResult = ""
        ElseIf ComboBox2.SelectedIndex = 1 Then
            strLabResult = " AND (LABRESULT+0 >= 90 ) "
        ElseIf ComboBox2.SelectedIndex = 2 Then
            strLabResult = " AND (LABRESULT+0 >= 60 AND  LABRESULT+0 <= 89) "
        ElseIf ComboBox2.SelectedIndex = 3 Then
            strLabResult = " AND (LABRESULT+0 >= 45 AND   LABRESULT+0 <= 59) "
        ElseIf ComboBox2.SelectedIndex = 4 Then
            strLabResult = " AND (LABRESULT+0 >= 30 AND  LABRESULT+0 <= 44) "
        ElseIf ComboBox2.SelectedIndex = 5 Then
            strLabResult = " AND (LABRESULT+0 >= 15 AND   LABRESULT+0 <= 29) "
        ElseIf ComboBox2.SelectedIndex = 6 Then
            strLabResult = " AND (IFNULL(LABRESULT,'') <> ''  AND  (LABRESULT+0 >= 0 AND   LABRESULT+0 <= 15)) "
        End If

        ' This branch does not join m_labfu, so its rows have no DATE_SERV or LABRESULT column,
        ' and DisplayData2 checks CheckBox2 before reading them. It keeps people with no m_labfu
        ' row for test '0581904', with STATUS_AF other than '8', inside the range. The other
        ' branch keeps only flagged rows for that test, and those flags come from cmdProcess for
        ' the same range.
        If Me.CheckBox2.Checked = True Then
            'ไม่มีผลการตรวจ แยกรายชื่ออคที่ยังไม่ได้ตรวจ
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,VILLANAME,A.ROWID,B.HN,CID,PRENAME,NAME,LNAME,BIRTH", "m_chronic A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) ", "WHERE TYPEDISCH = '03' AND DATE_DIAG <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "  " & strWhere & strChronic & strLabResult & strVill & " AND A.PID NOT IN(SELECT PID FROM m_labfu WHERE LABTEST = '0581904' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) AND STATUS_AF <> '8' ) GROUP BY A.PID ")
        Else
            'มีผลการตรวจ แบบปกติ
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,VILLANAME,A.ROWID,B.HN,B.CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,LABRESULT", "m_chronic A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN m_labfu D ON(A.PID = D.PID) ", "WHERE TYPEDISCH = '03' AND DATE_DIAG <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "  " & strWhere & strChronic & strLabResult & strVill & " AND LABTEST = '0581904' AND LABFU_STATUS = '1' GROUP BY A.PID ")
        End If
        ' Label17 shows the number of grouped persons.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0" & " รายการ"
            cmdPrintReport2.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Turns each person row into one ListView2 item and one tableF report row. Along the way it
    ''' decodes the identity fields, derives the age, looks up the address and chronic codes, and
    ''' stages the lab value.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim tmpData() As String = Nothing

        Dim waierr As String = ""
        Dim dia As String = ""
        Dim pid As String = ""
        Dim sPid As String = ""
        Dim hn As String = ""
        Dim cid As String = ""
        Dim tmpname As String = ""

        Dim strResult As String = ""
        Dim strResultStage As String = ""
        Dim strResultDate As String = ""
        Dim ageMonth As String = ""

        Dim tableF As DataTable
        tableF = New DataTable
        tableF.Clear()

        ' FIELD1 and FIELD3 hold header text repeated on each row. FIELD4 to FIELD9 and FIELD11 to
        ' FIELD13 hold the person's data.
        Dim column1 As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim column2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim column3 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim column4 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim column5 As DataColumn = New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim column6 As DataColumn = New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim column7 As DataColumn = New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim column8 As DataColumn = New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim column9 As DataColumn = New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim column10 As DataColumn = New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim column11 As DataColumn = New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim column12 As DataColumn = New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim column13 As DataColumn = New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim column14 As DataColumn = New DataColumn("FIELD14", Type.GetType("System.String"))

        tableF.Columns.Add(column1)
        tableF.Columns.Add(column2)
        tableF.Columns.Add(column3)
        tableF.Columns.Add(column4)
        tableF.Columns.Add(column5)
        tableF.Columns.Add(column6)
        tableF.Columns.Add(column7)
        tableF.Columns.Add(column8)
        tableF.Columns.Add(column9)
        tableF.Columns.Add(column10)
        tableF.Columns.Add(column11)
        tableF.Columns.Add(column12)
        tableF.Columns.Add(column13)
        tableF.Columns.Add(column14)

        Dim tmpAge As String = ""
        Dim tmpNameR As String = ""
        Dim tmpDOB As String = ""

        Dim tmpResult As String = ""

        Try
            Dim row As DataRow
            ListView2.Items.Clear()
            ' BeginUpdate suspends repainting while items are added. EndUpdate is called on both
            ' the normal path and the error path so the list resumes drawing.
            ListView2.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                ' Cleared on each pass, so after the loop dsRpt holds only this run's table.
                dsRpt.Tables.Clear()

                Dim newRow = tableF.NewRow()

                Dim lv1 As ListViewItem
                If IsDBNull(row.Item("ROWID")) = False Then
                    lv1 = ListView2.Items.Add(row.Item("ROWID"))
                Else
                    lv1 = ListView2.Items.Add("")
                End If
                ' pid keeps the last PID read, so the error dialog can name the row being
                ' processed when something fails.
                If IsDBNull(row.Item("PID")) = False Then
                    lv1.SubItems.Add(row.Item("PID"))
                    pid = row.Item("PID")
                Else
                    lv1.SubItems.Add("-")
                End If
                If IsDBNull(row.Item("HN")) = False Then
                    lv1.SubItems.Add(row.Item("HN"))
                Else
                    lv1.SubItems.Add("-")
                End If
                If IsDBNull(row.Item("CID")) = False Then
                    ' CID goes through ModEnCrypt.Decode. If that throws, the list shows the Thai
                    ' error text and the report gets an empty string, and the rest of the list is
                    ' still built.
                    Try
                        lv1.SubItems.Add(ModEnCrypt.Decode(row.Item("CID")))
                        cid = ModEnCrypt.Decode(row.Item("CID"))
                    Catch ex As Exception
                        lv1.SubItems.Add("ข้อมูลผิดพลาด")
                        cid = ""
                    End Try
                Else
                    lv1.SubItems.Add("-")
                End If
                If IsDBNull(row.Item("PRENAME")) = False Then
                    tmpNameR = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(row.Item("PRENAME"))
                End If
                ' The full name is the prefix from SELECT_NAME_PRENAME plus the decoded first and
                ' last names. A decoding failure is handled the same way as for CID.
                Try
                    lv1.SubItems.Add(tmpNameR & ModEnCrypt.Decode(row.Item("NAME")) & " " & ModEnCrypt.Decode(row.Item("LNAME")))
                    tmpname = tmpNameR & ModEnCrypt.Decode(row.Item("NAME")) & " " & ModEnCrypt.Decode(row.Item("LNAME"))
                Catch ex As Exception
                    lv1.SubItems.Add("ข้อมูลผิดพลาด")
                    tmpname = ""
                End Try
                If IsDBNull(row.Item("BIRTH")) = True Then
                    lv1.SubItems.Add("")
                Else
                    ' BIRTH is stored as yyyyMMdd. 543 is added to its year, the reverse of the
                    ' picker conversion, before parsing with the current culture. 19800515 becomes
                    ' 25230515.
                    Dim tmpDOBR As String = row.Item("BIRTH").ToString.Substring(0, 4) + 543 & row.Item("BIRTH").ToString.Substring(4, 4)
                    ' ModEnCrypt.CheckDate receives the date as dd/MM/yyyy. When it returns False,
                    ' both the date cell and the age cell are left blank.
                    If ModEnCrypt.CheckDate(DateTime.ParseExact(tmpDOBR, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                        Dim tmpDOBR2 As Date = DateTime.ParseExact(tmpDOBR, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                        ' ประกาศตัวแปรอายุ
                        Dim totalyear As Integer = 0
                        Dim totalmonth As Integer = 0
                        Dim totalday As Integer = 0
                        Dim totalage As String = Nothing
                        If tmpDOBR2 < Date.Now Then
                            ' ตรวจสอบว่าวันเกิดที่กำหนด ควรน้อยกว่าวันเดือนปีปัจจุบัน
                            ' คำนวณหาวันเกิด จะได้อายุในแบบ ชม.,ดด.,ววว. เลย
                            Dim dtAge As TimeSpan = Date.Now - tmpDOBR2
                            ' The span from birth to now becomes a DateTime counted from 1 January
                            ' of year 1, so each part minus one gives the age. A span of 400 days
                            ' lands on 5 February of year 2, which gives 1 year, 1 month and 4
                            ' days. Only the year part reaches the list and the report.
                            Dim dtAgeResult As New System.DateTime(dtAge.Ticks)
                            totalyear = dtAgeResult.Year - 1
                            totalmonth = dtAgeResult.Month - 1
                            totalday = dtAgeResult.Day - 1
                            totalage = totalyear.ToString & " ปี " & totalmonth.ToString & " เดือน " & totalday.ToString & " วัน "
                            tmpAge = totalyear.ToString
                        Else
                            ' A birth date that is not before now gives '-' as the age.
                            totalage = "วันเดือนปีเกิดไม่ถูกต้อง"
                            tmpAge = "-"
                        End If
                        lv1.SubItems.Add(DateTime.ParseExact(tmpDOBR, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        lv1.SubItems.Add(tmpAge)
                        dia = tmpAge
                    Else
                        lv1.SubItems.Add("")
                        lv1.SubItems.Add("")
                    End If
                End If

                ' The address comes from SELECT_NAME_ADDRESS_PID by PID. It is looked up once for
                ' the list and once for the report field.
                lv1.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(row.Item("PID")))
                waierr = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(row.Item("PID"))


                '***** โรคเรื้อรังในปัจจุบัน
                Dim dsChro As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CHRONIC,DESC_T", "m_chronic A JOIN l_chronic D ON(A.CHRONIC = D.CODE)", " WHERE PID = '" & row.Item("PID").ToString.Replace("\", "\\").Replace("'", "''") & "' AND STATUS_AF <> '8'  AND TYPEDISCH = '03' ")

                ' The person's chronic codes with STATUS_AF other than '8' and TYPEDISCH '03' are
                ' joined with commas in query order. Two rows with codes A and B give 'A,B', and
                ' no rows give an empty string. The PID is escaped the same way as the village
                ' key.
                Dim strChronic As String = ""
                Dim strChronicDesc As String = ""
                If dsChro.Tables(0).Rows.Count > 0 Then
                    For iCh = 0 To dsChro.Tables(0).Rows.Count - 1
                        If iCh = 0 Then
                            strChronic = dsChro.Tables(0).Rows(iCh).Item("CHRONIC").ToString
                        Else
                            strChronic = strChronic & "," & dsChro.Tables(0).Rows(iCh).Item("CHRONIC").ToString
                        End If
                    Next
                End If
                lv1.SubItems.Add(strChronic)
                ' With CheckBox2 ticked the rows carry no lab columns, so three blank cells keep
                ' the item aligned with the date, result and stage headers.
                If Me.CheckBox2.Checked = True Then
                    'ไม่มีผลการตรวจ
                    lv1.SubItems.Add("")
                    lv1.SubItems.Add("")
                    lv1.SubItems.Add("")
                Else
                    If IsDBNull(row.Item("DATE_SERV")) = False Then
                        ' DATE_SERV is compared with both range ends in the stored yyyyMMdd form.
                        ' A row outside the range gets blanks instead of a result.
                        If row.Item("DATE_SERV") >= (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)) And row.Item("DATE_SERV") <= (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)) Then
                            If IsDBNull(row.Item("DATE_SERV")) = False Then
                                ' The service date is shown after adding 543 to its year, as with
                                ' the birth date.
                                lv1.SubItems.Add(DateTime.ParseExact(row.Item("DATE_SERV").ToString.Substring(0, 4) + 543 & row.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                                strResultDate = DateTime.ParseExact(row.Item("DATE_SERV").ToString.Substring(0, 4) + 543 & row.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                            Else
                                lv1.SubItems.Add("")
                                strResultDate = ""
                            End If
                            If IsDBNull(row.Item("LABRESULT")) = False Then
                                lv1.SubItems.Add(row.Item("LABRESULT"))
                                strResult = row.Item("LABRESULT")
                                ' The stage uses the summary cut-offs as half-open ranges on the
                                ' double value: 90 and up is 1, 60 to below 90 is 2, 45 to below
                                ' 60 is 3A, 30 to below 45 is 3B, 15 to below 30 is 4, and 0 to
                                ' below 15 is 5. Both 52.0 and 59.5 give '3A'.
                                If CDbl(row.Item("LABRESULT")) >= 90 Then
                                    lv1.SubItems.Add("1")
                                    strResultStage = "1"
                                ElseIf CDbl(row.Item("LABRESULT")) >= 60 And CDbl(row.Item("LABRESULT")) < 90 Then
                                    lv1.SubItems.Add("2")
                                    strResultStage = "2"
                                ElseIf CDbl(row.Item("LABRESULT")) >= 45 And CDbl(row.Item("LABRESULT")) < 60 Then
                                    lv1.SubItems.Add("3A")
                                    strResultStage = "3A"
                                ElseIf CDbl(row.Item("LABRESULT")) >= 30 And CDbl(row.Item("LABRESULT")) < 45 Then
                                    lv1.SubItems.Add("3B")
                                    strResultStage = "3B"
                                ElseIf CDbl(row.Item("LABRESULT")) >= 15 And CDbl(row.Item("LABRESULT")) < 30 Then
                                    lv1.SubItems.Add("4")
                                    strResultStage = "4"
                                ElseIf CDbl(row.Item("LABRESULT")) >= 0 And CDbl(row.Item("LABRESULT")) < 15 Then
                                    lv1.SubItems.Add("5")
                                    strResultStage = "5"
                                End If
                            Else
                                lv1.SubItems.Add("")
                            End If
                        Else
                            ' The result strings are declared outside the loop, so they are reset
                            ' here to keep the report row from carrying the previous person's
                            ' values.
                            strResultDate = ""
                            lv1.SubItems.Add("")
                            lv1.SubItems.Add("")
                            lv1.SubItems.Add("")
                            strResultDate = ""
                            strResult = ""
                            strResultStage = ""
                            tmpResult = ""
                        End If
                    Else
                        lv1.SubItems.Add("")
                        lv1.SubItems.Add("")
                        lv1.SubItems.Add("")
                        strResultDate = ""
                        strResult = ""
                        strResultStage = ""
                        tmpResult = ""
                    End If
                End If

                If lv1.Index Mod 2 = 0 Then lv1.BackColor = Color.MintCream

                ' FIELD1 puts the unit name and the date range on two lines, separated by
                ' vbNewLine.
                newRow("FIELD1") = "หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                newRow("FIELD3") = "รายชื่อผลการตรวจ eFGR กลุ่มต่างๆ"
                newRow("FIELD4") = row.Item("PID")
                newRow("FIELD5") = cid
                newRow("FIELD6") = tmpname
                newRow("FIELD7") = dia
                newRow("FIELD8") = waierr
                newRow("FIELD9") = strResultDate
                newRow("FIELD11") = strResult
                newRow("FIELD12") = strResultStage
                newRow("FIELD13") = strChronic

                tableF.Rows.Add(newRow)
            Next
            ListView2.EndUpdate()
            ' The table is attached once, after every row has been added.
            dsRpt.Tables.Add(tableF)
        Catch ex As Exception
            ListView2.EndUpdate()
            MessageBox.Show(ex.Message & pid, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Ticking the no-result option resets both filters to their first entries, so the disease
    ''' group covers all listed patterns and no band applies.
    ''' </summary>
    Private Sub CheckBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.Click
        If Me.CheckBox2.Checked = True Then
            ComboBox1.SelectedIndex = 0
            ComboBox2.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Shows the village summary from dsRpt2 through rpteGFR.rdlc in the Reports folder beside the
    ''' executable. The data source name 'DataSet20F' must match the dataset name inside the report
    ''' definition for LocalReport to bind the table.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim frm As New frmReportView
        Dim rdlcparam As New ReportParameter("RateId")
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rpteGFR.rdlc"
        ' Clearing first leaves the new viewer with exactly one data source.
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is '1', the report is set up but the dialog is not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Follows the same steps as the summary print, using the per-patient table in dsRpt and
    ''' rpteGFRName.rdlc.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim frm As New frmReportView
        Dim rdlcparam As New ReportParameter("RateId")
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rpteGFRName.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        ' The button is only enabled after ShowData2 found rows, and by then DisplayData2 has
        ' added the table read here.
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then
        Else
            frm.ShowDialog()
        End If
    End Sub
End Class
