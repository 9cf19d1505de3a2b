' Summarises fasting blood sugar control for chronic patients whose CHRONIC codes match E10 to
' E14, the ICD-10 diabetes mellitus range. It works per village first and then as a patient list,
' and hands both to RDLC reports. Processing first writes the newest lab results for the chosen
' date range into the FBS1 to FBS3 columns of m_chronic; the village counts are then queried from
' those stored columns. So the summary and the list show whatever the last processing run stored.
' Each display method also builds a string-only DataTable that the matching print button passes to
' frmReportView, and RadioButton1 or RadioButton2 chooses between a three-reading and a
' two-reading rule.
Imports System
Imports System.Data
Imports System.Drawing
Imports System.Globalization
Imports MySql.Data.MySqlClient

Public Class frmDm_FBS
    ''' <summary>
    ''' Gregorian yyyyMMdd bounds for the lab date filter in FBS, derived from the two date pickers;
    ''' set at load and recomputed at the start of every FBS run.
    ''' </summary>
    Private tmpDate1 As String = "", tmpDate2 As String = ""
    Dim ds As DataSet
    ''' <summary>
    ''' dsRpt2 carries the per-village summary table and dsRpt the patient list table; each holds a
    ''' single table, replaced on every display and read as Tables(0) by the print handlers.
    ''' </summary>
    Dim dsRpt, dsRpt2 As New DataSet

    ''' <summary>
    ''' Declared As Object, so Name and value are set late-bound; the one instance is shared by both
    ''' print buttons and renamed before each use.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource
    Dim tmpUpdate As String = "", tmpTambon As String = ""
    ''' <summary>
    ''' Both report buttons stay disabled until a display method has filled the table they print.
    ''' </summary>
    Private Sub frmDm_FBS_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        Me.Label8.Text = "รวมทั้งหมด"

        With ListView1
            ' The first two columns have zero width: they keep the tambon and village codes of
            ' each summary row for ListView1_Click, while the visible label is built in the third
            ' column.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("อยู่ในเกณฑ์ปกติ", 100, HorizontalAlignment.Right)
            .Columns.Add("คิดเป็นร้อยละ", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' This column order must match the order in which DisplayData2 adds sub-items: codes,
            ' CID, name, birth date, age, address, then the readings.
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("FBS 1", 100, HorizontalAlignment.Center)
            .Columns.Add("FBS 2", 100, HorizontalAlignment.Center)
            .Columns.Add("FBS 3", 100, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' Village choices come from the homes of chronic patients. Homes with a real village
        ' number are grouped by tambon and village and keyed by the eight characters
        ' changwat+ampur+tambon+village. Homes with village '00' are grouped by VILLANAME and
        ' keyed with VILLANAME in place of the village code, which makes that key longer than
        ' eight characters, the length ShowData2 tests. A missing home gives the out-of-area label
        ' and the key '00000000'. VILLANAME+0 sorts names numerically.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT REPLACE(CONCAT('ต.',IFNULL(D.TAMBOL_NAME,'นอกเขตฯ'),' ม.', IFNULL(C.VILLAGE,'00')),'ต.นอกเขตฯ ม.00','นอกเขตฯ') AS VILLNAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLAGE),'00000000') AS TV,TAMBOL_ID,C.VILLAGE,VILLANAME FROM m_chronic A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN l_cat D ON(C.TAMBON = TAMBOL_ID AND C.AMPUR = D.AMPHUR_ID AND C.CHANGWAT = D.PROVINCE_ID) WHERE IFNULL(C.VILLAGE,'') <> '00' GROUP BY C.TAMBON,C.VILLAGE) UNION (SELECT CONCAT('ต.',IFNULL(D.TAMBOL_NAME,'นอกเขตฯ'),' ', VILLANAME) AS VILLNAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLANAME),'00000000') AS TV,TAMBOL_ID,C.VILLAGE,VILLANAME FROM m_chronic A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN l_cat D ON(C.TAMBON = TAMBOL_ID AND C.AMPUR = D.AMPHUR_ID AND C.CHANGWAT = D.PROVINCE_ID) WHERE IFNULL(C.VILLAGE,'') = '00' GROUP BY C.TAMBON,C.VILLANAME) ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        ' AutoDate has to run before the two conversions below, so the stored bounds match the
        ' fiscal-year defaults it puts into the pickers.
        Call AutoDate()
        ' The picker's year, as formatted in the current culture, minus 543 gives the stored year:
        ' under a Thai Buddhist-calendar culture, 1 Oct 2567 formats as 25671001 and becomes
        ' 20241001. Month and day are kept as they are.
        tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

    End Sub

    ''' <summary>
    ''' Presets the pickers to the fiscal year, 1 October to 30 September, that contains the
    ''' database's current date. MySQL_Sysdate is read as text whose first four characters are the
    ''' year and whose next two are the month.
    ''' </summary>
    Private Sub AutoDate()
        Dim y As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)
        Dim m As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 2)

        ' Months 1 to 9 belong to the year that began the previous October. A May date in year Y
        ' gives 01/10/(Y-1) to 30/09/Y, while November gives 01/10/Y to 30/09/(Y+1). The strings
        ' are day-first, so CDate relies on a culture that reads dd/MM.
        If CInt(m) < 10 Then
            DateTimePicker1.Value = CDate("01/10/" & y - 1)
            DateTimePicker2.Value = CDate("30/09/" & y)
        Else
            DateTimePicker1.Value = CDate("01/10/" & y)
            DateTimePicker2.Value = CDate("30/09/" & y + 1)
        End If
    End Sub

    ''' <summary>
    ''' The order matters. FBS first rewrites the stored readings for the current date range, then
    ''' ShowData counts from those stored readings, because its own query has no date filter.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor

        ' Drops the village picked from the previous summary, since ListView1 is about to be
        ' rebuilt.
        tmpTambon = ""
        Call FBS()
        Call ShowData()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds FBS1 to FBS3 in m_chronic for every diabetic PID. Each patient is first reset to
    ''' '0.00', then up to three of their newest results dated between tmpDate1 and tmpDate2 are
    ''' written, one column per update statement.
    ''' </summary>
    Private Sub FBS()
        tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        ' GROUP BY PID yields one loop pass per patient even when m_chronic holds several rows for
        ' them; the updates match on PID alone, so every row of that patient gets the same values.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_chronic ", "WHERE STATUS_AF <> '8' AND TYPEDISCH = '03' AND (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC  LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') GROUP BY PID ")
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim _pid As String = MySqlHelper.EscapeString(CStr(ds.Tables(0).Rows(i)("PID")))
                ' Resetting first means a patient with fewer than three readings in the new range
                ' keeps zeros, not older values, in the unused columns.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", "FBS1 = '0.00',FBS2 = '0.00',FBS3 = '0.00' ", " PID  = '" & _pid & "'")
                ' Newest first and LIMIT 3, so row k goes to FBS(k+1). For example, readings of
                ' 120 on 10 March and 95 on 2 February give FBS1 = 120 and FBS2 = 95, while FBS3
                ' stays '0.00' from the reset. Null and empty results are excluded by the IFNULL
                ' test.
                Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(LABRESULT,0) AS LABRESULT ", "m_labfu ", "WHERE PID = '" & _pid & "' AND STATUS_AF <> '8' AND IFNULL(LABRESULT,'') <> '' AND LABTEST IN('0531002','0531101') AND (DATE_SERV >= '" & tmpDate1 & "' AND DATE_SERV <= '" & tmpDate2 & "') ORDER BY DATE_SERV DESC LIMIT 3 ")
                If ds2.Tables(0).Rows.Count > 0 Then
                    For k As Integer = 0 To ds2.Tables(0).Rows.Count - 1
                        If k = 0 Then
                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", "FBS1 = '" & MySqlHelper.EscapeString(CStr(ds2.Tables(0).Rows(k)("LABRESULT"))) & "' ", " PID  = '" & _pid & "'")
                        ElseIf k = 1 Then
                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", "FBS2 = '" & MySqlHelper.EscapeString(CStr(ds2.Tables(0).Rows(k)("LABRESULT"))) & "' ", " PID  = '" & _pid & "'")
                        ElseIf k = 2 Then
                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", "FBS3 = '" & MySqlHelper.EscapeString(CStr(ds2.Tables(0).Rows(k)("LABRESULT"))) & "' ", " PID  = '" & _pid & "'")
                        End If
                    Next
                Else
                    ' With no readings in range the columns hold zeros, which fail the 70 to 130
                    ' tests in the summary and list queries.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", "FBS1 = '0.00',FBS2 = '0.00',FBS3 = '0.00' ", " PID  = '" & _pid & "'")
                End If
            Next
        Else

        End If

    End Sub

    ''' <summary>
    ''' Counts the diabetic patients with DISCHARGE '9' per hospital code and village, together with
    ''' how many of them have every counted reading between 70 and 130 inclusive, then hands the
    ''' result to DisplayData.
    ''' </summary>
    Private Sub ShowData()
        Dim ds2 As DataSet
        '----------------------------
        Dim Hos_rx As String = ""

        ListView2.Items.Clear()

        ' When CheckBox2 is ticked, the query is limited to patients whose HOSP_RX equals vHcode.
        If CheckBox2.Checked = True Then
            Hos_rx = "AND HOSP_RX = '" & vHcode & "'"
        Else
            Hos_rx = ""
        End If

        ' RadioButton1 requires FBS1, FBS2 and FBS3 all within 70 to 130; the other branch ignores
        ' FBS3. Missing readings are stored as 0.00, so a patient tested fewer times than required
        ' counts in TAGET1 but not in C_COUNT. For example, 40 patients with 12 meeting the rule
        ' give TAGET1 = 40 and C_COUNT = 12.
        If RadioButton1.Checked = True Then
            ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,IFNULL(C.VILLAGE,'') AS VILLAGE,C.VILLANAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON),'000000') AS TAMBON,COUNT(DISTINCT(A.PID))  AS TAGET1,COUNT(DISTINCT(CASE WHEN (FBS1 >= 70 AND FBS1 <= 130) AND (FBS2 >= 70 AND FBS2 <= 130) AND (FBS3 >= 70 AND FBS3 <= 130) THEN A.PID END))  AS C_COUNT", "m_chronic A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) ", " WHERE (A.STATUS_AF <> '8' AND TYPEDISCH = '03' AND (A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC  LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%')) " & Hos_rx & " AND DISCHARGE = '9' GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME ")
        Else
            ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,IFNULL(C.VILLAGE,'') AS VILLAGE,C.VILLANAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON),'000000') AS TAMBON,COUNT(DISTINCT(A.PID))  AS TAGET1,COUNT(DISTINCT(CASE WHEN (FBS1 >= 70 AND FBS1 <= 130) AND (FBS2 >= 70 AND FBS2 <= 130) THEN A.PID END))  AS C_COUNT", "m_chronic A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) ", " WHERE (A.STATUS_AF <> '8' AND TYPEDISCH = '03' AND (A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC  LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%')) " & Hos_rx & " AND DISCHARGE = '9' GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME ")
        End If


        ' With no groups the summary is emptied and printing is disabled; dsRpt2 keeps its
        ' previous table, but its button is off.
        If ds2.Tables(0).Rows.Count > 0 Then
            DisplayData(ds2)
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Fills ListView1 with one line per village group plus a totals line, draws the coverage chart
    ''' and builds the summary report table in dsRpt2. Each percentage is C_COUNT*100/TAGET1. TAGET1
    ''' counts distinct PIDs of a non-empty group joined to m_person, so it is at least one on every
    ''' row.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strArr() As String = Nothing
        Dim column As DataColumn
        Dim column2 As DataColumn
        Dim column3 As DataColumn
        Dim column4 As DataColumn
        Dim column5 As DataColumn
        Dim column6 As DataColumn
        Dim column7 As DataColumn
        Dim column8 As DataColumn
        Dim column9 As DataColumn
        Dim column10 As DataColumn
        Dim row, row2 As DataRow
        Dim itm As ListViewItem
        Dim Total_target1, Total_target2, Total_target3, Total_target4, Total_target5, Total_target6, Total_target7 As Integer
        Dim tmpVill As String = ""
        Dim dtReport As New DataTable
        dtReport.Clear()
        ' Every report column is a string; the numbers assigned below are stored as text by the
        ' DataRow.
        column = New DataColumn("FIELD1", Type.GetType("System.String"))
        column2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        column3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        column4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        ' This column is named FEILD5 and is written under that same name further down; the two
        ' spellings must stay identical or the assignment throws.
        column5 = New DataColumn("FEILD5", Type.GetType("System.String"))
        column6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        column7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        column8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        column9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        column10 = New DataColumn("FIELD10", Type.GetType("System.String"))

        dtReport.Columns.Add(column)
        dtReport.Columns.Add(column2)
        dtReport.Columns.Add(column3)
        dtReport.Columns.Add(column4)
        dtReport.Columns.Add(column5)
        dtReport.Columns.Add(column6)
        dtReport.Columns.Add(column7)
        dtReport.Columns.Add(column8)
        dtReport.Columns.Add(column9)
        dtReport.Columns.Add(column10)

        Try
            ListView1.Items.Clear()

            Chart2.Series("Series1").Points.Clear()

            Dim i As Integer
            For i = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                ' Clearing inside the loop leaves dsRpt2 empty until the finished table is added
                ' after the loop.
                dsRpt2.Tables.Clear()
                row2 = dtReport.NewRow()

                ' The raw tambon code and village code go into the two hidden columns.
                itm = ListView1.Items.Add(row.Item("TAMBON"))
                itm.SubItems.Add(row.Item("VILLAGE"))

                ' Label rules: tambon code '000000' (no home) is shown as out of area; village
                ' '00' uses the tambon name plus VILLANAME; otherwise it is the tambon name plus
                ' the village number without leading zeros, so village '03' shows as หมู่ 3.
                If row.Item("TAMBON") <> "000000" Then
                    If row.Item("VILLAGE") = "00" Then
                        tmpVill = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(row.Item("TAMBON")) & " " & row.Item("VILLANAME")
                        itm.SubItems.Add(tmpVill)
                    Else
                        tmpVill = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(row.Item("TAMBON")) & " หมู่ " & CInt(row.Item("VILLAGE")).ToString("0")
                        itm.SubItems.Add(tmpVill)
                    End If
                Else
                    tmpVill = "นอกเขตฯ"
                    itm.SubItems.Add(tmpVill)
                End If


                itm.SubItems.Add(CInt(row.Item("TAGET1")).ToString("#,##0"))
                itm.SubItems.Add(CInt(row.Item("C_COUNT")).ToString("#,##0"))
                ' Row percentage, e.g. C_COUNT 12 of TAGET1 40 gives 12*100/40 = 30.00.
                itm.SubItems.Add(CDbl((row.Item("C_COUNT") * 100) / row.Item("TAGET1")).ToString("#0.00"))

                ' Even-indexed lines are shaded to stripe the grid.
                If itm.Index Mod 2 = 0 Then
                    itm.BackColor = Color.MintCream
                End If

                Total_target1 = Total_target1 + CInt(row.Item("TAGET1"))
                Total_target2 = Total_target2 + CInt(row.Item("C_COUNT"))

                ' Running difference between all targets and those in range; after the loop it
                ' holds the total for the chart's second slice.
                Total_target3 = Total_target1 - Total_target2

                ' These header fields repeat on every report row: the unit name with its
                ' abbreviation expanded, and the picker range formatted in the current culture.
                row2.Item("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                row2.Item("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Me.DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & Me.DateTimePicker2.Value.ToString("d MMM yyyy")

                row2.Item("FIELD3") = tmpVill
                row2.Item("FIELD4") = "แสดงข้อมูลผู้ป่วยเบาหวานที่มีระดับน้ำตาลตามเกณฑ์ที่กำหนด"
                row2.Item("FEILD5") = row.Item("TAGET1")
                row2.Item("FIELD6") = row.Item("C_COUNT")
                row2.Item("FIELD8") = CDbl((row.Item("C_COUNT") * 100) / row.Item("TAGET1")).ToString("#0.00")
                dtReport.Rows.Add(row2)
            Next i

            ' Only this one table is ever added, which is why cmdPrintReport1 can read it as
            ' Tables(0).
            dsRpt2.Tables.Add(dtReport)

            ' The totals line leaves both code columns empty, so clicking it gives ListView1_Click
            ' an empty tmpTambon.
            itm = ListView1.Items.Add("")
            itm.SubItems.Add("")
            itm.SubItems.Add("รวม")
            itm.SubItems.Add(Total_target1.ToString("#,##0"))
            itm.SubItems.Add(Total_target2.ToString("#,##0"))
            itm.SubItems.Add((Total_target2 * 100 / Total_target1).ToString("#0.00"))
            itm.SubItems.Add(Total_target5.ToString("#,##0"))
            itm.SubItems.Add((Total_target5 * 100 / Total_target2).ToString("#0.00"))

            ' Two chart points, in range and the rest: 40 targets with 12 in range plot as 12 and
            ' 28. The series was cleared at the start, so points do not pile up across runs.
            Chart2.Series("Series1").Points.AddXY("ครอบคลุม", Total_target2)
            Chart2.Series("Series1").Points.AddXY("ไม่ครอบคลุม", Total_target3)


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the hidden code columns of the clicked line into tmpTambon and shows its label in
    ''' Label8; if several lines are selected, the last one wins.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        Dim i As Integer = 0
        For i = 0 To ListView1.SelectedItems.Count - 1
            Dim itm As ListViewItem
            itm = ListView1.SelectedItems(i)
            tmpTambon = itm.SubItems(0).Text & itm.SubItems(1).Text
            Me.Label8.Text = itm.SubItems(2).Text
        Next
        cmdShow2.Enabled = True
    End Sub

    Private Sub cmdShow2_Click(sender As Object, e As EventArgs) Handles cmdShow2.Click
        Call ShowData2()
    End Sub

    ''' <summary>
    ''' Builds the patient list from the village chosen in cboVillage (when chkVill is ticked), the
    ''' FBS status option and the HOSP_RX filter, then passes it to DisplayData2. Like ShowData, it
    ''' reads the FBS columns as last written by FBS.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor
        '----------------------------
        Dim ds As DataSet
        Dim sqlUpdate As String

        Dim sysY As String = CStr(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)

        Dim Whome, Whome2 As String
        Whome = "" : Whome2 = ""
        '-------------------Home
        Dim Hos_rx, sWhere As String
        sqlUpdate = "" : sWhere = ""

        If chkVill.Checked = True Then
            ' A combo key of eight characters comes from a numbered village, and a longer key from
            ' VILLANAME, so the length decides which home columns to concatenate. A key such as
            ' 10020304 is compared with changwat+ampur+tambon+village, while a key of six digits
            ' followed by a name is compared against VILLANAME.
            If cboVillage.SelectedValue.ToString.Length > 8 Then
                Whome = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),C.VILLANAME) = '" & MySqlHelper.EscapeString(cboVillage.SelectedValue.ToString) & "'"
            Else
                Whome = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),IFNULL(C.VILLAGE,'00')) = '" & MySqlHelper.EscapeString(cboVillage.SelectedValue.ToString) & "'"
            End If
        Else
            Whome = ""
            Whome2 = ""
        End If

        ' optShow1 lists everyone, optShow2 those with all three readings in 70 to 130, and
        ' optShow3 those with any reading outside it; a reading left at 0.00 therefore falls under
        ' optShow3.
        If optShow1.Checked = True Then
            sWhere = " "
        ElseIf optShow2.Checked = True Then
            sWhere = " AND ((FBS1 >= 70 AND FBS1 <= 130) AND (FBS2 >= 70 AND FBS2 <= 130) AND (FBS3 >= 70 AND FBS3 <= 130)) "
        ElseIf optShow3.Checked = True Then
            sWhere = " AND ((FBS1 < 70 OR FBS1 > 130) OR (FBS2 < 70 OR FBS2 > 130) OR (FBS3 < 70 OR FBS3 > 130)) "
        End If

        Hos_rx = ""
        If CheckBox2.Checked = True Then
            Hos_rx = " AND HOSP_RX = '" & vHcode & "'"
        Else
            Hos_rx = ""
        End If

        ' GROUP BY A.PID gives one line per patient; C.HOUSE+0 sorts house numbers numerically
        ' within a village.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,C.VILLANAME,HN,CID,PRENAME,NAME,LNAME,BIRTH,FBS1,FBS2,FBS3", "m_chronic A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID)", "WHERE (A.STATUS_AF <> '8' AND TYPEDISCH = '03' AND (A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC  LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%')) " & sqlUpdate & sWhere & "  " & Whome & sWhere & Hos_rx & "  AND DISCHARGE = '9' GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            ' Shows the number of patients found, with thousands separators.
            Me.Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Me.Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills ListView2 with one line per patient and builds the name-list report table in dsRpt.
    ''' Null PID, HN, CID and FBS values get placeholders, and a CID or name that Decode throws on
    ''' shows an error text without stopping the loop. Any other exception ends the fill and is
    ''' shown in a message box.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim strArr() As String = Nothing
        Dim cryptography As String = ""
        Dim FullName As String = "", Fage As String = "", Fage_y As String = "", Fage_m As String = "", Fage_d As String = ""
        Dim Faddress As String = "", FBS1 As String = "", FBS2 As String = "", FBS3 As String = "", FBirth As String = ""
        Dim Fage1, parsedDate As String
        Dim column As DataColumn
        Dim column2 As DataColumn
        Dim column3 As DataColumn
        Dim column4 As DataColumn
        Dim column5 As DataColumn
        Dim column6 As DataColumn
        Dim column7 As DataColumn
        Dim column8 As DataColumn
        Dim column9 As DataColumn
        Dim column10 As DataColumn
        Dim column11 As DataColumn
        Dim column12 As DataColumn
        Dim column13 As DataColumn
        Dim column14 As DataColumn
        Dim column15 As DataColumn
        Dim column16 As DataColumn
        Dim column17 As DataColumn
        Dim column18 As DataColumn
        Dim column19 As DataColumn
        Dim column20 As DataColumn
        Dim column21 As DataColumn
        Dim row, row2 As DataRow
        Dim itm As ListViewItem
        Dim tmpTitlename As String = ""
        Dim dtReport As New DataTable
        dtReport.Clear()
        column = New DataColumn("FIELD1", Type.GetType("System.String"))
        column2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        column3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        column4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        column5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        column6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        column7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        column8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        column9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        column10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        column11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        column12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        column13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        column14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        column15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        column16 = New DataColumn("FIELD16", Type.GetType("System.String"))
        column17 = New DataColumn("FIELD17", Type.GetType("System.String"))
        column18 = New DataColumn("FIELD18", Type.GetType("System.String"))
        column19 = New DataColumn("FIELD19", Type.GetType("System.String"))
        column20 = New DataColumn("FIELD20", Type.GetType("System.String"))
        column21 = New DataColumn("FIELD21", Type.GetType("System.String"))



        dtReport.Columns.Add(column)
        dtReport.Columns.Add(column2)
        dtReport.Columns.Add(column3)
        dtReport.Columns.Add(column4)
        dtReport.Columns.Add(column5)
        dtReport.Columns.Add(column6)
        dtReport.Columns.Add(column7)
        dtReport.Columns.Add(column8)
        dtReport.Columns.Add(column9)
        dtReport.Columns.Add(column10)
        dtReport.Columns.Add(column11)
        dtReport.Columns.Add(column12)
        dtReport.Columns.Add(column13)
        dtReport.Columns.Add(column14)
        dtReport.Columns.Add(column15)
        dtReport.Columns.Add(column16)
        dtReport.Columns.Add(column17)
        dtReport.Columns.Add(column18)
        dtReport.Columns.Add(column19)
        dtReport.Columns.Add(column20)
        dtReport.Columns.Add(column21)

        Fage1 = "" : Fage_y = "" : Fage_m = "" : Fage_d = ""
        FullName = "" : Faddress = "" : FBS1 = "" : FBS2 = "" : FBS3 = "" : FBirth = ""
        Try
            ListView2.Items.Clear()
            ' BeginUpdate suspends repainting while the lines are added; EndUpdate after the loop
            ' redraws once.
            ListView2.BeginUpdate()

            Dim i As Integer
            For i = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                ' dsRpt stays empty until the finished table is added after the loop.
                dsRpt.Tables.Clear()
                row2 = dtReport.NewRow()
                If Not IsDBNull(row.Item("PID")) Then
                    itm = ListView2.Items.Add(row.Item("PID"))
                Else
                    itm = ListView2.Items.Add("")
                End If
                If Not IsDBNull(row.Item("HN")) Then
                    itm.SubItems.Add(row.Item("HN"))
                Else
                    itm.SubItems.Add("-")
                End If
                ' The decoded CID is also kept in FBirth, which is what report FIELD5 receives.
                If Not IsDBNull(row.Item("CID")) Then
                    Try
                        itm.SubItems.Add(Decode(row.Item("CID")))
                        FBirth = Decode(row.Item("CID"))
                    Catch ex As Exception
                        itm.SubItems.Add("ข้อมูลผิดพลาด")
                        FBirth = ""
                    End Try
                Else
                    itm.SubItems.Add("-")
                End If

                ' tmpTitlename changes only when PRENAME is present; otherwise it keeps the value
                ' from the previous row.
                If Not IsDBNull(row.Item("PRENAME")) Then
                    tmpTitlename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(row.Item("PRENAME"))
                End If
                Try
                    itm.SubItems.Add(tmpTitlename & Decode(row.Item("NAME")) & " " & Decode(row.Item("LNAME")))
                    FullName = tmpTitlename & Decode(row.Item("NAME")) & " " & Decode(row.Item("LNAME"))
                Catch ex As Exception
                    itm.SubItems.Add("ข้อมูลผิดพลาด")
                    FullName = ""
                End Try

                If IsDBNull(row.Item("BIRTH")) Then
                    itm.SubItems.Add("")
                Else

                    ' BIRTH is read as yyyyMMdd with a Common Era year; 543 is added so that it
                    ' parses under the current culture's calendar, e.g. 19800115 becomes 25230115.
                    ' ModEnCrypt.CheckDate must accept the dd/MM/yyyy text before any age is
                    ' computed.
                    parsedDate = CStr(row.Item("BIRTH").ToString.Substring(0, 4) + 543) & row.Item("BIRTH").ToString.Substring(4, 4)
                    If ModEnCrypt.CheckDate(DateTime.ParseExact(parsedDate, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                        Dim CheckDate As DateTime = DateTime.ParseExact(parsedDate, "yyyyMMdd", CultureInfo.CurrentCulture)

                        Dim _years As Integer = 0
                        Dim _mounths As Integer = 0
                        Dim _days As Integer = 0
                        Dim txtAge As String = Nothing    'format is y year, m mn, d dn
                        If CheckDate < DateTime.Now Then
                            ' The elapsed span is turned into a DateTime counted from 1 January of
                            ' year 1, so each part is one less than the date field. A span that
                            ' lands on year 41, month 3, day 6 reads as 40 years, 2 months and 5
                            ' days.
                            Dim tspAge As TimeSpan = DateTime.Now - CheckDate
                            Dim dtAge As New DateTime(tspAge.Ticks)
                            _years = dtAge.Year - 1
                            _mounths = dtAge.Month - 1
                            _days = dtAge.Day - 1
                            txtAge = _years.ToString + " ปี " _
                            + _mounths.ToString + " เดือน " _
                            + _days.ToString + " วัน "

                            ' Only whole years go to the report; the list shows the full text.
                            Fage = _years.ToString

                        Else
                            ' A birth date that is not before now is reported as invalid instead
                            ' of giving a negative age.
                            txtAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                            Fage = "วันเดือนปีเกิดไม่ถูกต้อง"

                        End If
                        itm.SubItems.Add(DateTime.ParseExact(parsedDate, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        itm.SubItems.Add(txtAge)
                    Else
                        itm.SubItems.Add("")
                        itm.SubItems.Add("")
                    End If

                End If

                ' The address is looked up separately for each patient by PID.
                Faddress = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(row.Item("PID"))
                itm.SubItems.Add(Faddress)

                If Not IsDBNull(row.Item("FBS1")) Then
                    itm.SubItems.Add(row.Item("FBS1"))
                Else
                    itm.SubItems.Add("0.00")
                End If
                If Not IsDBNull(row.Item("FBS2")) Then
                    itm.SubItems.Add(row.Item("FBS2"))
                Else
                    itm.SubItems.Add("0.00")
                End If
                If Not IsDBNull(row.Item("FBS3")) Then
                    itm.SubItems.Add(row.Item("FBS3"))
                Else
                    itm.SubItems.Add("0.00")
                End If

                ' Striping is applied first, then any reading outside 70 to 130 turns the line
                ' orange over it, so a flagged line is orange whatever its index.
                If itm.Index Mod 2 = 0 Then
                    itm.BackColor = Color.MintCream
                End If

                If CInt(row.Item("FBS1")) < 70 Or CInt(row.Item("FBS1")) > 130 Then
                    itm.BackColor = Color.Orange
                End If

                If CInt(row.Item("FBS2")) < 70 Or CInt(row.Item("FBS2")) > 130 Then
                    itm.BackColor = Color.Orange
                End If

                ' FBS3 marks the line only under the three-reading rule of RadioButton1.
                If RadioButton1.Checked = True Then
                    If CInt(row.Item("FBS3")) < 70 Or CInt(row.Item("FBS3")) > 130 Then
                        itm.BackColor = Color.Orange
                    End If
                End If
                '-------------
                row2.Item("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Me.DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & Me.DateTimePicker2.Value.ToString("d MMM yyyy")

                row2.Item("FIELD2") = row.Item("HN")
                row2.Item("FIELD3") = "รายชื่อและข้อมูลผู้ป่วยเบาหวานที่ได้รับการตรวจน้ำตาล"
                row2.Item("FIELD4") = FullName
                row2.Item("FIELD5") = FBirth
                row2.Item("FIELD6") = row.Item("PID")
                row2.Item("FIELD7") = Fage
                row2.Item("FIELD8") = Faddress
                row2.Item("FIELD9") = row.Item("FBS1")
                row2.Item("FIELD10") = row.Item("FBS2")
                row2.Item("FIELD11") = row.Item("FBS3")
                dtReport.Rows.Add(row2)

            Next i
            ListView2.EndUpdate()

            ' Only one table is placed in dsRpt, which cmdPrintReport2 reads as Tables(0).
            dsRpt.Tables.Add(dtReport)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Shows the village summary through rptDm_FBS.rdlc. The data source name DataSet10F has to
    ''' match the dataset name declared in the report, or LocalReport cannot bind its data.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim rpcform As frmReportView = New frmReportView
        Dim RateIdParam As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        rpcform.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDm_FBS.rdlc"

        rpcform.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        rpcform.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is '1', the viewer is prepared but never shown.
        If ClsLicense.strForTest = "1" Then
            'ไม่พิมพ์
        Else
            rpcform.ShowDialog()
        End If


    End Sub

    ''' <summary>
    ''' Same flow for the patient list, using rpDm_FBS_name.rdlc with dsRpt under the data source
    ''' name DataSet20F.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        Dim rpcform As frmReportView = New frmReportView
        Dim RateIdParam As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        rpcform.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rpDm_FBS_name.rdlc"

        rpcform.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        rpcform.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then
            'ไม่พิมพ์
        Else
            rpcform.ShowDialog()
        End If


    End Sub


    ''' <summary>
    ''' Selects the three-reading rule: ListView2 gets three FBS columns, and both ShowData and
    ''' DisplayData2 check RadioButton1 to include FBS3 in their tests.
    ''' </summary>
    Private Sub RadioButton1_Click(sender As Object, e As EventArgs) Handles RadioButton1.Click
        Label23.Text = "ตกเกณฑ์หรือตรวจไม่ครบ 3 ครั้ง"
        ListView2.Columns.Clear()
        With ListView2
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("FBS 1", 100, HorizontalAlignment.Center)
            .Columns.Add("FBS 2", 100, HorizontalAlignment.Center)
            .Columns.Add("FBS 3", 100, HorizontalAlignment.Center)
        End With
    End Sub


    ''' <summary>
    ''' Selects the two-reading rule: ListView2 shows only FBS 1 and FBS 2, and the count in
    ''' ShowData ignores FBS3.
    ''' </summary>
    Private Sub RadioButton2_Click(sender As Object, e As EventArgs) Handles RadioButton2.Click
        Label23.Text = "ตกเกณฑ์หรือตรวจไม่ครบ 2 ครั้ง"
        ListView2.Columns.Clear()
        With ListView2
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("FBS 1", 100, HorizontalAlignment.Center)
            .Columns.Add("FBS 2", 100, HorizontalAlignment.Center)
        End With
    End Sub
End Class
