''' <summary>
''' Builds a child-development summary per village and a per-child list for a chosen service-date
''' range, then hands either one to a local report viewer. On load it fills the village combo and
''' the list columns, and reads the last processing run from the l_reports row with ROWID '25'. If
''' that run exists, it restores the run's date range and shows the summary. The Process button
''' first marks each child's latest in-range nutrition record, then refreshes ages and the run row,
''' then rebuilds the summary through ShowData and DisplayData. The list button runs ShowDataName
''' and DisplayData2. The date pickers, rNlevel, Label4/Label5 and the report tables dsRpt and
''' dsRpt2 are shared by all of these steps.
''' </summary>
Public Class frmRptChildDevelop
  Dim tmpAge1 As String = ""
  Dim tmpAge2 As String = ""
  Dim ds As DataSet
  ''' <summary>
  ''' Holds the per-child table that DisplayData2 builds; cmdPrintReport2 reads its Tables(0) as the
  ''' report data.
  ''' </summary>
  Dim dsRpt As New DataSet
  ''' <summary>
  ''' Holds the per-village table that DisplayData builds; cmdPrintReport1 reads its Tables(0).
  ''' </summary>
  Dim dsRpt2 As New DataSet
  ''' <summary>
  ''' Typed as Object, so Name and value are set late-bound in the print handlers; both print
  ''' buttons reuse this one instance.
  ''' </summary>
  Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource
  ''' <summary>
  ''' Receives the formatted time of the last processing run from ShowUpdate.
  ''' </summary>
  Dim tmpUpdate As String = ""
  Private Sub frmRptChildDevelop_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' Both print buttons stay disabled until a query returns rows, because each one needs its
    ' dsRpt table to hold a table.
    cmdPrintReport1.Enabled = False
    cmdPrintReport2.Enabled = False
    ' Cleared so the check after ShowUpdate can tell whether a previous processing run was
    ' recorded.
    Label4.Text = ""
    Label5.Text = ""
    ' rNlevel "1" selects the 0-2 year report and "2" the 0-5 year report. ShowData and
    ' ShowDataName make the same choice for the month limit, so other values leave the title
    ' without an age range.
    If rNlevel = "1" Then
      Me.Text = "รายงานการพัฒนาการของเด็ก 0-2 ปี"
    ElseIf rNlevel = "2" Then
      Me.Text = "รายงานการพัฒนาการของเด็ก 0-5 ปี"
    End If
    ' The union lists numbered villages, keyed by tambol id plus village number, and village-'00'
    ' entries, keyed by tambol id plus village name. The display text puts the village first, then
    ' the tambol name. VILLANAME+0 forces a numeric sort in MySQL.
    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
    ' The combo is bound only when rows come back; otherwise it has no SelectedValue, which
    ' ShowDataName reads when chkVill is checked.
    If ds.Tables(0).Rows.Count > 0 Then
      With cboVillage
        .DataSource = ds.Tables(0)
        .DisplayMember = "VILLNAME"
        ' TV is the key ShowDataName compares against CONCAT(C.TAMBON, C.VILLAGE or C.VILLANAME),
        ' choosing between the two by its length.
        .ValueMember = "TV"
        .SelectedIndex = 0
      End With
    End If

    ' The first two columns have width 0. They hold the raw TAMBON code, written as the item text,
    ' and the VILLAGE code, written as the first subitem by DisplayData, so they stay out of
    ' sight.
    With ListView1
      With .Columns
        .Add("TAMBON", 0, HorizontalAlignment.Center)
        .Add("VILLAGE", 0, HorizontalAlignment.Center)
        .Add("หมู่ที่", 120, HorizontalAlignment.Center)
        .Add("เป้าหมาย", 80, HorizontalAlignment.Right)
        .Add("ดำเนินการ", 100, HorizontalAlignment.Right)
        .Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
        .Add("ปกติ", 100, HorizontalAlignment.Right)
        .Add("สงสัยว่าช้า", 100, HorizontalAlignment.Right)
        .Add("ช้ากว่าปกติ", 100, HorizontalAlignment.Right)

      End With
    End With
    ListView1.View = View.Details
    ListView1.GridLines = True

    ' ROWID and the raw DATE_SERV have width 0. The visible columns show the formatted service
    ' date and the development result next to them.
    With ListView2
      With .Columns
        .Add("ROWID", 0, HorizontalAlignment.Center)
        .Add("PID", 100, HorizontalAlignment.Center)
        .Add("HN", 100, HorizontalAlignment.Center)
        .Add("CID", 120, HorizontalAlignment.Center)
        .Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
        .Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
        .Add("อายุ", 150, HorizontalAlignment.Center)
        .Add("ที่อยู่", 150, HorizontalAlignment.Center)
        .Add("DATE_SERV", 0, HorizontalAlignment.Center)
        .Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
        .Add("พัฒนาการ", 80, HorizontalAlignment.Center)
      End With
    End With
    ListView2.View = View.Details
    ListView2.GridLines = True

    ' ShowUpdate must run first: it fills Label4 only when l_reports holds a D_UPDATE. Only then
    ' does the summary load automatically, using the restored picker range.
    ShowUpdate()
    If Label4.Text <> "" Then
      ShowData()
    End If

  End Sub
  Private Sub ShowUpdate()
    ' IFNULL turns NULLs into '' so the comparison below tests against an empty string instead of
    ' DBNull. Row '25' is the same l_reports row that NUTRI writes.
    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '25' ")
    If ds.Tables(0).Rows.Count > 0 Then
      If ds.Tables(0).Rows(0).Item("D_UPDATE") <> "" Then
        Dim s As String = ds.Tables(0).Rows(0).Item("D_UPDATE")
        ' The first four digits get 543 added before parsing. VB turns the string-plus-number into
        ' numeric addition, so a year part 2000 becomes 2543, and the ten MMddHHmmss digits follow
        ' unchanged. The stored value must therefore have at least 14 characters.
        Me.Text = Me.Text & " (ประมวลผลครั้งล่าสุดเมือ " & (DateTime.ParseExact((s.ToString.Substring(0, 4) + 543) & s.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")) & ")"
        tmpUpdate = DateTime.ParseExact((s.ToString.Substring(0, 4) + 543) & s.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")
        ' DATE_START and DATE_END are read as eight-digit yyyyMMdd values with the same 543-year
        ' shift as D_UPDATE; NUTRI subtracts it again when writing them.
        Label4.Text = DateTime.ParseExact((ds.Tables(0).Rows(0).Item("DATE_START").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0).Item("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
        Label5.Text = DateTime.ParseExact((ds.Tables(0).Rows(0).Item("DATE_END").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0).Item("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
        ' The parsed date is formatted as dd/MM/yyyy text and converted back with CDate, which
        ' parses using the current culture. The round trip only works while that culture reads
        ' day-first.
        DateTimePicker1.Value = CDate(DateTime.ParseExact((ds.Tables(0).Rows(0).Item("DATE_START").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0).Item("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy"))
        DateTimePicker2.Value = CDate(DateTime.ParseExact((ds.Tables(0).Rows(0).Item("DATE_END").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0).Item("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy"))
      Else
        ' With no recorded run, the pickers keep their designer values and Label4 stays empty, so
        ' Load skips ShowData.
        Me.Text = Me.Text & " (ยังไม่มีการประมวลผลข้อมูล)"
      End If
    End If
  End Sub
  Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
    ' The steps must run in this order. ShowData counts only records whose REMARK is '1', and
    ' UPDATE_REMARK sets those marks for the current picker range.
    Windows.Forms.Cursor.Current = Cursors.WaitCursor
    UPDATE_REMARK()
    NUTRI()
    ShowData()
    Windows.Forms.Cursor.Current = Cursors.Default
  End Sub
  ''' <summary>
  ''' Leaves at most one REMARK = '1' mark per child for the picker range, on the record with that
  ''' child's latest DATE_SERV. Two records sharing that latest date would both be marked.
  ''' </summary>
  Private Sub UPDATE_REMARK()
    ' First resets every mark from an earlier run to '0'; without this, records marked for an old
    ' range would still be counted.
    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition", " REMARK = '0'", " REMARK = '1'")
    ' Each picker value is formatted yyyyMMdd and 543 is subtracted from its first four digits, so
    ' a picker year 2543 becomes 2000 with its MMdd digits appended. The inner query finds each
    ' PID's maximum DATE_SERV in range, and the join marks only the matching record of a person
    ' present in m_person.
    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN m_person B ON(A.PID = B.PID) " & _
                                                   "INNER JOIN " & _
                                                   "(SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_nutrition  " & _
                                                   "WHERE  (DATE_SERV >= " & CDate(DateTimePicker1.Value).ToString("yyyyMMdd").Substring(0, 4) - 543 & CDate(DateTimePicker1.Value).ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(0, 4) - 543 & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(4, 4) & " ) " & _
                                                   "GROUP BY PID) C " & _
                                                   "ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)", _
                                    "REMARK = '1'", _
                                    "  (A.DATE_SERV >= " & CDate(DateTimePicker1.Value).ToString("yyyyMMdd").Substring(0, 4) - 543 & CDate(DateTimePicker1.Value).ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(0, 4) - 543 & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(4, 4) & " ) ")
  End Sub
  ''' <summary>
  ''' Stores each record's age in months at the end date and records the run's range, time and user
  ''' in l_reports row '25', which ShowUpdate reads back.
  ''' </summary>
  Private Sub NUTRI()
    ' period_diff takes the year-month of the end date and of BIRTH. For periods 200112 and 200001
    ' it gives 23 months. Records with nutrition STATUS_AF '8' are left unchanged.
    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN m_person B ON(A.PID = B.PID)", " AGEMONTH = period_diff(date_format(" & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(0, 4) - 543 & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(4, 4) & ", '%Y%m'), date_format(BIRTH, '%Y%m'))", " A.STATUS_AF <> '8' ")

    ' Takes the database's current timestamp string and subtracts 543 from its first four digits.
    ' ShowUpdate adds them back when it displays the value.
    Dim D_UPDATE As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)


    ' The range is stored with the same 543-year subtraction as the SQL filters, so ShowUpdate can
    ' restore the pickers from it.
    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_reports", _
                                       "D_UPDATE = '" & D_UPDATE & "',USER_REC = '" & SqlText(vUSERID) & "',DATE_END = '" & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(0, 4) - 543 & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(4, 4) & "',DATE_START = '" & CDate(DateTimePicker1.Value).ToString("yyyyMMdd").Substring(0, 4) - 543 & CDate(DateTimePicker1.Value).ToString("yyyyMMdd").Substring(4, 4) & "'", _
                                       "ROWID = '25'")

  End Sub
  ''' <summary>
  ''' Counts, per service unit, tambon and village, the target children and how many had a
  ''' development result in range, split by result code. It then passes the rows to DisplayData and
  ''' enables the summary print only when there are rows.
  ''' </summary>
  Private Sub ShowData()
    Windows.Forms.Cursor.Current = Cursors.WaitCursor
    Dim tmpAge As String = ""
    ' tmpAge is the upper age limit in months at the picker end date: 24 for level "1" and 60 for
    ' level "2".
    If rNlevel = "1" Then
      tmpAge = "24"
      tmpAge1 = "0"
      tmpAge2 = "2"
    ElseIf rNlevel = "2" Then
      tmpAge = "60"
      tmpAge1 = "0"
      tmpAge2 = "5"
    End If

    ' TAGET1 counts distinct children within the age limit. NUTRI1 counts distinct children with a
    ' non-empty CHILDDEVELOP, REMARK '1' and DATE_SERV in range. FOOD1, FOOD2 and FOOD3 count the
    ' marked rows with codes '1', '2' and '3'. The LEFT JOIN keeps children with no nutrition row,
    ' whose IFNULL status '' passes the filter.
    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON," & _
                                                           "COUNT(DISTINCT(CASE WHEN  period_diff(date_format(" & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(0, 4) - 543 & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(4, 4) & ", '%Y%m'), date_format(BIRTH, '%Y%m')) <= " & tmpAge & "  THEN A.PID END)) AS TAGET1," & _
                                                           "COUNT(DISTINCT(CASE WHEN IFNULL(CHILDDEVELOP,'') <> '' AND period_diff(date_format(" & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(0, 4) - 543 & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(4, 4) & ", '%Y%m'), date_format(BIRTH, '%Y%m')) <= " & tmpAge & " AND REMARK = '1' " & _
                                                                " AND (DATE_SERV >= " & CDate(DateTimePicker1.Value).ToString("yyyyMMdd").Substring(0, 4) - 543 & CDate(DateTimePicker1.Value).ToString("yyyyMMdd").Substring(4, 4) & " " & _
                                                                " AND DATE_SERV <= " & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(0, 4) - 543 & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(4, 4) & ") THEN A.PID END)) " & _
                                                            " AS NUTRI1," & _
                                                          "SUM(CASE WHEN CHILDDEVELOP = '1' AND period_diff(date_format(" & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(0, 4) - 543 & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(4, 4) & ", '%Y%m'), date_format(BIRTH, '%Y%m')) <= " & tmpAge & " AND " & _
                                                          " (DATE_SERV >= " & CDate(DateTimePicker1.Value).ToString("yyyyMMdd").Substring(0, 4) - 543 & CDate(DateTimePicker1.Value).ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(0, 4) - 543 & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(4, 4) & ") AND REMARK = '1' THEN 1 ELSE 0 END) AS FOOD1," & _
                                                          "SUM(CASE WHEN CHILDDEVELOP = '2' AND period_diff(date_format(" & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(0, 4) - 543 & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(4, 4) & ", '%Y%m'), date_format(BIRTH, '%Y%m')) <= " & tmpAge & " AND " & _
                                                          " (DATE_SERV >= " & CDate(DateTimePicker1.Value).ToString("yyyyMMdd").Substring(0, 4) - 543 & CDate(DateTimePicker1.Value).ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(0, 4) - 543 & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(4, 4) & ") AND REMARK = '1' THEN 1 ELSE 0 END) AS FOOD2," & _
                                                          "SUM(CASE WHEN CHILDDEVELOP = '3' AND period_diff(date_format(" & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(0, 4) - 543 & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(4, 4) & ", '%Y%m'), date_format(BIRTH, '%Y%m')) <= " & tmpAge & " AND " & _
                                                          " (DATE_SERV >= " & CDate(DateTimePicker1.Value).ToString("yyyyMMdd").Substring(0, 4) - 543 & CDate(DateTimePicker1.Value).ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(0, 4) - 543 & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(4, 4) & ") AND REMARK = '1' THEN 1 ELSE 0 END) AS FOOD3", _
                                        "m_person A LEFT JOIN m_nutrition B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", _
                                        "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0')) AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') " & _
                                        " GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")

    ' An empty result clears the village list and disables the summary print button.
    If ds.Tables(0).Rows.Count > 0 Then
      DisplayData(ds)
      cmdPrintReport1.Enabled = True

    Else
      ListView1.Items.Clear()
      cmdPrintReport1.Enabled = False

    End If
    Windows.Forms.Cursor.Current = Cursors.Default
  End Sub
  ''' <summary>
  ''' Fills ListView1 with one line per village plus a totals line, fills the pie chart, and builds
  ''' the report table stored in dsRpt2.
  ''' </summary>
  Private Sub DisplayData(ByVal ds As DataSet)
    Dim aryTmp() As String = Nothing
    Dim i As Integer
    Dim dataColumn1 As DataColumn, dataColumn2 As DataColumn, dataColumn3 As DataColumn, dataColumn4 As DataColumn, dataColumn5 As DataColumn, dataColumn6 As DataColumn, dataColumn7 As DataColumn,
        dataColumn8 As DataColumn, dataColumn9 As DataColumn, dataColumn10 As DataColumn, dataColumn11 As DataColumn, dataColumn12 As DataColumn, dataColumn13 As DataColumn, dataColumn14 As DataColumn, dataColumn15 As DataColumn
    Dim aRow As DataRow, dRow As DataRow
    Dim sumTAGET1 As Integer = 0, sumNUTRI1 As Integer = 0, sumFOOD1 As Integer = 0, sumFOOD2 As Integer = 0, sumFOOD3 As Integer = 0, sumNOSCREEN As Integer = 0
    Dim j As Integer = 0
    Dim tmpTambol As String = ""
    Dim dt As DataTable

    ' A new table is built on every call. The report reads its columns by the names FIELD1 to
    ' FIELD15, all strings, and this method fills only FIELD1 to FIELD9.
    dt = New DataTable
    dt.Clear()
    'FIELD1 = หน่วยบริการ
    'FIELD2 = วันที่ ระหว่าง...ถึง
    'FIELD3 = ตำบล
    'FIELD5 = เป้าหมาย
    'FIELD6 = รับบริการ
    'FIELD7 = ปกติ
    'FIELD8 = สงสัยล่าช้า
    'FIELD9 = ล่าช้า
    dataColumn1 = New DataColumn("FIELD1", System.Type.GetType("System.String"))
    dataColumn8 = New DataColumn("FIELD2", System.Type.GetType("System.String"))
    dataColumn9 = New DataColumn("FIELD3", System.Type.GetType("System.String"))
    dataColumn10 = New DataColumn("FIELD4", System.Type.GetType("System.String"))
    dataColumn11 = New DataColumn("FIELD5", System.Type.GetType("System.String"))
    dataColumn12 = New DataColumn("FIELD6", System.Type.GetType("System.String"))
    dataColumn13 = New DataColumn("FIELD7", System.Type.GetType("System.String"))
    dataColumn14 = New DataColumn("FIELD8", System.Type.GetType("System.String"))
    dataColumn15 = New DataColumn("FIELD9", System.Type.GetType("System.String"))
    dataColumn2 = New DataColumn("FIELD10", System.Type.GetType("System.String"))
    dataColumn3 = New DataColumn("FIELD11", System.Type.GetType("System.String"))
    dataColumn4 = New DataColumn("FIELD12", System.Type.GetType("System.String"))
    dataColumn5 = New DataColumn("FIELD13", System.Type.GetType("System.String"))
    dataColumn6 = New DataColumn("FIELD14", System.Type.GetType("System.String"))
    dataColumn7 = New DataColumn("FIELD15", System.Type.GetType("System.String"))
    dt.Columns.Add(dataColumn1)
    dt.Columns.Add(dataColumn8)
    dt.Columns.Add(dataColumn9)
    dt.Columns.Add(dataColumn10)
    dt.Columns.Add(dataColumn11)
    dt.Columns.Add(dataColumn12)
    dt.Columns.Add(dataColumn13)
    dt.Columns.Add(dataColumn14)
    dt.Columns.Add(dataColumn15)
    dt.Columns.Add(dataColumn2)
    dt.Columns.Add(dataColumn3)
    dt.Columns.Add(dataColumn4)
    dt.Columns.Add(dataColumn5)
    dt.Columns.Add(dataColumn6)
    dt.Columns.Add(dataColumn7)
    Try
      ' Clearing the list and the chart points first keeps repeated runs from stacking lines or
      ' slices.
      ListView1.Items.Clear()
      'Delete Chart Data
      Chart2.Series("Series1").Points.Clear()
      For i = 0 To ds.Tables(0).Rows.Count - 1
        aRow = ds.Tables(0).Rows(i)
        ' dsRpt2 is emptied on each pass, and the finished table is attached once after the loop.
        dsRpt2.Tables.Clear()
        dRow = dt.NewRow
        With CType(ListView1.Items.Add(aRow("TAMBON")), ListViewItem)
          .SubItems.Add(aRow("VILLAGE"))

          ' A TAMBON of "000000" is labelled as outside the area. Village "00" shows the tambol
          ' name plus VILLANAME. Any other village shows its number, so "03" becomes "3".
          If aRow("TAMBON") <> "000000" Then
            If aRow("VILLAGE") = "00" Then
              tmpTambol = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(aRow("TAMBON")) & " " & aRow("VILLANAME")
              .SubItems.Add(tmpTambol)
            Else
              tmpTambol = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(aRow("TAMBON")) & " หมู่ " & CInt(aRow("VILLAGE")).ToString("0")
              .SubItems.Add(tmpTambol)
            End If
          Else
            tmpTambol = "นอกเขตฯ"
            .SubItems.Add(tmpTambol)
          End If

          .SubItems.Add(CInt(aRow("TAGET1")).ToString("#,##0"))
          .SubItems.Add(CInt(aRow("NUTRI1")).ToString("#,##0"))
          ' Percentages are taken only when NUTRI1 is above zero. With NUTRI1 45 and TAGET1 60,
          ' coverage is 4500/60 = "75.00". With FOOD1 40, the normal share is 4000/45 = "88.89
          ' (40)".
          If aRow("NUTRI1") > 0 Then
            .SubItems.Add(CDbl((aRow("NUTRI1") * 100) / aRow("TAGET1")).ToString("#0.00"))
            .SubItems.Add(CDbl((aRow("FOOD1") * 100) / aRow("NUTRI1")).ToString("#0.00") & " (" & CInt(aRow("FOOD1")).ToString("#,##0") & ")")
            .SubItems.Add(CDbl((aRow("FOOD2") * 100) / aRow("NUTRI1")).ToString("#0.00") & " (" & CInt(aRow("FOOD2")).ToString("#,##0") & ")")
            .SubItems.Add(CDbl((aRow("FOOD3") * 100) / aRow("NUTRI1")).ToString("#0.00") & " (" & CInt(aRow("FOOD3")).ToString("#,##0") & ")")
          Else
            ' With no one screened, fixed zero texts are added so each line keeps its column count
            ' without dividing by zero.
            .SubItems.Add("0.00")
            .SubItems.Add("0 (0.00)")
            .SubItems.Add("0 (0.00)")
            .SubItems.Add("0 (0.00)")
          End If

          ' Even-indexed lines get a tinted background, so the lines alternate.
          If .Index Mod 2 = 0 Then
            .BackColor = Color.MintCream
          End If
        End With
        ' Running totals feed the totals line and the chart.
        sumTAGET1 = sumTAGET1 + CInt(aRow("TAGET1"))
        sumNUTRI1 = sumNUTRI1 + CInt(aRow("NUTRI1"))
        sumFOOD1 = sumFOOD1 + CInt(aRow("FOOD1"))
        sumFOOD2 = sumFOOD2 + CInt(aRow("FOOD2"))
        sumFOOD3 = sumFOOD3 + CInt(aRow("FOOD3"))
        ' Children not screened are the target count minus the screened count, summed over
        ' villages.
        sumNOSCREEN = sumNOSCREEN + (CInt(aRow("TAGET1")) - CInt(aRow("NUTRI1")))

        ' Heading values are repeated on every report row, because the report takes them from the
        ' rows.
        dRow("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
        dRow("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
        dRow("FIELD3") = tmpTambol

        If rNlevel = "1" Then
          dRow("FIELD4") = "แสดงพัฒนาการของเด็กอายุ 0 - 2 ปี"
        Else
          dRow("FIELD4") = "แสดงพัฒนาการของเด็กอายุ 0 - 5 ปี"
        End If

        ' The raw counts go to the report; the percentages exist only in the list view.
        dRow("FIELD5") = aRow("TAGET1")
        dRow("FIELD6") = aRow("NUTRI1")
        dRow("FIELD7") = aRow("FOOD1")
        dRow("FIELD8") = aRow("FOOD2")
        dRow("FIELD9") = aRow("FOOD3")
        dt.Rows.Add(dRow)
      Next
      ' The table becomes dsRpt2.Tables(0), which cmdPrintReport1 binds.
      dsRpt2.Tables.Add(dt)
      With ListView1.Items.Add("")
        .SubItems.Add("")
        .SubItems.Add("รวม")
        .SubItems.Add(sumTAGET1.ToString("#,##0"))
        .SubItems.Add(sumNUTRI1.ToString("#,##0"))
        ' In VB, "/" on integers yields a Double, so these totals keep their fractions before
        ' formatting to two decimals.
        .SubItems.Add(((sumNUTRI1 * 100) / sumTAGET1).ToString("#0.00"))
        .SubItems.Add(((sumFOOD1 * 100) / sumNUTRI1).ToString("#0.00") & " (" & sumFOOD1.ToString("#,##0") & ")")
        .SubItems.Add(((sumFOOD2 * 100) / sumNUTRI1).ToString("#0.00") & " (" & sumFOOD2.ToString("#,##0") & ")")
        .SubItems.Add(((sumFOOD3 * 100) / sumNUTRI1).ToString("#0.00") & " (" & sumFOOD3.ToString("#,##0") & ")")
        ' This extra cell holds the not-screened count as a share of the screened total.
        .SubItems.Add(((sumNOSCREEN * 100) / sumNUTRI1).ToString("#0.00") & " (" & sumNOSCREEN.ToString("#,##0") & ")")
      End With

      ' Four slices: normal, suspected delay, delayed, and not yet surveyed, each from the summed
      ' counts.
      Dim ChartP As System.Windows.Forms.DataVisualization.Charting.DataPointCollection = Chart2.Series("Series1").Points
      ChartP.AddXY("ปกติ", sumFOOD1)
      ChartP.AddXY("สงสัยว่าช้า", sumFOOD2)
      ChartP.AddXY("ช้ากว่าปกติ", sumFOOD3)
      ChartP.AddXY("ยังไม่สำรวจ", sumNOSCREEN)


    Catch ex As Exception
      ' Any error is shown in a message box and not rethrown; lines added before it stay in the
      ' list.
      MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub
  Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
    ShowDataName()
  End Sub
  ''' <summary>
  ''' Lists individual children for the picker range, optionally limited to one village, according
  ''' to which option button is checked. The result goes through DisplayData2 and the row count is
  ''' shown in Label17.
  ''' </summary>
  Private Sub ShowDataName()
    Windows.Forms.Cursor.Current = Cursors.WaitCursor
    Dim tmpAge As String = ""
    If rNlevel = "1" Then
      tmpAge = "24"
    ElseIf rNlevel = "2" Then
      tmpAge = "60"
    End If

    Dim D_SYSDATE As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
    Dim condi_tambol As String = ""
    Dim condi_tambol2 As String = ""
    Dim condi_nutri As String = ""
    Dim condi_nutri2 As String = ""
    Dim condi_Food As String = ""


    ' With chkVill checked, only the combo's village is listed.
    If chkVill.Checked = True Then
      ' Keys longer than four characters are compared with TAMBON+VILLANAME, and shorter ones with
      ' TAMBON+VILLAGE. Both go through SqlText.
      If cboVillage.SelectedValue.ToString.Length > 4 Then
        condi_tambol = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & SqlText(cboVillage.SelectedValue) & "'"
        condi_tambol2 = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & SqlText(cboVillage.SelectedValue) & "'"
      Else
        condi_tambol = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & SqlText(cboVillage.SelectedValue) & "'"
        condi_tambol2 = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & SqlText(cboVillage.SelectedValue) & "'"
      End If
    Else
      condi_tambol = ""
      condi_tambol2 = ""
    End If

    ' optShow1 and optShow2 select children within the age limit who have a marked record in
    ' range. optShow3 selects children within the limit who have no in-range nutrition record.
    If optShow1.Checked = True Then
      condi_nutri = " "
      condi_nutri2 = "  AND (period_diff(date_format(" & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(0, 4) - 543 & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(4, 4) & ", '%Y%m'), date_format(BIRTH, '%Y%m')) <= " & tmpAge & "  AND (DATE_SERV >= " & CDate(DateTimePicker1.Value).ToString("yyyyMMdd").Substring(0, 4) - 543 & CDate(DateTimePicker1.Value).ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(0, 4) - 543 & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(4, 4) & ") AND REMARK = '1' )) "

    ElseIf optShow2.Checked = True Then
      condi_nutri = " "
      condi_nutri2 = " AND period_diff(date_format(" & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(0, 4) - 543 & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(4, 4) & ", '%Y%m'), date_format(BIRTH, '%Y%m')) <= " & tmpAge & " AND (DATE_SERV >= " & CDate(DateTimePicker1.Value).ToString("yyyyMMdd").Substring(0, 4) - 543 & CDate(DateTimePicker1.Value).ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(0, 4) - 543 & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(4, 4) & ") AND REMARK = '1' "
    ElseIf optShow3.Checked = True Then
      condi_nutri = " "
      ' A child counts as unscreened if no m_nutrition row with STATUS_AF other than '8' falls in
      ' range, or if the LEFT JOIN found no record at all.
      condi_nutri2 = " AND period_diff(date_format(" & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(0, 4) - 543 & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(4, 4) & ", '%Y%m'), date_format(BIRTH, '%Y%m')) <= " & tmpAge & " AND (A.PID NOT IN(SELECT PID FROM m_nutrition WHERE DATE_SERV >= " & CDate(DateTimePicker1.Value).ToString("yyyyMMdd").Substring(0, 4) - 543 & CDate(DateTimePicker1.Value).ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(0, 4) - 543 & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(4, 4) & " AND STATUS_AF <> '8') OR DATE_SERV IS NULL)"
    End If

    ' Grouping by A.PID returns one line per child even when the join yields several nutrition
    ' rows.
    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,C.VILLANAME,B.ROWID,HN,A.CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,NUTRITIONPLACE,WEIGHT,HEIGHT,HEADCIRCUM,PROVIDER,C.HOUSE,C.VILLAGE,NLEVEL,NLEVEL_2,NLEVEL_3,CHILDDEVELOP,AGEMONTH", _
                                      "m_person A LEFT JOIN m_nutrition B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID)", _
                                      "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0'))  AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')  " & condi_nutri2 & condi_nutri & condi_tambol & "  " & _
                                      " GROUP BY A.PID,A.HOSPCODE,C.TAMBON,C.VILLAGE ORDER BY FOOD,C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
    ' The label shows the count with thousands separators; an empty result clears the list and
    ' disables the list print.
    If ds.Tables(0).Rows.Count > 0 Then
      DisplayData2(ds)
      Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
      cmdPrintReport2.Enabled = True
    Else
      ListView2.Items.Clear()
      Label17.Text = "จำนวน 0 รายการ"
      cmdPrintReport2.Enabled = False
    End If

    Windows.Forms.Cursor.Current = Cursors.Default
  End Sub
  ''' <summary>
  ''' Fills ListView2 with one line per child and builds the report table stored in dsRpt. Missing
  ''' values show as "-", empty text or a marker string.
  ''' </summary>
  Private Sub DisplayData2(ByVal ds As DataSet)
    Dim aryTmp() As String = Nothing
    Dim i As Integer
    Dim dataColumn1 As DataColumn, dataColumn2 As DataColumn, dataColumn3 As DataColumn, dataColumn4 As DataColumn, dataColumn5 As DataColumn, dataColumn6 As DataColumn, dataColumn7 As DataColumn,
        dataColumn8 As DataColumn, dataColumn9 As DataColumn, dataColumn10 As DataColumn, dataColumn11 As DataColumn, dataColumn12 As DataColumn, dataColumn13 As DataColumn, dataColumn14 As DataColumn
    Dim aRow As DataRow, dRow As DataRow
    Dim lvItem As ListViewItem
    Dim dt As DataTable, tmpNcardScreen As String = "", tmpMonthScrdate As String = "", tmpCID As String = "", tmpStatusInOut As String = "", tmpAddress1 As String = "", tmpAddress2 As String = "", tmpFood As String = ""
    Dim tmpNLEVEL_2 As String = "", tmpNLEVEL_3 As String = ""
    Dim tmpMonth As String = ""
    Dim pttDOBTH As String = "", pttName As String = "", pttMonth As String = "", pttrVISITDATE As String = ""

    dt = New DataTable
    dt.Clear()
    'FIELD1 = หน่วยบริการ
    'FIELD3 = แสดงพัฒนาการ
    dataColumn1 = New DataColumn("FIELD1", System.Type.GetType("System.String"))
    dataColumn8 = New DataColumn("FIELD2", System.Type.GetType("System.String"))
    dataColumn9 = New DataColumn("FIELD3", System.Type.GetType("System.String"))
    dataColumn10 = New DataColumn("FIELD4", System.Type.GetType("System.String"))
    dataColumn11 = New DataColumn("FIELD5", System.Type.GetType("System.String"))
    dataColumn12 = New DataColumn("FIELD6", System.Type.GetType("System.String"))
    dataColumn13 = New DataColumn("FIELD7", System.Type.GetType("System.String"))
    dataColumn14 = New DataColumn("FIELD8", System.Type.GetType("System.String"))
    dataColumn2 = New DataColumn("FIELD9", System.Type.GetType("System.String"))
    dataColumn3 = New DataColumn("FIELD10", System.Type.GetType("System.String"))
    dataColumn4 = New DataColumn("FIELD11", System.Type.GetType("System.String"))
    dataColumn5 = New DataColumn("FIELD12", System.Type.GetType("System.String"))
    dataColumn6 = New DataColumn("FIELD13", System.Type.GetType("System.String"))
    dataColumn7 = New DataColumn("FIELD14", System.Type.GetType("System.String"))
    dt.Columns.Add(dataColumn1)
    dt.Columns.Add(dataColumn8)
    dt.Columns.Add(dataColumn9)
    dt.Columns.Add(dataColumn10)
    dt.Columns.Add(dataColumn11)
    dt.Columns.Add(dataColumn12)
    dt.Columns.Add(dataColumn13)
    dt.Columns.Add(dataColumn14)
    dt.Columns.Add(dataColumn2)
    dt.Columns.Add(dataColumn3)
    dt.Columns.Add(dataColumn4)
    dt.Columns.Add(dataColumn5)
    dt.Columns.Add(dataColumn6)
    dt.Columns.Add(dataColumn7)

    tmpFood = ""
    tmpNcardScreen = ""
    tmpMonthScrdate = ""
    tmpAddress1 = ""
    tmpAddress2 = ""
    tmpStatusInOut = ""
    Try
      ListView2.Items.Clear()
      ' BeginUpdate stops the list from redrawing until EndUpdate, so a long list fills without
      ' repainting each line.
      ListView2.BeginUpdate()
      For i = 0 To ds.Tables(0).Rows.Count - 1

        aRow = ds.Tables(0).Rows(i)
        ' dsRpt is emptied on each pass; the finished table is attached after the loop.
        dsRpt.Tables.Clear()
        dRow = dt.NewRow

        ' A NULL ROWID means the LEFT JOIN found no nutrition record. Such lines are coloured pink
        ' further down.
        If Not IsDBNull(aRow("ROWID")) Then
          lvItem = ListView2.Items.Add(aRow("ROWID"))
        Else
          lvItem = ListView2.Items.Add("")
        End If

        With lvItem
          If Not IsDBNull(aRow("PID")) Then
            .SubItems.Add(aRow("PID"))
          Else
            .SubItems.Add("-")
          End If
          If Not IsDBNull(aRow("HN")) Then
            .SubItems.Add(aRow("HN"))
          Else
            .SubItems.Add("-")
          End If
          ' If Decode throws, the cell shows an error text and the report CID is left blank
          ' instead of stopping the loop.
          If Not IsDBNull(aRow("CID")) Then
            Try
              .SubItems.Add(Decode(aRow("CID")))
              tmpCID = Decode(aRow("CID"))
            Catch ex As Exception
              .SubItems.Add("ข้อมูลผิดพลาด")
              tmpCID = ""
            End Try
          Else
            .SubItems.Add("-")
          End If
          If Not IsDBNull(aRow("PRENAME")) Then
            pttName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(aRow("PRENAME"))
          End If

          ' Name and surname are decoded together, so a failure in either one replaces the whole
          ' name.
          Try
            .SubItems.Add(pttName & Decode(aRow("NAME")) & " " & Decode(aRow("LNAME")))
            tmpNcardScreen = pttName & Decode(aRow("NAME")) & " " & Decode(aRow("LNAME"))
          Catch ex As Exception
            .SubItems.Add("ข้อมูลผิดพลาด")
            tmpNcardScreen = ""
          End Try


          If IsDBNull(aRow("BIRTH")) Then
            .SubItems.Add("")
          Else
            ' BIRTH is yyyyMMdd with the 543-year shift added before parsing, as for the other
            ' stored dates.
            pttDOBTH = aRow("BIRTH").ToString.Substring(0, 4) + 543 & aRow("BIRTH").ToString.Substring(4, 4)
            Dim dDate As DateTime = DateTime.ParseExact(pttDOBTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
            If CheckDate(dDate.ToString("dd/MM/yyyy")) Then
              Dim lCurrentDOB As DateTime = DateTime.ParseExact(pttDOBTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
              Dim years As Integer = 0
              Dim months As Integer = 0
              Dim Days As Integer = 0
              Dim myAge As String = Nothing

              'Check DOB
              If lCurrentDOB < DateTime.Now Then
                ' The age comes from converting the span into a DateTime counted from year 1. A
                ' 400-day span lands in year 2, month 2, day 5, giving 1 year, 1 month and 4 days.
                Dim datedif As TimeSpan = DateTime.Now - lCurrentDOB
                With New DateTime(datedif.Ticks)
                  years = .Year - 1
                  months = .Month - 1
                  Days = .Day - 1
                  myAge = years.ToString & " ปี " & months.ToString & " เดือน " & Days.ToString & " วัน "
                  tmpMonth = years.ToString
                End With
              Else
                ' A birth date that is not in the past gets a marker text in place of an age.
                myAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                tmpMonth = "วันเดือนปีเกิดไม่ถูกต้อง"
              End If

              .SubItems.Add(DateTime.ParseExact(pttDOBTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
              .SubItems.Add(myAge)
            Else
              .SubItems.Add("")
              .SubItems.Add("")
            End If
          End If

          ' Village "00" uses VILLANAME in place of the village number, as in the summary.
          If Not IsDBNull(aRow("HOUSE")) Then
            If aRow("VILLAGE") = "00" Then
              .SubItems.Add(aRow("HOUSE") & " " & aRow("VILLANAME"))
              tmpAddress1 = aRow("HOUSE") & " หมู่ " & aRow("VILLANAME")
            Else
              .SubItems.Add(aRow("HOUSE") & " หมู่ " & CInt(aRow("VILLAGE")).ToString("0"))
              tmpAddress1 = aRow("HOUSE") & " หมู่ " & CInt(aRow("VILLAGE")).ToString("0")
            End If
          Else
            .SubItems.Add("ไม่บันทึก")
            tmpAddress1 = ""
          End If

          ' The raw DATE_SERV goes into the hidden column and the shifted, formatted date into the
          ' visible one.
          If Not IsDBNull(aRow("DATE_SERV")) Then
            .SubItems.Add(aRow("DATE_SERV"))
            .SubItems.Add(DateTime.ParseExact((aRow("DATE_SERV").ToString.Substring(0, 4) + 543) & aRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
            tmpMonthScrdate = (DateTime.ParseExact((aRow("DATE_SERV").ToString.Substring(0, 4) + 543) & aRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))

          Else
            .SubItems.Add("")
            .SubItems.Add("")
          End If

          ' Codes '1', '2' and '3' map to normal, suspected delay and delayed; any other value or
          ' NULL leaves the cell blank.
          If Not IsDBNull(aRow("CHILDDEVELOP")) Then
            Select Case aRow("CHILDDEVELOP")
              Case "3"
                tmpStatusInOut = "ช้ากว่าปกติ"
              Case "2"
                tmpStatusInOut = "สงสัยว่าช้า"
              Case "1"
                tmpStatusInOut = "ปกติ"
              Case Else
                tmpStatusInOut = ""

            End Select

          Else
            tmpStatusInOut = ""
          End If
          .SubItems.Add(tmpStatusInOut)
          ' The pink for a missing nutrition record is set after the alternating tint, so it
          ' overrides it.
          If .Index Mod 2 = 0 Then
            .BackColor = Color.MintCream
          End If
          If IsDBNull(aRow("ROWID")) Then
            .BackColor = Color.LightPink
          End If
        End With
        ' FIELD1 joins the service unit name and the processing range on two lines; the range
        ' comes from Label4 and Label5.
        dRow("FIELD1") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine & _
            "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
        dRow("FIELD2") = aRow("HN")
        dRow("FIELD4") = tmpNcardScreen
        dRow("FIELD5") = tmpCID
        dRow("FIELD6") = aRow("PID")
        ' AGEMONTH is the value NUTRI last stored, so it reflects the end date of the last
        ' processing run.
        dRow("FIELD7") = aRow("AGEMONTH")
        dRow("FIELD8") = tmpAddress1
        dRow("FIELD9") = tmpMonthScrdate
        dRow("FIELD10") = tmpStatusInOut
        If rNlevel = "1" Then
          dRow("FIELD3") = "แสดงพัฒนาการของเด็กอายุ 0 - 2 ปี"
        Else
          dRow("FIELD3") = "แสดงพัฒนาการของเด็กอายุ 0 - 5 ปี"
        End If
        dt.Rows.Add(dRow)
      Next
      ListView2.EndUpdate()
      dsRpt.Tables.Add(dt)

    Catch ex As Exception
      MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub
  ''' <summary>
  ''' Shows the village summary report from dsRpt2. The button is enabled only after DisplayData has
  ''' run, which is what puts that table in place.
  ''' </summary>
  Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
    Dim frm As New frmReportView
    Dim param As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
    frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptChildDevelop.rdlc"
    frm.ReportViewer1.LocalReport.DataSources.Clear()
    ' The name must match the dataset name inside the RDLC file, or the viewer finds no data for
    ' the report.
    CurrentReportDataSource.Name = "DataSet20F"
    CurrentReportDataSource.value = dsRpt2.Tables(0)
    frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
    ' When strForTest is "1", the viewer is configured but not shown.
    If ClsLicense.strForTest = "1" Then
    Else
      frm.ShowDialog()
    End If
  End Sub
  ''' <summary>
  ''' Same as the summary print, but uses the per-child report file and dsRpt from DisplayData2.
  ''' </summary>
  Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
    Dim frm As New frmReportView
    Dim param As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
    frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptChildDevelopName.rdlc"
    frm.ReportViewer1.LocalReport.DataSources.Clear()
    CurrentReportDataSource.Name = "DataSet20F"
    CurrentReportDataSource.value = dsRpt.Tables(0)
    frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
    If ClsLicense.strForTest = "1" Then
    Else
      frm.ShowDialog()
    End If
  End Sub
  ''' <summary>
  ''' Converts the value to a string, turning Nothing into "", then doubles backslashes and single
  ''' quotes so the text fits inside a MySQL quoted literal. For example, a'b becomes a''b.
  ''' </summary>
  Private Function SqlText(ByVal value As Object) As String
    Return Convert.ToString(value).Replace("\", "\\").Replace("'", "''")
  End Function

End Class
