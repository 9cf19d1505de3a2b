' Builds an influenza vaccination summary per village and a per-person list from the vaccination
' records, shows both in list views and passes them to local RDLC reports. Process runs ShowData1,
' which queries counts grouped by village and hands them to DisplayData; that fills ListView1, the
' summary report table in dsRpt2, and the village combo box that ShowData2 later filters on. Show
' runs ShowData2, which queries one row per person and hands it to DisplayData2 to fill ListView2
' and dsRpt. Each print button stays disabled until its query returns rows, then binds dsRpt2 or
' dsRpt to a report viewer. Run Process first, because its date labels and village list are also
' used by the person list and its report header.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Globalization

Public Class frmRptFlu
  ''' <summary>
  ''' Summary result of ShowData1. Its table is also the data source of cboVillage. ShowData2
  ''' declares its own local ds instead of using this one.
  ''' </summary>
  Dim ds As DataSet
  ''' <summary>
  ''' Report table for the per-person list. DisplayData2 replaces it and cmdPrintReport2_Click reads
  ''' Tables(0).
  ''' </summary>
  Dim dsRpt As New DataSet
  ''' <summary>
  ''' Report table for the village summary. DisplayData replaces it and cmdPrintReport1_Click reads
  ''' Tables(0).
  ''' </summary>
  Dim dsRpt2 As New DataSet
  ''' <summary>
  ''' Declared as Object, so the Name and value assignments in the print handlers are late-bound.
  ''' Both print buttons reuse this one instance, renaming and rebinding it each time.
  ''' </summary>
  Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource()
  Dim tmpUpdate As String = ""
  Dim tmpDate2 As String = ""
  ''' <summary>
  ''' Gregorian yyyyMMdd date bounds, compared as strings against A.DATE_SERV. Both ShowData1 and
  ''' ShowData2 recompute them from the two pickers.
  ''' </summary>
  Dim tmpDate1 As String = ""
  '*************************************************************************
  '* Subroutine Name       :   frmRptFlu_Load
  '* Purpose               :   Load form
  '*************************************************************************
  Private Sub frmRptFlu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    ' The date-range labels stay empty until ShowData1 runs. Both report headers copy their text.
    Label4.Text = ""
    Label5.Text = ""

    ' Printing starts disabled because the handlers read Tables(0) of dsRpt2 and dsRpt, which
    ' exist only after a display routine has run.
    cmdPrintReport1.Enabled = False
    cmdPrintReport2.Enabled = False

    With ListView1
      ' Width 0 hides the tambon+village code. It stays as each item's text, while the visible
      ' columns are sub-items.
      .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
      .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
      ' The four group columns come first, then the remainder and the total, in the order
      ' DisplayData adds sub-items.
      .Columns.Add("เด็ก 6 เดือน-2 ปี", 120, HorizontalAlignment.Right)
      .Columns.Add("เบาหวาน", 120, HorizontalAlignment.Right)
      .Columns.Add("หอบหืด", 120, HorizontalAlignment.Right)
      .Columns.Add("65 ปีขึ้นไป", 120, HorizontalAlignment.Right)
      .Columns.Add("อื่นๆ", 120, HorizontalAlignment.Right)
      .Columns.Add("รวม", 120, HorizontalAlignment.Right)
    End With
    ListView1.View = View.Details
    ListView1.GridLines = True

    With ListView2
      ' Column order must match the order in which DisplayData2 adds sub-items.
      .Columns.Add("PID", 100, HorizontalAlignment.Center)
      .Columns.Add("HN", 100, HorizontalAlignment.Center)
      .Columns.Add("CID", 120, HorizontalAlignment.Center)
      .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
      .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
      .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
      .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
      .Columns.Add("วันที่ได้รับ", 150, HorizontalAlignment.Center)
      .Columns.Add("วัคซีน", 100, HorizontalAlignment.Center)
    End With
    ListView2.View = View.Details
    ListView2.GridLines = True

  End Sub
  '*************************************************************************
  '* Subroutine Name       :   cmdProcess_Click
  '* Purpose               :   ประมวลผลข้อมูลวัคซีนไข้หวัดใหญ่
  '*************************************************************************
  Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click

    Cursor.Current = Cursors.WaitCursor

    ShowData1()

    Cursor.Current = Cursors.Default

  End Sub
  '*************************************************************************
  '* Subroutine Name       :   ShowData1
  '* Purpose               :   ประมวลผลวัคซีน
  '*************************************************************************
  Private Sub ShowData1()
    Dim dcommand As String = ""

    ' A new summary clears the person list, so it never shows people from an earlier run next to
    ' new counts.
    ListView2.Items.Clear()
    ' These labels use the current culture's format. They are also copied into every report row's
    ' header text.
    Label4.Text = DateTimePicker1.Value.ToString("d MMM yyyy")
    Label5.Text = DateTimePicker2.Value.ToString("d MMM yyyy")

    ' This assumes the picker's culture formats years in the Buddhist era, 543 ahead of the
    ' Gregorian years stored in the database. For example, 15 Jan 2567 gives "25670115", which
    ' becomes 2567-543 = 2024 followed by "0115", so "20240115".
    tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
    tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

    Dim tmpType As String = ""
    ' When CheckBox2 is checked, there is no place filter. Otherwise only records whose HOSPCODE
    ' equals VACCINEPLACE are counted.
    If CheckBox2.Checked = True Then
      tmpType = "  "
    Else
      tmpType = " AND A.HOSPCODE = A.VACCINEPLACE"
    End If

    ' Each result row is one tambon/village group. COUNT DISTINCT on A.PID keeps the LEFT JOIN to
    ' m_chronic from counting a person once per chronic row. COUNT1 takes ages 6–24 months at the
    ' service date. COUNT2 takes ages over 24 months with a matching E1% row. COUNT3 takes ages
    ' over 24 months with a J% row but no E1% row. COUNT4 takes 780 months (65 years) or more with
    ' neither kind of row. The four groups are disjoint, so M_COUNT minus their sum is never
    ' negative.
    ds = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(REPLACE(CONCAT('ต.',IFNULL(E.TAMBOL_NAME,'นอกเขตฯ'),' ม.', C.VILLAGE),'ต.นอกเขตฯ ม.00','นอกเขตฯ'),'นอกเขตฯ') AS VILLNAME," & _
                                              "IFNULL(CONCAT(C.TAMBON,C.VILLAGE),'0000') AS TV," & _
                                              "COUNT(DISTINCT(A.PID)) AS m_COUNT, " & _
                                              " COUNT(DISTINCT(CASE WHEN (TIMESTAMPDIFF(MONTH, DATE_FORMAT(BIRTH,'%Y-%m-%d'),DATE_FORMAT(A.DATE_SERV,'%Y-%m-%d')) >= 6 AND TIMESTAMPDIFF(MONTH, DATE_FORMAT(BIRTH,'%Y-%m-%d'),DATE_FORMAT(A.DATE_SERV,'%Y-%m-%d')) <= 24) THEN A.PID END)) AS COUNT1," & _
                                              " COUNT(DISTINCT(CASE WHEN (TIMESTAMPDIFF(MONTH, DATE_FORMAT(BIRTH,'%Y-%m-%d'),DATE_FORMAT(A.DATE_SERV,'%Y-%m-%d')) > 24) AND D.CHRONIC LIKE 'E1%' AND D.TYPEDISCH = '03' THEN A.PID END)) AS COUNT2," & _
                                              " COUNT(DISTINCT(CASE WHEN (TIMESTAMPDIFF(MONTH, DATE_FORMAT(BIRTH,'%Y-%m-%d'),DATE_FORMAT(A.DATE_SERV,'%Y-%m-%d')) > 24) AND D.CHRONIC LIKE 'J%'  AND D.TYPEDISCH = '03' AND (A.PID) NOT IN(SELECT PID FROM m_chronic WHERE CHRONIC LIKE 'E1%' AND TYPEDISCH = '03' ) THEN A.PID END)) AS COUNT3," & _
                                              " COUNT(DISTINCT(CASE WHEN (TIMESTAMPDIFF(MONTH, DATE_FORMAT(BIRTH,'%Y-%m-%d'),DATE_FORMAT(A.DATE_SERV,'%Y-%m-%d')) >= 780) AND (A.PID) NOT IN(SELECT PID FROM m_chronic WHERE (CHRONIC LIKE 'E1%' OR CHRONIC LIKE 'J%') AND TYPEDISCH = '03') THEN A.PID END)) AS COUNT4", _
                                              "m_epi A JOIN m_person B ON(A.PID = B.PID)" & _
                                              " LEFT JOIN m_home C ON(B.HID = C.HID)" & _
                                              " LEFT JOIN m_chronic D ON(A.PID = D.PID)" & _
                                              " LEFT JOIN l_cat E ON(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) = CONCAT(E.PROVINCE_ID,AMPHUR_ID,TAMBOL_ID)) ", _
                                               " WHERE DISCHARGE = '9' " & _
                                               " AND (A.DATE_SERV >= '" & tmpDate1 & "' AND A.DATE_SERV <= '" & tmpDate2 & "') " & _
                                               " AND VACCINETYPE = '815' " & tmpType & _
                                               "  AND A.STATUS_AF <> '8' " & _
                                               " GROUP BY C.VILLAGE,C.TAMBON ")

    ' Only when rows come back does the summary show and printing become possible. Otherwise the
    ' list and combo are emptied, so groups from an earlier range can be neither printed nor
    ' filtered on.
    If ds.Tables(0).Rows.Count > 0 Then
      DisplayData(ds)
      cmdPrintReport1.Enabled = True
      ' Combo Box แสดงหมู่บ้าน
      cboVillage.DataSource = Nothing              ' โหลด ComboBox  หมู่บ้าน
      ' VILLNAME is the visible label; it falls back to the out-of-area text when the tambon name
      ' or village is missing. TV is the value, tambon code plus village, or '0000' when there is
      ' no home. ShowData2 compares it with CONCAT(C.TAMBON,C.VILLAGE).
      With cboVillage
        .DataSource = ds.Tables(0)
        .DisplayMember = "VILLNAME"
        .ValueMember = "TV"
        ' Selecting the first group makes SelectedValue usable before ShowData2 reads it.
        .SelectedIndex = 0
      End With
    Else
      cboVillage.DataSource = Nothing
      ListView1.Items.Clear()
      cmdPrintReport1.Enabled = False
    End If

  End Sub
  '*************************************************************************
  '* Subroutine Name       :   DisplayData
  '* Purpose               :   แสดงข้อมูลการบันทึกวัคซีน
  '*************************************************************************
  Private Sub DisplayData(ByVal ds As DataSet)
    ' Turns each summary row into a ListView1 item and a report row in a fresh DataTable, then
    ' adds a totals item. The table ends up as dsRpt2.Tables(0) for rptEPIFlu.rdlc.
    Dim DR As DataRow
    Dim TMPstr() As String = Nothing

    Dim hnfield As DataColumn
    Dim namefield As DataColumn
    Dim lnamefield As DataColumn
    Dim ptyprname As DataColumn
    Dim addressfield As DataColumn
    Dim cidfield As DataColumn
    Dim sexfield As DataColumn
    Dim birthfield As DataColumn
    Dim chroniccfield As DataColumn
    Dim datefield As DataColumn
    Dim pidfield As DataColumn


    ' Column names FIELD1…FIELD11 are what the report reads. This routine fills FIELD1, FIELD2,
    ' FIELD4 and FIELD6–FIELD11; the rest stay null.
    Dim DT As New DataTable
    Dim DTrow As DataRow
    Dim ListViewItem As ListViewItem
    Dim T_COUNT1 As Integer = 0
    Dim T_COUNT2 As Integer = 0
    Dim T_COUNT3 As Integer = 0
    Dim T_COUNT4 As Integer = 0
    Dim T_COUNT5 As Integer = 0
    Dim T_COUNT51 As Integer = 0
    Dim T_COUNT52 As Integer = 0
    Dim T_COUNT53 As Integer = 0
    Dim tmpMooN As String = ""

    DT.Clear()

    pidfield = New DataColumn("FIELD1", Type.GetType("System.String"))
    namefield = New DataColumn("FIELD2", Type.GetType("System.String"))
    lnamefield = New DataColumn("FIELD3", Type.GetType("System.String"))
    ptyprname = New DataColumn("FIELD4", Type.GetType("System.String"))
    cidfield = New DataColumn("FEILD5", Type.GetType("System.String"))
    sexfield = New DataColumn("FIELD6", Type.GetType("System.String"))
    birthfield = New DataColumn("FIELD7", Type.GetType("System.String"))
    chroniccfield = New DataColumn("FIELD8", Type.GetType("System.String"))
    datefield = New DataColumn("FIELD9", Type.GetType("System.String"))
    addressfield = New DataColumn("FIELD10", Type.GetType("System.String"))
    hnfield = New DataColumn("FIELD11", Type.GetType("System.String"))

    DT.Columns.Add(pidfield)
    DT.Columns.Add(namefield)
    DT.Columns.Add(lnamefield)
    DT.Columns.Add(ptyprname)
    DT.Columns.Add(cidfield)
    DT.Columns.Add(sexfield)
    DT.Columns.Add(birthfield)
    DT.Columns.Add(chroniccfield)
    DT.Columns.Add(datefield)
    DT.Columns.Add(addressfield)
    DT.Columns.Add(hnfield)

    Try
      ListView1.Items.Clear()
      Dim i As Integer

      For i = 0 To ds.Tables(0).Rows.Count - 1
        DR = ds.Tables(0).Rows(i)
        ' DisplayData runs only when there is at least one row, so this clear always happens
        ' before the new table is added after the loop. As a result, Tables(0) is always this
        ' call's table.
        dsRpt2.Tables.Clear()
        DTrow = DT.NewRow

        ' The item text is the hidden TV code; VILLNAME is the first visible column.
        ListViewItem = ListView1.Items.Add(DR("TV"))
        ListViewItem.SubItems.Add(DR("VILLNAME"))

        tmpMooN = DR("VILLNAME")

        ListViewItem.SubItems.Add(CInt(DR("COUNT1")).ToString("#,##0"))
        ListViewItem.SubItems.Add(CInt(DR("COUNT2")).ToString("#,##0"))
        ListViewItem.SubItems.Add(CInt(DR("COUNT3")).ToString("#,##0"))
        ListViewItem.SubItems.Add(CInt(DR("COUNT4")).ToString("#,##0"))
        ' The remainder is M_COUNT minus the four groups. For example, M_COUNT 12 with counts 3,
        ' 2, 1, 4 gives 2. It holds people such as those under 6 months, or those aged 25–779
        ' months without those chronic rows.
        ListViewItem.SubItems.Add((CInt(DR("M_COUNT")) - (CInt(DR("COUNT1")) + CInt(DR("COUNT2")) + CInt(DR("COUNT3")) + CInt(DR("COUNT4")))).ToString("#,##0"))
        ListViewItem.SubItems.Add(CInt(DR("M_COUNT")).ToString("#,##0"))

        ' Even-indexed items get a light background for striping.
        If ListViewItem.Index Mod 2 = 0 Then
          ListViewItem.BackColor = Color.MintCream
        End If

        ' T_COUNT1 sums the totals, and T_COUNT2–T_COUNT5 sum the four groups. The numbering is
        ' shifted by one against COUNT1–COUNT4.
        T_COUNT1 += CInt(DR("M_COUNT"))
        T_COUNT2 += CInt(DR("COUNT1"))
        T_COUNT3 += CInt(DR("COUNT2"))
        T_COUNT4 += CInt(DR("COUNT3"))
        T_COUNT5 += CInt(DR("COUNT4"))
        ' This is recomputed on every pass from the running sums. After the last row it equals the
        ' sum of all per-row remainders.
        T_COUNT51 = (T_COUNT1 - (T_COUNT2 + T_COUNT3 + T_COUNT4 + T_COUNT5))


        ' The header is repeated in every report row, so the report can take it from any row. The
        ' hospital name for vHcode is looked up on each pass, and its "รพ.สต." abbreviation is
        ' replaced by the full form.
        DTrow("FIELD2") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "แสดงข้อมูลประมวลผล ตั้งแต่วันที่ " & Label4.Text & "  ถึงวันที่ " & Label5.Text

        DTrow("FIELD1") = "รายงานผลการดำเนินงานวัคซีนไข้หวัดใหญ่"
        DTrow("FIELD4") = tmpMooN
        ' The integer counts go into string-typed columns, and DataRow converts them on
        ' assignment.
        DTrow("FIELD6") = CInt(DR("COUNT1"))
        DTrow("FIELD7") = CInt(DR("COUNT2"))
        DTrow("FIELD8") = CInt(DR("COUNT3"))
        DTrow("FIELD9") = CInt(DR("COUNT4"))
        DTrow("FIELD10") = (CInt(DR("M_COUNT")) - (CInt(DR("COUNT1")) + CInt(DR("COUNT2")) + CInt(DR("COUNT3")) + CInt(DR("COUNT4"))))
        DTrow("FIELD11") = CInt(DR("M_COUNT"))

        DT.Rows.Add(DTrow)

      Next

      ' The table is added once, after all rows are built. Each call creates a new DT, so it never
      ' already belongs to another DataSet.
      dsRpt2.Tables.Add(DT)

      ' The totals line is added to ListView1 only. The report table gets no totals row.
      ListViewItem = ListView1.Items.Add("")
      ListViewItem.SubItems.Add("รวม")
      ListViewItem.SubItems.Add(T_COUNT2.ToString("#,##0"))
      ListViewItem.SubItems.Add(T_COUNT3.ToString("#,##0"))
      ListViewItem.SubItems.Add(T_COUNT4.ToString("#,##0"))
      ListViewItem.SubItems.Add(T_COUNT5.ToString("#,##0"))
      ListViewItem.SubItems.Add(T_COUNT51.ToString("#,##0"))
      ListViewItem.SubItems.Add(T_COUNT1.ToString("#,##0"))


    Catch ex As Exception
      ' An exception stops the loop and leaves any items already added in the list.
      MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try

  End Sub
  '*************************************************************************
  '* Subroutine Name       :   ShowData2
  '* Purpose               :   แสดงรายชื่อทั้งหมด
  '*************************************************************************
  Private Sub ShowData2()
    Cursor.Current = Cursors.WaitCursor

    ' The bounds are recomputed from the pickers here, so the list follows the current dates. The
    ' report header still uses Label4 and Label5 from the last Process run.
    tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
    tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
    Dim ds As DataSet
    Dim tmpdDate As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
    Dim mHOSPCODE As String = ""
    Dim mVillage As String = ""
    Dim tmpType As String = ""
    Dim mCon2 As String = ""
    Dim mItem As String


    ' The village filter compares with the combo's TV value. Backslashes and single quotes are
    ' doubled so the value stays inside the MySQL string literal.
    If chkVill.Checked = True Then
      mHOSPCODE = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & Convert.ToString(cboVillage.SelectedValue).Replace("\", "\\").Replace("'", "''") & "'"
      mVillage = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & Convert.ToString(cboVillage.SelectedValue).Replace("\", "\\").Replace("'", "''") & "'"
    End If

    mItem = ""
    ' This is the same place filter as in ShowData1, driven by CheckBox2.
    If CheckBox2.Checked = True Then
      mItem = "  "
    Else
      mItem = " AND A.HOSPCODE = A.VACCINEPLACE"
    End If


    ' CheckBox1 turns on a group filter. cboVaccine indexes 0–3 repeat the COUNT1–COUNT4
    ' conditions of the summary query, so each lists the people behind that count.
    If CheckBox1.Checked = False Then
      mCon2 = " "
    Else
      If cboVaccine.SelectedIndex = 0 Then
        mCon2 = " AND (TIMESTAMPDIFF(MONTH, DATE_FORMAT(BIRTH,'%Y-%m-%d'),DATE_FORMAT(A.DATE_SERV,'%Y-%m-%d')) >= 6 AND TIMESTAMPDIFF(MONTH, DATE_FORMAT(BIRTH,'%Y-%m-%d'),DATE_FORMAT(A.DATE_SERV,'%Y-%m-%d')) <= 24) "
      ElseIf cboVaccine.SelectedIndex = 1 Then
        mCon2 = " AND (TIMESTAMPDIFF(MONTH, DATE_FORMAT(BIRTH,'%Y-%m-%d'),DATE_FORMAT(A.DATE_SERV,'%Y-%m-%d')) > 24) AND D.CHRONIC LIKE 'E1%' AND D.TYPEDISCH = '03'  "
      ElseIf cboVaccine.SelectedIndex = 2 Then
        mCon2 = " AND (TIMESTAMPDIFF(MONTH, DATE_FORMAT(BIRTH,'%Y-%m-%d'),DATE_FORMAT(A.DATE_SERV,'%Y-%m-%d')) > 24) AND D.CHRONIC LIKE 'J%'  AND (A.PID) NOT IN(SELECT PID FROM m_chronic WHERE CHRONIC LIKE 'E1%' AND TYPEDISCH = '03' ) AND D.TYPEDISCH = '03' "
      ElseIf cboVaccine.SelectedIndex = 3 Then
        mCon2 = " AND (TIMESTAMPDIFF(MONTH, DATE_FORMAT(BIRTH,'%Y-%m-%d'),DATE_FORMAT(A.DATE_SERV,'%Y-%m-%d')) >= 780) AND (A.PID) NOT IN(SELECT PID FROM m_chronic WHERE (CHRONIC LIKE 'E1%' OR CHRONIC LIKE 'J%') AND TYPEDISCH = '03')"
      ElseIf cboVaccine.SelectedIndex = 4 Then ' ผู้ป่วยอื่นๆ
        mCon2 = " AND (TIMESTAMPDIFF(MONTH, DATE_FORMAT(BIRTH,'%Y-%m-%d'),DATE_FORMAT(A.DATE_SERV,'%Y-%m-%d')) >24 AND TIMESTAMPDIFF(MONTH, DATE_FORMAT(BIRTH,'%Y-%m-%d'),DATE_FORMAT(A.DATE_SERV,'%Y-%m-%d')) < 780) " & _
                " AND (A.PID) NOT IN(SELECT PID FROM m_chronic WHERE (CHRONIC LIKE 'E1%' OR CHRONIC LIKE 'J%') AND TYPEDISCH = '03') "

      End If
    End If


    ' GROUP BY A.PID gives one row per person despite the chronic join. C.HOUSE+0 makes MySQL sort
    ' house numbers numerically, so 9 comes before 10. IFNULL turns a missing DATE_SERV into ''
    ' for DisplayData2's check.
    ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,HN,B.CID,PRENAME,NAME,LNAME,BIRTH,IFNULL(DATE_SERV,'') AS DATE_SERV,VACCINETYPE,C.HOUSE,C.VILLAGE", _
                                              "m_epi A JOIN m_person B ON(A.PID = B.PID) " & _
                       "LEFT JOIN m_home C ON(B.HID = C.HID) " & _
                       "LEFT JOIN m_chronic D ON(A.PID = D.PID) " & _
                       "LEFT JOIN l_cat E ON(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) = CONCAT(E.PROVINCE_ID,AMPHUR_ID,TAMBOL_ID))", _
                       "WHERE DISCHARGE = '9' " & _
                       " AND (A.DATE_SERV >= '" & tmpDate1 & "' AND A.DATE_SERV <= '" & tmpDate2 & "') " & _
                                               " AND VACCINETYPE = '815' " & mHOSPCODE & mCon2 & mItem & _
                       " AND A.STATUS_AF <> '8' " & _
                       " GROUP BY  A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

    If ds.Tables(0).Rows.Count > 0 Then
      DisplayData2(ds)
      ' This shows the row count with thousands separators, for example "จำนวน 1,234 รายการ".
      Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
      cmdPrintReport2.Enabled = True
    Else
      ListView2.Items.Clear()
      Label17.Text = "จำนวน 0 รายการ"
      cmdPrintReport2.Enabled = False
    End If

    Cursor.Current = Cursors.Default
  End Sub
  '*************************************************************************
  '* Subroutine Name       :   DisplayData2
  '* Purpose               :   แสดงรายชื่อที่มีการบันทึกวัคซีน
  '*************************************************************************
  Private Sub DisplayData2(ByVal ds As DataSet)
    ' Turns each person row into a ListView2 item and a report row, using placeholders for missing
    ' or undecodable values. The table ends up as dsRpt.Tables(0) for rptEPI_All_name.rdlc.
    Dim DR As DataRow
    Dim TMPstr() As String = Nothing
    Dim tmpName As String = ""

    Dim hnfield As DataColumn
    Dim namefield As DataColumn
    Dim lnamefield As DataColumn
    Dim ptyprname As DataColumn
    Dim addressfield As DataColumn
    Dim cidfield As DataColumn
    Dim sexfield As DataColumn
    Dim birthfield As DataColumn
    Dim chroniccfield As DataColumn
    Dim datefield As DataColumn
    Dim pidfield As DataColumn
    Dim addressfield2 As DataColumn
    Dim VACCINETYPEfield As DataColumn
    Dim VILLAGEfield As DataColumn
    Dim blankfield As DataColumn
    Dim blankfield2 As DataColumn
    Dim blankfield3 As DataColumn
    Dim blankfield4 As DataColumn
    Dim blankfield5 As DataColumn
    Dim blankfield6 As DataColumn
    Dim blankfield7 As DataColumn
    Dim blankfield8 As DataColumn

    Dim DT As New DataTable
    Dim DTrow As DataRow
    Dim ListViewItem As ListViewItem
    Dim mAge As String
    Dim tmpName1 As String
    Dim tmpCID As String
    Dim mAge2 As String
    Dim tmpADDdate As String
    Dim tmpADD As String
    Dim tmpTeck As String
    Dim tmpTECK2 As String
    Dim tmpPID As String
    Dim tmpHN As String
    Dim tmpBDale As String
    Dim tmpAge2 As String

    DT.Clear()

    ' Twenty string columns are created, but only FIELD1–FIELD9 are filled below; the variable
    ' names do not describe what each field holds.
    blankfield = New DataColumn("FIELD1", Type.GetType("System.String"))
    blankfield2 = New DataColumn("FIELD2", Type.GetType("System.String"))
    blankfield3 = New DataColumn("FIELD3", Type.GetType("System.String"))
    blankfield4 = New DataColumn("FIELD4", Type.GetType("System.String"))
    blankfield5 = New DataColumn("FIELD5", Type.GetType("System.String"))
    blankfield6 = New DataColumn("FIELD6", Type.GetType("System.String"))
    blankfield7 = New DataColumn("FIELD7", Type.GetType("System.String"))
    blankfield8 = New DataColumn("FIELD8", Type.GetType("System.String"))

    hnfield = New DataColumn("FIELD9", Type.GetType("System.String"))
    namefield = New DataColumn("FIELD10", Type.GetType("System.String"))
    lnamefield = New DataColumn("FIELD11", Type.GetType("System.String"))
    cidfield = New DataColumn("FIELD12", Type.GetType("System.String"))
    ptyprname = New DataColumn("FIELD13", Type.GetType("System.String"))
    birthfield = New DataColumn("FIELD14", Type.GetType("System.String"))
    sexfield = New DataColumn("FIELD15", Type.GetType("System.String"))
    addressfield = New DataColumn("FIELD16", Type.GetType("System.String"))
    datefield = New DataColumn("FIELD17", Type.GetType("System.String"))
    VACCINETYPEfield = New DataColumn("FIELD18", Type.GetType("System.String"))
    addressfield2 = New DataColumn("FIELD19", Type.GetType("System.String"))
    VILLAGEfield = New DataColumn("FIELD20", Type.GetType("System.String"))


    DT.Columns.Add(blankfield)
    DT.Columns.Add(blankfield2)
    DT.Columns.Add(blankfield3)
    DT.Columns.Add(blankfield4)
    DT.Columns.Add(blankfield5)
    DT.Columns.Add(blankfield6)
    DT.Columns.Add(blankfield7)
    DT.Columns.Add(blankfield8)

    DT.Columns.Add(hnfield)
    DT.Columns.Add(namefield)
    DT.Columns.Add(lnamefield)
    DT.Columns.Add(cidfield)
    DT.Columns.Add(ptyprname)
    DT.Columns.Add(birthfield)
    DT.Columns.Add(sexfield)
    DT.Columns.Add(addressfield)
    DT.Columns.Add(datefield)
    DT.Columns.Add(VACCINETYPEfield)
    DT.Columns.Add(addressfield2)
    DT.Columns.Add(VILLAGEfield)

    ' Every branch in the loop sets each of these again for every row, so no value carries over
    ' from the previous person.
    tmpName1 = ""
    tmpAge2 = ""
    tmpADD = ""
    tmpCID = ""
    tmpADDdate = ""
    mAge = ""
    mAge2 = ""
    tmpTeck = ""
    tmpTECK2 = ""
    tmpPID = ""
    tmpHN = ""
    tmpBDale = ""
    Dim DateComp As System.DateTime

    Try
      ListView2.Items.Clear()
      ' Repainting is suspended while items are added and resumed by EndUpdate after the loop.
      ListView2.BeginUpdate()

      Dim i As Integer

      For i = 0 To ds.Tables(0).Rows.Count - 1
        DR = ds.Tables(0).Rows(i)
        ' As in DisplayData, this clear runs at least once, so the new table becomes Tables(0).
        dsRpt.Tables.Clear()
        DTrow = DT.NewRow

        If Not IsDBNull(DR("PID")) Then
          ListViewItem = ListView2.Items.Add(DR("PID"))
        Else
          ListViewItem = ListView2.Items.Add("")
        End If

        If Not IsDBNull(DR("HN")) Then
          ListViewItem.SubItems.Add(DR("HN"))
        Else
          ListViewItem.SubItems.Add("-")
        End If

        If Not IsDBNull(DR("CID")) Then
          Try
            ' CID is stored encoded and decoded with ModEnCrypt.Decode. On failure the list shows
            ' an error text and the report gets an empty CID.
            ListViewItem.SubItems.Add((ModEnCrypt.Decode(DR("CID"))))
            tmpCID = ModEnCrypt.Decode(DR("CID"))
          Catch ex As Exception
            ListViewItem.SubItems.Add("ข้อมูลผิดพลาด")
            tmpCID = ""
          End Try
        Else
          ListViewItem.SubItems.Add("-")
          tmpCID = ""
        End If

        If Not IsDBNull(DR("PRENAME")) Then
          ' The PRENAME code is looked up to its title text, which is prefixed to the decoded name
          ' without a space.
          tmpName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(DR("PRENAME"))
        Else
          tmpName = ""
        End If

        Try
          ListViewItem.SubItems.Add(tmpName & ModEnCrypt.Decode(DR("NAME")) & " " & ModEnCrypt.Decode(DR("LNAME")))
          tmpName1 = tmpName & ModEnCrypt.Decode(DR("NAME")) & " " & ModEnCrypt.Decode(DR("LNAME"))
        Catch ex As Exception
          ListViewItem.SubItems.Add("ข้อมูลผิดพลาด")
          tmpName1 = ""
        End Try

        If IsDBNull(DR("BIRTH")) Then
          ListViewItem.SubItems.Add("")
          ListViewItem.SubItems.Add("")
          tmpBDale = ""
          tmpAge2 = ""
        Else
          ' BIRTH is a Gregorian yyyyMMdd string. The string year plus 543 is numeric addition,
          ' and & then appends month and day, so "19900512" becomes "25330512". This is parsed in
          ' the current culture, which is assumed to use Buddhist-era years, giving the real birth
          ' date.
          Dim year As String = (DR("BIRTH").ToString.Substring(0, 4)) + 543 & DR("BIRTH").ToString.Substring(4, 4)
          Dim tmpBirthDate As Date = Date.ParseExact(year, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
          ' If CheckDate rejects the date, the birth date and age are left blank in both the list
          ' and the report.
          If ModEnCrypt.CheckDate(tmpBirthDate.ToString("dd/MM/yyyy")) = True Then
            Dim CurTime As Date = Date.ParseExact(year, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
            Dim fnAge As Integer = 0
            Dim fnMage As Integer = 0
            Dim fnDage As Integer = 0
            Dim strAge As String = Nothing
            ' A birth date that is not before now gets an invalid-date text as the age, in both
            ' the list and the report.
            If CurTime < Date.Now Then
              Dim Age As TimeSpan
              Age = Date.Now - CurTime
              ' The elapsed ticks are read as a date counted from 0001-01-01, so Year-1, Month-1
              ' and Day-1 give years, months and days. For example, 400 days gives 0002-02-05,
              ' which reads as 1 year 1 month 4 days. Only the years go to the report.
              DateComp = New DateTime(Age.Ticks)
              fnAge = DateComp.Year - 1
              fnMage = DateComp.Month - 1
              fnDage = DateComp.Day - 1
              strAge = fnAge.ToString + " ปี " + fnMage.ToString + " เดือน " + fnDage.ToString + " วัน "
              tmpAge2 = fnAge.ToString
            Else
              strAge = "วันเดือนปีเกิดไม่ถูกต้อง"
              tmpAge2 = "วันเดือนปีเกิดไม่ถูกต้อง"
            End If

            ListViewItem.SubItems.Add(Date.ParseExact(year, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
            tmpBDale = Date.ParseExact(year, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
            ListViewItem.SubItems.Add(strAge)
          Else
            ListViewItem.SubItems.Add("")
            ListViewItem.SubItems.Add("")
            tmpBDale = ""
            tmpAge2 = ""
          End If
        End If

        If Not IsDBNull(DR("HOUSE")) Then
          ' The address is looked up by PID only when a house is recorded. Without one, the list
          ' shows "not recorded" and the report gets blank.
          ListViewItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(DR("PID")))
          tmpADD = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(DR("PID"))
        Else
          ListViewItem.SubItems.Add("ไม่บันทึก")
          tmpADD = ""
        End If

        ' DATE_SERV is never DBNull here because of the IFNULL in the query. It gets the same +543
        ' conversion and is shown with a two-digit year.
        If DR("DATE_SERV") <> "" Then
          Dim newDate As Date
          Dim tmpYeard As String = (DR("DATE_SERV").ToString.Substring(0, 4)) + 543 & DR("DATE_SERV").ToString.Substring(4, 4)
          newDate = Date.ParseExact(tmpYeard, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
          ListViewItem.SubItems.Add(newDate.ToString("d MMM yy"))
          tmpADDdate = newDate.ToString("d MMM yy")


        Else
          ListViewItem.SubItems.Add("-")
          tmpADDdate = ""
        End If

        If Not IsDBNull(DR("VACCINETYPE")) Then
          ListViewItem.SubItems.Add(DR("VACCINETYPE"))
        Else
          ListViewItem.SubItems.Add("-")
        End If

        If ListViewItem.Index Mod 2 = 0 Then
          ListViewItem.BackColor = Color.MintCream
        End If

        ' This color replaces the striping above. Rows with a service date turn green-yellow, and
        ' rows without one turn pink.
        If tmpADDdate = "" Then
          ListViewItem.BackColor = Color.LightPink
        Else
          ListViewItem.BackColor = Color.GreenYellow
        End If

        ' This is the same header as the summary report, repeated on every row.
        DTrow("FIELD1") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "แสดงข้อมูลประมวลผล ตั้งแต่วันที่ " & Label4.Text & "  ถึงวันที่ " & Label5.Text
        DTrow("FIELD2") = tmpBDale

        ' With a group filter on, the title names the selected cboVaccine text.
        If CheckBox1.Checked = True Then
          DTrow("FIELD3") = "รายชื่อและข้อมูลการได้รับวัคซีนไข้หวัดใหญ่ ในกลุ่ม" & cboVaccine.Text
        Else
          DTrow("FIELD3") = "รายชื่อและข้อมูลการได้รับวัคซีนไข้หวัดใหญ่"
        End If
        DTrow("FIELD4") = tmpName1
        DTrow("FIELD5") = tmpCID
        DTrow("FIELD6") = DR("PID")
        DTrow("FIELD7") = tmpAge2
        DTrow("FIELD8") = tmpADD
        DTrow("FIELD9") = tmpADDdate
        DT.Rows.Add(DTrow)

      Next
      ' The table is added only after every row is built. An exception skips both this and
      ' EndUpdate.
      ListView2.EndUpdate()
      dsRpt.Tables.Add(DT)
    Catch ex As Exception

      MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
    Cursor.Current = Cursors.WaitCursor
    ShowData2()
    Cursor.Current = Cursors.Default

  End Sub
  '*************************************************************************
  '* Subroutine Name       :   cmdPrintReport2_Click
  '* Purpose               :   แสดงและพิมพ์รายชื่อ
  '*************************************************************************
  Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click

    ' The local report comes from the Reports folder under the startup path. The data source name
    ' DataSet20F must match the dataset name inside the RDLC file.
    Dim frmViewer As New frmReportView, myRptParam As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
    frmViewer.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptEPI_All_name.rdlc"
    frmViewer.ReportViewer1.LocalReport.DataSources.Clear()
    CurrentReportDataSource.Name = "DataSet20F"
    CurrentReportDataSource.value = dsRpt.Tables(0)
    frmViewer.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

    ' When ClsLicense.strForTest is "1", the viewer is fully set up but not shown.
    If ClsLicense.strForTest = "1" Then
      Return
    End If
    frmViewer.ShowDialog()
  End Sub
  '*************************************************************************
  '* Subroutine Name       :   cmdPrintReport1_Click
  '* Purpose               :   แสดงและพิมพ์รายงาน ตาม พค.
  '*************************************************************************
  Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
    ' This is the same setup as the person-list report, but it binds the summary table from dsRpt2
    ' to rptEPIFlu.rdlc.
    Dim frmViewer As New frmReportView, myRptParam As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
    frmViewer.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptEPIFlu.rdlc"
    frmViewer.ReportViewer1.LocalReport.DataSources.Clear()
    CurrentReportDataSource.Name = "DataSet20F"
    CurrentReportDataSource.value = dsRpt2.Tables(0)
    frmViewer.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

    If ClsLicense.strForTest = "1" Then
      Return
    End If

    ' The viewer opens modally, so the form waits until it closes.
    frmViewer.ShowDialog()
  End Sub
End Class
