' Builds two cardiovascular risk screening views on one form, each with a printable report.
' cmdProcess fills the village picker and then calls ShowData and DisplayData. Those produce
' per-village counts in ListView1 and a matching report table in dsRpt2. cmdShow2 calls ShowData2
' and DisplayData2, which list individual screened people in ListView2 and a report table in
' dsRpt. Each print button hands its data set's first table to a local RDLC report through the
' shared CurrentReportDataSource field, so a print button only reflects the last run of its own
' path.
Imports ClsBusiness.Lc_Business

Public Class frmRptCVD2
  Dim ds As DataSet
  ''' <summary>
  ''' Holds the per-person report table built by DisplayData2; cmdPrintReport2 reads its Tables(0).
  ''' </summary>
  Dim dsRpt As New DataSet
  ''' <summary>
  ''' Holds the per-village summary table built by DisplayData; cmdPrintReport1 reads its Tables(0).
  ''' </summary>
  Dim dsRpt2 As New DataSet
  ''' <summary>
  ''' Declared without a type, so it is an Object and the property sets in the print handlers are
  ''' late-bound; both print handlers reuse this one instance.
  ''' </summary>
  Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
  ''' <summary>
  ''' Written by ShowData as a converted yyyyMMdd string and overwritten by ShowData2, so its value
  ''' depends on which path ran last.
  ''' </summary>
  Dim tmpDate1 As String = ""
  Dim tmpDate2 As String = ""
  Dim tmpPid As String = ""
  Private Sub frmRptCVD2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' Both print buttons stay disabled until a query returns rows, so the report tables are never
    ' read before they exist.
    cmdPrintReport1.Enabled = False
    cmdPrintReport2.Enabled = False
    Me.Label4.Text = ""
    With ListView1
      ' TAMBON and VILLAGE get zero width, so the raw keys ride along in each row without being
      ' shown.
      .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
      .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
      .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
      .Columns.Add("เป้าหมาย", 100, HorizontalAlignment.Right)
      .Columns.Add("เสี่ยง", 120, HorizontalAlignment.Right)
      .Columns.Add("เสี่ยงสูง", 120, HorizontalAlignment.Right)
      .Columns.Add("เสี่ยงสูงมาก", 120, HorizontalAlignment.Right)

    End With
    ListView1.View = View.Details
    ListView1.GridLines = True

    With ListView2
      ' ROWID and DATE_SERV are zero-width hidden columns that keep the raw key and raw service
      ' date next to the formatted values.
      .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
      .Columns.Add("PID", 100, HorizontalAlignment.Center)
      .Columns.Add("HN", 100, HorizontalAlignment.Center)
      .Columns.Add("CID", 120, HorizontalAlignment.Center)
      .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
      .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
      .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
      .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
      .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
      .Columns.Add("วันที่ประเมิน", 100, HorizontalAlignment.Center)
      .Columns.Add("ความเสี่ยง", 100, HorizontalAlignment.Center)
      .Columns.Add("ผู้ประเมิน", 120, HorizontalAlignment.Left)
    End With
    ListView2.View = View.Details
    ListView2.GridLines = True
  End Sub

  Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
    Cursor.Current = Cursors.WaitCursor
    ' Label4 keeps the chosen cut-off date text, which DisplayData and DisplayData2 copy into the
    ' report header field FIELD2.
    Me.Label4.Text = Me.DateTimePicker1.Value.ToString("d MMM yyyy")

    ' The DataSource is detached first, so rebinding a fresh table does not fire selection changes
    ' against the old list.
    Me.cboVillage.DataSource = Nothing
    ' The union yields one entry per numbered village, keyed by
    ' province+district+subdistrict+village codes. Homes whose village code is '00' are keyed and
    ' labelled by VILLANAME instead. A person with no home row gets key '00000000'. The REPLACE
    ' collapses the label built from two nulls ("ต.นอกเขตฯ ม.00") to the plain out-of-area label.
    Dim ds1 As DataSet = SELECT_SQL("(SELECT REPLACE(CONCAT('ต.',IFNULL(D.TAMBOL_NAME,'นอกเขตฯ'),' ม.', IFNULL(C.VILLAGE,'00')),'ต.นอกเขตฯ ม.00','นอกเขตฯ') AS VILLNAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLAGE),'00000000') AS TV,TAMBOL_ID,C.VILLAGE,VILLANAME FROM m_person B LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN l_cat D ON(C.TAMBON = TAMBOL_ID AND C.AMPUR = D.AMPHUR_ID AND C.CHANGWAT = D.PROVINCE_ID) WHERE IFNULL(C.VILLAGE,'') <> '00' GROUP BY C.TAMBON,C.VILLAGE) UNION (SELECT CONCAT('ต.',IFNULL(D.TAMBOL_NAME,'นอกเขตฯ'),' ', VILLANAME) AS VILLNAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLANAME),'00000000') AS TV,TAMBOL_ID,C.VILLAGE,VILLANAME FROM m_person B LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN l_cat D ON(C.TAMBON = TAMBOL_ID AND C.AMPUR = D.AMPHUR_ID AND C.CHANGWAT = D.PROVINCE_ID) WHERE IFNULL(C.VILLAGE,'') = '00' GROUP BY C.TAMBON,C.VILLANAME) ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
    If ds1.Tables(0).Rows.Count > 0 Then
      With cboVillage
        .DataSource = ds1.Tables(0)
        .DisplayMember = "VILLNAME"
        .ValueMember = "TV"
        ' Index 0 is only set when rows exist, because setting it on an empty list throws.
        .SelectedIndex = 0
      End With
    End If

    ' The person list is cleared and its print button disabled, because a new process run makes
    ' the old list stale until cmdShow2 is pressed again.
    ListView2.Items.Clear()
    cmdPrintReport2.Enabled = False
    ShowData()
    Cursor.Current = Cursors.Default
  End Sub
  Private Sub ShowData()
    ' The picker's year string is treated as Buddhist era, and 543 is subtracted to get a
    ' Gregorian yyyyMMdd. For example, year part 2500 becomes 1957 while the MMdd part is appended
    ' unchanged.
    tmpDate1 = (CDbl(Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
    Dim ds1 As DataSet
    '------------- 30/3/2560
    Dim tmpCondition As String = ""
    
    ' Age in whole years is the year difference minus 1 when the cut-off month-day falls before
    ' the birth month-day (the comparison yields 1 or 0). People aged at least 40 whose CHRONIC
    ' text contains none of the listed codes, with TYPEAREA 1, 3 or 5, would pass.
    tmpCondition = " AND ((DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 40 AND  (D.CHRONIC NOT LIKE '%I1%' AND D.CHRONIC NOT LIKE '%E10%' AND D.CHRONIC NOT LIKE '%E11%' AND D.CHRONIC NOT LIKE '%E12%' AND D.CHRONIC NOT LIKE '%E13%' AND D.CHRONIC NOT LIKE '%E14%') ) AND TYPEAREA IN('1','3','5') "

    ' One row per village. CVD counts distinct screened people with both status flags '1'.
    ' CVD_RESULT+0 forces a numeric comparison, so result 1–2 falls in TYPE1, 3–4 in TYPE2, and 5
    ' or more in TYPE3. For example, a person with result '4' adds 1 to CVD and TYPE2. A missing
    ' home gives TAMBON '000000'.
    ds1 = SELECT_TABLE("IFNULL(C.VILLAGE,'') AS VILLAGE,C.VILLANAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON),'000000') AS TAMBON," & _
                       "COUNT(DISTINCT(CASE WHEN  B.CVD_STATUS = '1' AND  B.CVD_SCREEN = '1'  THEN B.PID END)) CVD," & _
                        "COUNT(DISTINCT(CASE WHEN  B.CVD_STATUS = '1' AND  B.CVD_SCREEN = '1'  AND CVD_RESULT+0 <=2 THEN B.PID END)) TYPE1," & _
                         "COUNT(DISTINCT(CASE WHEN  B.CVD_STATUS = '1' AND  B.CVD_SCREEN = '1'  AND (CVD_RESULT+0 >= 3 AND CVD_RESULT+0 <= 4) THEN B.PID END)) TYPE2," & _
                          "COUNT(DISTINCT(CASE WHEN  B.CVD_STATUS = '1' AND  B.CVD_SCREEN = '1'  AND CVD_RESULT+0 >= 5 THEN B.PID END)) TYPE3", _
                          " m_person A  JOIN m_ncdscreen B ON(A.PID = B.PID) LEFT JOIN m_home C ON(A.HID = C.HID) ", _
                          " " & _
                          " WHERE (A.STATUS_AF <> '8' AND A.DISCHARGE = '9')  GROUP BY C.VILLAGE,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON),C.VILLANAME ORDER BY C.VILLAGE,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON),C.VILLANAME+0")

    ' With no rows, DisplayData is skipped, so dsRpt2 keeps whatever table an earlier run left.
    ' The disabled print button keeps that table from being printed.
    If ds1.Tables(0).Rows.Count > 0 Then
      DisplayData(ds1)
      Me.Label17.Text = "จำนวน " & ds1.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
      cmdPrintReport1.Enabled = True
    Else
      ListView1.Items.Clear()

      Me.Label17.Text = "จำนวน 0 รายการ"
      cmdPrintReport1.Enabled = False
    End If
  End Sub
  ''' <summary>
  ''' Fills ListView1 from the grouped counts, appends a total row, and builds a 16-column string
  ''' DataTable whose FIELDn names are the column names the summary report reads.
  ''' </summary>
  Private Sub DisplayData(ByVal ds As DataSet)
    Dim arrData As String() = Nothing
    Dim colData, colVillage, colTambon, colTarget, colType1, colType2, colType3, colType4, colPID, colReason, colField11, colField12, colField13, colField14, colField15, colField16 As DataColumn
    Dim rowData, rowData2 As DataRow
    Dim dtData As DataTable
    Dim lvItem As ListViewItem
    Dim sumTarget, sumType1, sumType2, sumType3, sumType4 As Integer
    Dim tmpDateAsses As String = ""
    Dim tmpstrAddr, tmpTarget, tmpType1, tmpType2, tmpType3, tmpType4, tmpStrCriteria As String
    Dim tmpCriteria As Integer = 0

    Dim strAddr As String = ""

    '---------------
    sumTarget = 0 : sumType1 = 0 : sumType2 = 0 : sumType3 = 0 : sumType4 = 0
    ' Only a subset of the FIELDn columns is filled per row; the rest stay null in the report
    ' table.
    dtData = New DataTable
    dtData.Clear()
    'Create data table
    colData = New DataColumn("FIELD1", Type.GetType("System.String"))
    colTambon = New DataColumn("FIELD2", Type.GetType("System.String"))
    colVillage = New DataColumn("FIELD3", Type.GetType("System.String"))
    colTarget = New DataColumn("FIELD4", Type.GetType("System.String"))
    colReason = New DataColumn("FIELD5", Type.GetType("System.String"))
    colType1 = New DataColumn("FIELD6", Type.GetType("System.String"))
    colType2 = New DataColumn("FIELD7", Type.GetType("System.String"))
    colType3 = New DataColumn("FIELD8", Type.GetType("System.String"))
    colPID = New DataColumn("FIELD9", Type.GetType("System.String"))
    colType4 = New DataColumn("FIELD10", Type.GetType("System.String"))

    colField11 = New DataColumn("FIELD11", Type.GetType("System.String"))
    colField12 = New DataColumn("FIELD12", Type.GetType("System.String"))
    colField13 = New DataColumn("FIELD13", Type.GetType("System.String"))
    colField14 = New DataColumn("FIELD14", Type.GetType("System.String"))
    colField15 = New DataColumn("FIELD15", Type.GetType("System.String"))
    colField16 = New DataColumn("FIELD16", Type.GetType("System.String"))

    ' Add columns.
    dtData.Columns.Add(colData) : dtData.Columns.Add(colTambon) : dtData.Columns.Add(colVillage) : dtData.Columns.Add(colTarget) : dtData.Columns.Add(colReason) : dtData.Columns.Add(colType1)
    dtData.Columns.Add(colType2) : dtData.Columns.Add(colType3) : dtData.Columns.Add(colPID) : dtData.Columns.Add(colType4)
    dtData.Columns.Add(colField11) : dtData.Columns.Add(colField12) : dtData.Columns.Add(colField13) : dtData.Columns.Add(colField14) : dtData.Columns.Add(colField15) : dtData.Columns.Add(colField16)
    Try
      ListView1.Items.Clear()

      For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
        rowData = ds.Tables(0).Rows(i)
        ' Clearing on every pass is harmless; what matters is that dsRpt2 is empty when dtData is
        ' added after the loop, so Tables(0) is this run's table. If an exception stops the loop,
        ' dsRpt2 is left with no table.
        dsRpt2.Tables.Clear()

        rowData2 = dtData.NewRow
        'หมู่ที่
        lvItem = ListView1.Items.Add(rowData("TAMBON"))
        lvItem.SubItems.Add(rowData("VILLAGE"))

        ' '000000' is the null-home placeholder from the query, so it maps to the out-of-area
        ' label without a lookup.
        If rowData("TAMBON") <> "000000" Then
          If rowData("VILLAGE") = "00" Then
            tmpstrAddr = SELECT_NAME_ADDRESS_TAMBON(rowData("TAMBON")) & " " & rowData("VILLANAME")
            lvItem.SubItems.Add(tmpstrAddr)
          Else
            ' CInt drops the leading zero of the village code, so "03" is shown as หมู่ 3.
            tmpstrAddr = SELECT_NAME_ADDRESS_TAMBON(rowData("TAMBON")) & " หมู่ " & CInt(rowData("VILLAGE")).ToString("0")
            lvItem.SubItems.Add(tmpstrAddr)
          End If
        Else
          tmpstrAddr = "นอกเขตฯ"
          lvItem.SubItems.Add(tmpstrAddr)
        End If

        'เป้าหมาย
        lvItem.SubItems.Add(CInt(rowData("CVD")).ToString("#,##0"))
        'เสี่ยง
        lvItem.SubItems.Add(CInt(rowData("TYPE1")).ToString("#,##0"))
        'เสี่ยงสูง
        lvItem.SubItems.Add(CInt(rowData("TYPE2")).ToString("#,##0"))
        'เสี่ยงสูงมาก
        lvItem.SubItems.Add(CInt(rowData("TYPE3")).ToString("#,##0"))

        ' Items with an even index get a tinted background to stripe the list.
        If (lvItem.Index Mod 2) = 0 Then
          lvItem.BackColor = Color.MintCream
        End If

        ' The running totals feed the final "รวม" row. For example, villages with CVD counts 12
        ' and 8 give a total of 20.
        sumTarget += CInt(rowData("CVD"))

        sumType1 += CInt(rowData("TYPE1"))
        sumType2 += CInt(rowData("TYPE2"))
        sumType3 += CInt(rowData("TYPE3"))

        ' The same header text is written into every row, so the report can read it from any row.
        rowData2("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
        rowData2("FIELD2") = "แสดงข้อมูลประมวลผล  ถึงวันที่ " & Me.Label4.Text
        rowData2("FIELD3") = tmpstrAddr
        rowData2("FIELD4") = rowData("CVD")
        rowData2("FIELD6") = rowData("TYPE1")
        rowData2("FIELD7") = rowData("TYPE2")

        rowData2("FIELD10") = rowData("TYPE3")
        rowData2("FIELD12") = ("รายงานแสดงรายชื่อผลการประเมินความเสี่ยงต่อโรคหัวใจและหลอดเลือด ในกลุ่ม Pre-Dm, Pre-HT และผู้มีภาวะอ้วน")

        dtData.Rows.Add(rowData2)
      Next
      dsRpt2.Tables.Add(dtData)

      ' The total row goes only into the ListView; dtData has no total row, so any summing on the
      ' report side works from the per-village rows.
      lvItem = ListView1.Items.Add("")
      lvItem.SubItems.Add("")
      lvItem.SubItems.Add("รวม")
      lvItem.SubItems.Add(sumTarget.ToString("#,##0"))
      lvItem.SubItems.Add(sumType1.ToString("#,##0"))
      lvItem.SubItems.Add(sumType2.ToString("#,##0"))
      lvItem.SubItems.Add(sumType3.ToString("#,##0"))

    Catch ex As Exception
      ' Any failure inside the loop is reported in a message box, and the list keeps the rows
      ' added before the failure.
      MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)


    End Try

  End Sub

  Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
    Call ShowData2()
  End Sub

  ''' <summary>
  ''' Queries individual screened people, optionally narrowed to the selected village and a risk
  ''' band, and passes the rows to DisplayData2.
  ''' </summary>
  Private Sub ShowData2()
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

    tmpDate1 = Lc_Business.MySQL_Sysdate().ToString()
    ' Same Buddhist-to-Gregorian year shift as in ShowData, here applied to the database's current
    ' date.
    Dim tmpIntDate As String = (CDbl(Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4)) - 543) & Lc_Business.MySQL_Sysdate().ToString().Substring(4, 4)
    Dim ds1 As DataSet
    Dim tmpVill As String = ""
    Dim tmpVill1 As String = ""
    Dim tmpChronic As String = ""
    Dim tmpChronic1 As String = ""
    Dim tmpCase As String = ""
    Dim tmpCase1 As String = ""
    Dim tmpypose As String = ""
    Dim arrData As String()
    If chkVill.Checked = True Then
      ' Each home code part falls back to '00', so a person with no home row matches the
      ' '00000000' key from the village list. Backslashes and quotes in the value are doubled
      ' before it is embedded in the SQL text.
      tmpVill = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),IFNULL(C.VILLAGE,'00')) = '" & Convert.ToString(cboVillage.SelectedValue).Replace("\", "\\").Replace("'", "''") & "'"
    End If

    ' optShow1 adds no risk filter. With optShow3, cboCVD index 0, 1 and 2 select bands 1–2, 3–4
    ' and 5 or more, matching TYPE1–TYPE3 in ShowData.
    If Me.optShow1.Checked = True Then
      tmpCase = " "
    ElseIf Me.optShow3.Checked Then
      If Me.cboCVD.SelectedIndex = 0 Then
        tmpCase = " AND (CVD_RESULT+0 <= 2)"
      ElseIf cboCVD.SelectedIndex = 1 Then
        tmpCase = " AND (CVD_RESULT+0 >= 3 AND CVD_RESULT <= 4) "
      ElseIf cboCVD.SelectedIndex = 2 Then
        tmpCase = " AND (CVD_RESULT+0 >= 5)"
      End If
    End If
    ' GROUP BY A.PID yields one row per person even when several screenings exist. Ordering by
    ' CVD_RESULT descending lists the highest results first, then by village, house number and
    ' name.
    ds1 = SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,C.HOUSE,C.VILLAGE,B.DATE_SERV,IFNULL(B.CVD_RESULT,'') AS CVD_RESULT,B.PROVIDER", _
                       "m_person A JOIN m_ncdscreen B ON(A.PID = B.PID) LEFT JOIN m_home C ON(A.HID = C.HID) ", _
                       " WHERE (A.STATUS_AF <> '8' AND A.DISCHARGE = '9') " & tmpVill & tmpVill1 & tmpCase & "  AND B.CVD_SCREEN = '1'  AND B.CVD_STATUS = '1'  GROUP BY A.PID ORDER BY CVD_RESULT DESC,C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

    If ds1.Tables(0).Rows.Count > 0 Then
      DisplayData2(ds1)
      ' Label17 is shared with ShowData, so it shows the count from whichever query ran last.
      Me.Label17.Text = "จำนวน " & ds1.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
      cmdPrintReport2.Enabled = True
    Else
      ListView2.Items.Clear()
      Me.Label17.Text = "จำนวน 0 รายการ"
      cmdPrintReport2.Enabled = False
    End If
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
  End Sub
  ''' <summary>
  ''' Builds ListView2 rows and a parallel report table in one pass. Each ListView subitem must be
  ''' added in the column order set in Load, so every branch adds exactly one value per column (two
  ''' for birth date and for service date).
  ''' </summary>
  Private Sub DisplayData2(ByVal ds As DataSet)
    Dim arrData As String() = Nothing
    Dim colData, colPID, colVillage, colPre, colName, colBirth, colAge, colAddr, colDateSer, colCvdResult, colService, colProvider, colCVD, colField14, colField15, colField16 As DataColumn
    Dim rowData, rowData2 As DataRow
    Dim dtData As DataTable
    Dim lvItem As ListViewItem

    Dim strPre, strName, strname1, strAddr, strBirth, stDateSer, strCvdResult, strAge1 As String
    strPre = ""


    ' FIELD1–FIELD16 are the column names the person report reads; FIELD13, FIELD14 and FIELD16
    ' are never filled here.
    dtData = New DataTable
    dtData.Clear()
    'Create data table
    colData = New DataColumn("FIELD1", Type.GetType("System.String"))
    colVillage = New DataColumn("FIELD2", Type.GetType("System.String"))
    colPre = New DataColumn("FIELD3", Type.GetType("System.String"))
    colName = New DataColumn("FIELD4", Type.GetType("System.String"))
    colBirth = New DataColumn("FIELD5", Type.GetType("System.String"))
    colPID = New DataColumn("FIELD6", Type.GetType("System.String"))
    colAge = New DataColumn("FIELD7", Type.GetType("System.String"))
    colAddr = New DataColumn("FIELD8", Type.GetType("System.String"))
    colDateSer = New DataColumn("FIELD9", Type.GetType("System.String"))
    colCvdResult = New DataColumn("FIELD10", Type.GetType("System.String"))
    colService = New DataColumn("FIELD11", Type.GetType("System.String"))
    colProvider = New DataColumn("FIELD12", Type.GetType("System.String"))
    colCVD = New DataColumn("FIELD13", Type.GetType("System.String"))
    colField14 = New DataColumn("FIELD14", Type.GetType("System.String"))
    colField15 = New DataColumn("FIELD15", Type.GetType("System.String"))
    colField16 = New DataColumn("FIELD16", Type.GetType("System.String"))

    ' Add columns.
    dtData.Columns.Add(colData) : dtData.Columns.Add(colVillage) : dtData.Columns.Add(colPre) : dtData.Columns.Add(colName) : dtData.Columns.Add(colBirth) : dtData.Columns.Add(colPID)
    dtData.Columns.Add(colAge) : dtData.Columns.Add(colAddr) : dtData.Columns.Add(colDateSer) : dtData.Columns.Add(colCvdResult) : dtData.Columns.Add(colService)
    dtData.Columns.Add(colProvider) : dtData.Columns.Add(colCVD) : dtData.Columns.Add(colField14) : dtData.Columns.Add(colField15) : dtData.Columns.Add(colField16)


    Dim arrDXTb1, arrDXTb2, arrDXTb3, arrDXTb4, arrDXTb5, arrDXTb6, arrDXTb7, arrDXTb8, arrDXTb9 As String
    Dim imark As String = ""

    Dim tmpAge, tmpDate As String
    Dim tmpData, strDataName As String
    Dim dtTarget, dtReason As String
    Dim tmpCount As String
    Dim strQuery As String

    Dim intSumCvd, intSumResult1, intSumResult2, intSumResult3 As Integer
    arrDXTb1 = "" : arrDXTb2 = "" : arrDXTb3 = "" : arrDXTb4 = "" : arrDXTb5 = "" : arrDXTb6 = "" : arrDXTb7 = "" : arrDXTb8 = ""
    tmpData = "" : strDataName = "" : dtTarget = "" : dtReason = "" : strname1 = "" : strAge1 = "" : stDateSer = "" : strCvdResult = ""
    Try
      ListView2.Items.Clear()
      ' BeginUpdate suppresses redrawing while many rows are added; the matching EndUpdate after
      ' the loop repaints once.
      ListView2.BeginUpdate()
      For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
        rowData = ds.Tables(0).Rows(i)
        dsRpt.Tables.Clear()

        rowData2 = dtData.NewRow
        ' "ROWID,PID,HN,CID,PRENAME,NAME,LNAME,BIRTH,C.HOUSE,C.VILLAGE,B.DATE_SERV,B.CVD_RESULT,B.PROVIDER"

        If Not IsDBNull(rowData("ROWID")) Then
          ' Null database values are shown as "-" or blank rather than passed to the ListView.
          lvItem = ListView2.Items.Add(rowData("ROWID"))
        Else
          lvItem = ListView2.Items.Add("")
        End If

        If Not IsDBNull(rowData("PID")) Then
          lvItem.SubItems.Add(rowData("PID"))
        Else
          lvItem.SubItems.Add("-")
        End If

        If Not IsDBNull(rowData("HN")) Then
          lvItem.SubItems.Add(rowData("HN"))
        Else
          lvItem.SubItems.Add("-")
        End If

        If Not IsDBNull(rowData("CID")) Then
          Try
            ' Decode is wrapped in its own Try, so one bad value shows an error text in that cell
            ' instead of aborting the whole list.
            lvItem.SubItems.Add(Decode(rowData("CID")))
            strDataName = Decode(rowData("CID"))
          Catch ex As Exception
            lvItem.SubItems.Add("ข้อมูลผิดพลาด")
            strDataName = ""
          End Try
        Else
          lvItem.SubItems.Add("-")
        End If

        If Not IsDBNull(rowData("PRENAME")) Then
          strPre = SELECT_NAME_PRENAME(rowData("PRENAME"))
        End If
        Try
          ' strPre is only reassigned when PRENAME is not null.
          lvItem.SubItems.Add(strPre & Decode(rowData("NAME")) & " " & Decode(rowData("LNAME")))
          strname1 = strPre & Decode(rowData("NAME")) & " " & Decode(rowData("LNAME"))
        Catch ex As Exception
          lvItem.SubItems.Add("ข้อมูลผิดพลาด")
          strname1 = ""
        End Try

        ' BIRTH is read as a Gregorian yyyyMMdd string, and 543 is added so that ParseExact with
        ' the current culture reads it as a Buddhist-era date.
        If IsDBNull(rowData("BIRTH")) Then
          lvItem.SubItems.Add("")
        Else
          tmpAge = (CDbl(rowData("BIRTH").ToString().Substring(0, 4)) + 543) & rowData("BIRTH").ToString().Substring(4, 4)
          If CheckDate(Date.ParseExact(tmpAge, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) Then
            Dim d1 As Date = Date.ParseExact(tmpAge, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
            Dim date1 As Date = d1
            Dim Phy_Year, Phy_Month, Phy_Day As Integer
            Dim strAge As String = Nothing
            Phy_Year = 0 : Phy_Month = 0 : Phy_Day = 0
            If date1 < DateTime.Now Then
              Dim diff As TimeSpan = (DateTime.Now - date1)
              Dim PartialDate As DateTime
              ' The time span turned into ticks becomes a date counted from year 1, Jan 1, so each
              ' part minus one gives elapsed years, months and days. For example, 400 days gives
              ' year 2, Feb 5, shown as 1 year 1 month 4 days. This counting is not anchored to
              ' calendar months.
              PartialDate = New DateTime(diff.Ticks)
              Phy_Year = PartialDate.Year - 1
              Phy_Month = PartialDate.Month - 1
              Phy_Day = PartialDate.Day - 1
              strAge = Phy_Year.ToString & " ปี " & Phy_Month.ToString & " เดือน " & Phy_Day.ToString & " วัน "
              ' Only the whole-year figure goes to the report; the ListView gets the full
              ' years-months-days text.
              strAge1 = Phy_Year.ToString
            Else
              strAge = "วันเดือนปีเกิดไม่ถูกต้อง"
              strAge1 = "วันเดือนปีเกิดไม่ถูกต้อง"
            End If
            lvItem.SubItems.Add(Date.ParseExact(tmpAge, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
            lvItem.SubItems.Add(strAge)
          Else
            lvItem.SubItems.Add("")
            lvItem.SubItems.Add("")
          End If
        End If

        'ที่อยู่
        lvItem.SubItems.Add(SELECT_NAME_ADDRESS_PID(rowData("PID")))
        ' The address is looked up a second time for the report copy.
        strAddr = SELECT_NAME_ADDRESS_PID(rowData("PID"))

        'date_serv
        If Not IsDBNull(rowData("DATE_SERV")) Then
          ' The raw DATE_SERV goes into the hidden column, and the visible column gets the
          ' Buddhist-era display form built the same way as the birth date.
          lvItem.SubItems.Add(rowData("DATE_SERV"))
          lvItem.SubItems.Add(Date.ParseExact((CDbl(rowData("DATE_SERV").ToString().Substring(0, 4)) + 543) & rowData("DATE_SERV").ToString().Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
          stDateSer = Date.ParseExact((CDbl(rowData("DATE_SERV").ToString().Substring(0, 4)) + 543) & rowData("DATE_SERV").ToString().Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
        Else
          lvItem.SubItems.Add("")
          lvItem.SubItems.Add("")
        End If
        'cvd_result
        If Not IsDBNull(rowData("CVD_RESULT")) Then
          ' Results 1–2 map to เสี่ยง, 3–4 to เสี่ยงสูง, and 5–7 to เสี่ยงสูงมาก. These are the
          ' same bands as TYPE1–TYPE3 in ShowData.
          Select Case rowData("CVD_RESULT")
            Case "1"
              lvItem.SubItems.Add("เสี่ยง")
            Case "2"
              lvItem.SubItems.Add("เสี่ยง")
            Case "3"
              lvItem.SubItems.Add("เสี่ยงสูง")
            Case "4"
              lvItem.SubItems.Add("เสี่ยงสูง")
            Case "5"
              lvItem.SubItems.Add("เสี่ยงสูงมาก")
            Case "6"
              lvItem.SubItems.Add("เสี่ยงสูงมาก")
            Case "7"
              lvItem.SubItems.Add("เสี่ยงสูงมาก")
          End Select
        Else
          lvItem.SubItems.Add("")
        End If

        'service
        If Not IsDBNull(rowData("PROVIDER")) Then
          lvItem.SubItems.Add(SELECT_NAME_PROVIDER(rowData("PROVIDER")))
        Else
          lvItem.SubItems.Add("")
        End If

        If (lvItem.Index Mod 2) = 0 Then
          lvItem.BackColor = Color.MintCream
        End If

        ' A result in 1–7 replaces the stripe colour set just above, so the risk colour always
        ' wins over striping.
        If Not IsDBNull(rowData("CVD_RESULT")) Then
          Select Case rowData("CVD_RESULT")
            Case "1"
              lvItem.BackColor = Color.GreenYellow
            Case "2"
              lvItem.BackColor = Color.GreenYellow
            Case "3"
              lvItem.BackColor = Color.Orange
            Case "4"
              lvItem.BackColor = Color.Orange
            Case "5"
              lvItem.BackColor = Color.IndianRed
            Case "6"
              lvItem.BackColor = Color.IndianRed
            Case "7"
              lvItem.BackColor = Color.IndianRed
          End Select
        End If

        rowData2("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
        rowData2("FIELD2") = "แสดงข้อมูลการประมวลผล ถึงวันที่ " & Me.Label4.Text
        ' FIELD3 is a running number starting at 1, following the query order.
        rowData2("FIELD3") = (i + 1).ToString
        rowData2("FIELD4") = strname1
        rowData2("FIELD5") = strDataName
        rowData2("FIELD6") = rowData("PID")

        rowData2("FIELD7") = strAge1
        rowData2("FIELD8") = strAddr
        rowData2("FIELD9") = stDateSer

        If Not IsDBNull(rowData("CVD_RESULT")) Then
          ' FIELD15 keeps the raw result code, with "0" standing in when it is null, so the report
          ' can sort or colour by the number.
          rowData2("FIELD15") = rowData("CVD_RESULT")
          Select Case rowData("CVD_RESULT")
            Case "1"
              rowData2("FIELD10") = "เสี่ยง"
            Case "2"
              rowData2("FIELD10") = "เสี่ยง"
            Case "3"
              rowData2("FIELD10") = "เสี่ยงสูง"
            Case "4"
              rowData2("FIELD10") = "เสี่ยงสูง"
            Case "5"
              rowData2("FIELD10") = "เสี่ยงสูงมาก"
            Case "6"
              rowData2("FIELD10") = "เสี่ยงสูงมาก"
            Case "7"
              rowData2("FIELD10") = "เสี่ยงสูงมาก"
          End Select
        Else
          rowData2("FIELD10") = ""
          rowData2("FIELD15") = "0"
        End If

        If Not IsDBNull(rowData("PROVIDER")) Then
          rowData2("FIELD11") = SELECT_NAME_PROVIDER(rowData("PROVIDER"))
        Else
          rowData2("FIELD11") = ""
        End If

        rowData2("FIELD12") = ("รายงานแสดงรายชื่อผลการประเมินความเสี่ยงต่อโรคหัวใจและหลอดเลือด ในกลุ่ม Pre-Dm, Pre-HT และผู้มีภาวะอ้วน")

        dtData.Rows.Add(rowData2)

      Next
      ListView2.EndUpdate()
      ' dsRpt was cleared inside the loop, so this run's table becomes its only table, Tables(0),
      ' for cmdPrintReport2.
      dsRpt.Tables.Add(dtData)

    Catch ex As Exception
      MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)


    End Try

  End Sub

  ''' <summary>
  ''' Picking the band option resets cboCVD to the first band, so ShowData2 always has a selected
  ''' index to test.
  ''' </summary>
  Private Sub optShow3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShow3.Click
    cboCVD.SelectedIndex = 0
  End Sub

  Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
    Dim frm As New frmReportView
    Dim RateId As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

    ' The RDLC file is loaded from a Reports folder under the executable's directory.
    frm.ReportViewer1.LocalReport.ReportPath = System.Windows.Forms.Application.StartupPath & _
                    "\Reports\rptCVD2.rdlc"
    frm.ReportViewer1.LocalReport.DataSources.Clear()

    ' The data source name must equal the dataset name defined inside the RDLC, or the report
    ' cannot bind its fields.
    CurrentReportDataSource.Name = "DataSet20F"


    CurrentReportDataSource.value = dsRpt2.Tables(0)

    frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
    ' When strForTest is "1", the viewer is fully configured but never shown.
    If ClsLicense.strForTest = "1" Then

    Else
      frm.ShowDialog()
    End If
  End Sub

  Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
    Dim frm As New frmReportView
    Dim RateId As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

    ' Same setup as the summary report, but bound to dsRpt's per-person table and the name-list
    ' layout.
    frm.ReportViewer1.LocalReport.ReportPath = System.Windows.Forms.Application.StartupPath & _
                    "\Reports\rptCVDName2.rdlc"
    frm.ReportViewer1.LocalReport.DataSources.Clear()

    CurrentReportDataSource.Name = "DataSet20F"


    CurrentReportDataSource.value = dsRpt.Tables(0)

    frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
    ' As with the summary report, a strForTest value of "1" suppresses the dialog.
    If ClsLicense.strForTest = "1" Then

    Else
      frm.ShowDialog()
    End If
  End Sub
End Class
