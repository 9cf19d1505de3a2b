''' <summary>
''' Measures how many chronic-disease patients have a microalbumin lab result within a date range,
''' per village, and lists those patients individually. The patients are selected by CHRONIC codes
''' E10–E14, plus I1 when CheckBox3 is checked. cmdProcess_Click can first run FOOT, which copies
''' each patient's latest in-range lab result into m_chronic.MICRO_DATE/MICRO. It then runs
''' ShowData, which groups patients by village into ListView1, the pie chart and the dsRpt2 summary
''' table. cmdShow2_Click queries single patients using the same disease and hospital filters and
''' hands them to DisplayData2, which fills ListView2 and dsRpt. The two print buttons bind dsRpt2
''' or dsRpt to a local RDLC report. tmpDate1/tmpDate2 and Label4/Label5 carry the chosen range
''' between these steps, so the range should be processed before anything is printed.
''' </summary>
Public Class frmDm_Microalbu

    Dim ds As DataSet
    ''' <summary>
    ''' Holds the per-patient table built by DisplayData2; cmdPrintReport2 reads its first table, so
    ''' it stays empty until a patient list has been shown.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the per-village summary table built by DisplayData; cmdPrintReport1 binds its first
    ''' table to the report.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared As Object, so Name and value are set late-bound. The one instance is re-pointed by
    ''' whichever print button runs last.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource
    Dim tmpUpdate As String = ""
    Private Sub frmDm_Microalbu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        Label4.Text = ""
        Label5.Text = ""
        Label8.Text = "รวมทั้งหมด"
        Dim ds As DataSet
        With ListView1
            ' The first two columns have zero width. They hide the raw TAMBON and VILLAGE codes of
            ' each summary row, which ListView1_Click reads back as SubItems(0) and SubItems(1).
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("ได้รับตรวจ", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
            .Columns.Add("Negative", 100, HorizontalAlignment.Right)
            .Columns.Add("0-29", 100, HorizontalAlignment.Right)
            .Columns.Add("30-300", 100, HorizontalAlignment.Right)
            .Columns.Add(">300", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("วันที่ตรวจครั้งล่าสุด", 150, HorizontalAlignment.Center)
            .Columns.Add("ผลการตรวจ", 100, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True


        ' Builds the village picker from a UNION of two kinds of rows. Numbered villages (VILLAGE
        ' not '00') give the key CHANGWAT+AMPUR+TAMBON+VILLAGE, 8 characters, labelled "ต.<name>
        ' ม.<nn>". Villages numbered '00' use VILLANAME in place of the number, so their key is
        ' longer than 8 characters. Patients with no home row get the key '00000000' and the label
        ' "นอกเขตฯ". cmdShow2_Click depends on that key length to choose its filter.
        ds = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT REPLACE(CONCAT('ต.',IFNULL(D.TAMBOL_NAME,'นอกเขตฯ'),' ม.', IFNULL(C.VILLAGE,'00')),'ต.นอกเขตฯ ม.00','นอกเขตฯ') AS VILLNAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLAGE),'00000000') AS TV,TAMBOL_ID,C.VILLAGE,VILLANAME FROM m_chronic A " & _
                                                "LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN l_cat D ON(C.TAMBON = TAMBOL_ID AND C.AMPUR = D.AMPHUR_ID AND C.CHANGWAT = D.PROVINCE_ID) " & _
                                                "WHERE IFNULL(C.VILLAGE,'') <> '00' GROUP BY C.TAMBON,C.VILLAGE) UNION (SELECT CONCAT('ต.',IFNULL(D.TAMBOL_NAME,'นอกเขตฯ'),' ', VILLANAME) AS VILLNAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLANAME),'00000000') AS TV,TAMBOL_ID,C.VILLAGE,VILLANAME FROM m_chronic A " & _
                                                "LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN l_cat D ON(C.TAMBON = TAMBOL_ID AND C.AMPUR = D.AMPHUR_ID AND C.CHANGWAT = D.PROVINCE_ID) " & _
                                                "WHERE IFNULL(C.VILLAGE,'') = '00' GROUP BY C.TAMBON,C.VILLANAME) ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        ' With no chronic patients the combo stays unbound and SelectedValue is Nothing, so the
        ' village filter in cmdShow2_Click needs at least one row here.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        AutoDate()
        ' Turns the picker date into the yyyyMMdd form used in stored dates by subtracting 543
        ' from the year. For example, "25671001" becomes "20241001". DisplayData2 adds the same
        ' 543 back when it shows stored dates.
        tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
    End Sub
    ''' <summary>
    ''' Sets the pickers to an October-to-September year. The year and month are read from
    ''' characters 1–4 and 5–6 of the server date. Months 01–09 give 01/10 of the year before
    ''' through 30/09 of that year; months 10–12 give 01/10 of that year through 30/09 of the next.
    ''' For example, year 2567 with month 03 gives 01/10/2566–30/09/2567.
    ''' </summary>
    Private Sub AutoDate()
        Dim tmpRoundYear, tmpRoundMonth As String
        tmpRoundYear = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)
        tmpRoundMonth = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 2)
        If CInt(tmpRoundMonth) < 10 Then
            ' The string year is converted by VB before "- 1" is applied. The date text is parsed
            ' in day/month/year order by the current culture.
            DateTimePicker1.Value = "01/10/" & tmpRoundYear - 1
            DateTimePicker2.Value = "30/09/" & tmpRoundYear
        Else
            DateTimePicker1.Value = "01/10/" & tmpRoundYear
            DateTimePicker2.Value = "30/09/" & tmpRoundYear + 1
        End If
    End Sub
    ''' <summary>
    ''' yyyyMMdd bounds of the selected range, after the 543 shift. Load, FOOT and ShowData each
    ''' recompute them from the pickers before use.
    ''' </summary>
    Private tmpDate1 As String = ""
    Private tmpDate2 As String = ""
    Private tmpTambon As String = ""
    ''' <summary>
    ''' Order matters here. FOOT must finish refreshing MICRO/MICRO_DATE before ShowData counts
    ''' them. Label4/Label5 must be set before ShowData, because DisplayData copies their text into
    ''' the report header.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        tmpTambon = ""
        ' When CheckBox1 is off, the counts use whatever MICRO values an earlier run left in
        ' m_chronic, even if that run used a different date range.
        If CheckBox1.Checked = True Then
            FOOT()
        End If
        Label4.Text = DateTimePicker1.Value.ToString("d MMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMM yyyy")
        ShowData()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Rewrites the cached microalbumin result on m_chronic for every matching patient, one PID at
    ''' a time, with two or three statements per patient.
    ''' </summary>
    Private Sub FOOT()
        tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        Dim j As Integer
        Dim dsPID As DataSet
        Dim tmpPID As String
        Dim dt As DataSet
        If CheckBox3.Checked = True Then
            ' Selects each PID once (GROUP BY) among non-deleted rows with TYPEDISCH '03' and a
            ' matching CHRONIC code. The I1 pattern is added only when CheckBox3 is checked.
            ' Unlike ShowData, no DISCHARGE filter is applied.
            dsPID = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_chronic ", "WHERE STATUS_AF <> '8' AND TYPEDISCH = '03' AND (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC  LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%' OR CHRONIC LIKE '%I1%') GROUP BY PID ")
        Else
            dsPID = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_chronic ", "WHERE STATUS_AF <> '8' AND TYPEDISCH = '03' AND (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC  LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') GROUP BY PID ")
        End If

        If dsPID.Tables(0).Rows.Count > 0 Then
            For j = 0 To dsPID.Tables(0).Rows.Count - 1
                tmpPID = dsPID.Tables(0).Rows(j).Item("PID")
                ' Blanks MICRO_DATE and MICRO first. Without this, a patient with no result in the
                ' new range would keep a result from an earlier range. The update touches every
                ' m_chronic row of the PID.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", "MICRO_DATE = '',MICRO = '' ", " PID  = '" & SqlText(tmpPID) & "'")
                ' Takes only the newest non-empty result for lab test '0440204' with DATE_SERV
                ' between tmpDate1 and tmpDate2, both ends included.
                dt = ClsBusiness.Lc_Business.SELECT_TABLE("DATE_SERV,IFNULL(LABRESULT,'') AS MICRO ", "m_labfu ", "WHERE PID = '" & SqlText(tmpPID) & "' AND STATUS_AF <> '8' AND IFNULL(LABRESULT,'') <> '' AND LABTEST = '0440204' AND (DATE_SERV >= '" & tmpDate1 & "' AND DATE_SERV <= '" & tmpDate2 & "') ORDER BY DATE_SERV DESC LIMIT 1 ")
                If dt.Tables(0).Rows.Count > 0 Then
                    ' Runs only when such a result exists; otherwise the patient keeps the blanks
                    ' written above.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", "MICRO_DATE = '" & SqlText(dt.Tables(0).Rows(0).Item("DATE_SERV")) & "',MICRO = '" & SqlText(dt.Tables(0).Rows(0).Item("MICRO")) & "' ", " PID  = '" & SqlText(tmpPID) & "'")
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Used to build SQL literals from row values. A Nothing value becomes an empty string through
    ''' the concatenation.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Dim text As String = "" & value
        ' Backslashes are doubled first and single quotes after, so the quotes added by the second
        ' Replace are not escaped again. The result is meant to sit between single quotes in a
        ' statement.
        Return text.Replace("\", "\\").Replace("'", "''")
    End Function
    ''' <summary>
    ''' Counts patients per hospital code, tambon, village number and village name, and hands the
    ''' rows to DisplayData. It also turns the two report/detail buttons on or off depending on
    ''' whether any rows came back.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        Dim wherecheck1, wherecheck2 As String
        Dim tmpWhat, tmpWhere, tmpGroup As String
        wherecheck1 = ""
        wherecheck2 = ""
        ListView2.Items.Clear()
        ' With CheckBox2 checked, only patients whose HOSP_RX equals vHcode are counted. The same
        ' filter is repeated in cmdShow2_Click as tmpFopt.
        If CheckBox2.Checked = True Then
            wherecheck1 = "AND HOSP_RX = '" & vHcode & "'"
        Else
            wherecheck1 = ""
        End If
        ' The I1 pattern is placed inside the OR group of CHRONIC patterns. This keeps the
        ' STATUS_AF and TYPEDISCH conditions applying to it as well.
        If CheckBox3.Checked = True Then
            wherecheck2 = " OR A.CHRONIC LIKE '%I1%'"
        Else
            wherecheck2 = ""
        End If
        tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        ' TAGET1 counts every distinct patient in the group. C_COUNT counts those with a non-empty
        ' MICRO dated within the range. Negative counts only the exact text '0.00'. The other
        ' three buckets compare MICRO as a number: over 0 and under 30, 30 to 300 inclusive, over
        ' 300. The buckets never overlap but need not add up to C_COUNT. The unquoted date bounds
        ' are compared against MICRO_DATE by MySQL's own conversion.
        tmpWhat = "A.HOSPCODE,IFNULL(C.VILLAGE,'') AS VILLAGE,C.VILLANAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON),'000000') AS TAMBON,COUNT(DISTINCT(A.PID))  AS TAGET1," & _
                  "COUNT(DISTINCT(CASE WHEN MICRO <> '' AND (MICRO_DATE >= " & tmpDate1 & " AND MICRO_DATE <= " & tmpDate2 & " ) THEN A.PID END))  AS C_COUNT," & _
                  "COUNT(DISTINCT(CASE WHEN MICRO = '0.00' AND (MICRO_DATE >= " & tmpDate1 & " AND MICRO_DATE <= " & tmpDate2 & " ) THEN A.PID END))  AS C_MICRO1," & _
                  "COUNT(DISTINCT(CASE WHEN (MICRO > 0 AND MICRO < 30) AND (MICRO_DATE >= " & tmpDate1 & " AND MICRO_DATE <= " & tmpDate2 & " ) THEN A.PID END))  AS C_MICRO2," & _
                  "COUNT(DISTINCT(CASE WHEN (MICRO >= 30 AND MICRO <= 300) AND (MICRO_DATE >= " & tmpDate1 & " AND MICRO_DATE <= " & tmpDate2 & " ) THEN A.PID END))  AS C_MICRO3," & _
                  "COUNT(DISTINCT(CASE WHEN (MICRO > 300) AND (MICRO_DATE >= " & tmpDate1 & " AND MICRO_DATE <= " & tmpDate2 & " ) THEN A.PID END))  AS C_MICRO4"
        tmpWhere = "m_chronic A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID)  "
        ' DISCHARGE = '9' is applied on top of the disease filter. The numeric ordering on
        ' VILLANAME+0 sorts named villages like their listing in the picker.
        tmpGroup = " WHERE (A.STATUS_AF <> '8' AND TYPEDISCH = '03' AND (A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC  LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%'" & wherecheck2 & ")) " & wherecheck1 & " AND DISCHARGE = '9' GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 "
        ds = ClsBusiness.Lc_Business.SELECT_TABLE(tmpWhat, tmpWhere, tmpGroup)
        ' DisplayData is called only with at least one row, which keeps its overall percentage
        ' from dividing by a zero total.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            cmdPrintReport1.Enabled = True
            cmdShow2.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
            cmdShow2.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Makes one ListView1 line per summary row plus a total line, and keeps running sums for the
    ''' total and the chart. It also builds an 11-column string table that becomes dsRpt2's only
    ''' table.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim dr As DataRow
        Dim items As ListViewItem
        Dim str() As String = Nothing
        Dim VILLAGE, TAMBON, TAGET1, C_COUNT, C_MICRO1, C_MICRO2, C_MICRO3, C_MICRO4 As DataColumn
        Dim row, row2, row3, row4 As DataRow
        Dim sumCOUNT1, sumC_COUNT, sumDiffCOUNT_1, sumA_MICRO1, sumB_MICRO2, sumC_MICRO3, sumD_MICRO4 As Integer
        Dim tmpAddress1 As String
        sumCOUNT1 = 0
        sumC_COUNT = 0
        sumDiffCOUNT_1 = 0
        sumA_MICRO1 = 0
        sumB_MICRO2 = 0
        sumC_MICRO3 = 0
        sumD_MICRO4 = 0
        tmpAddress1 = ""

        Dim FIELD1, FIELD2, FIELD3, FIELD4, FIELD5, FIELD6, FIELD7, FIELD8, FIELD9, FIELD10, FIELD11 As DataColumn
        Dim row_1 As DataRow
        ' Every FIELD is a string column. Numbers are copied in as text, and FIELD8 holds the
        ' percentage already formatted.
        Dim dt_1 As New DataTable
        dt_1.Clear()
        FIELD1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        FIELD2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        FIELD3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        FIELD4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        FIELD5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        FIELD6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        FIELD7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        FIELD8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        FIELD9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        FIELD10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        FIELD11 = New DataColumn("FIELD11", Type.GetType("System.String"))

        dt_1.Columns.Add(FIELD1)
        dt_1.Columns.Add(FIELD2)
        dt_1.Columns.Add(FIELD3)
        dt_1.Columns.Add(FIELD4)
        dt_1.Columns.Add(FIELD5)
        dt_1.Columns.Add(FIELD6)
        dt_1.Columns.Add(FIELD7)
        dt_1.Columns.Add(FIELD8)
        dt_1.Columns.Add(FIELD9)
        dt_1.Columns.Add(FIELD10)
        dt_1.Columns.Add(FIELD11)
        Try
            ListView1.Items.Clear()
            Chart2.Series("Series1").Points.Clear()

            For C = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(C)
                dsRpt2.Tables.Clear()
                row_1 = dt_1.NewRow
                ' TAMBON is '000000' when the patient has no home row, because the query's IFNULL
                ' turns the NULL CONCAT into that value.
                items = ListView1.Items.Add(dr("TAMBON"))
                items.SubItems.Add(dr("VILLAGE"))
                If dr("TAMBON") <> "000000" Then '=== กรณีระบุที่อยู่ ===
                    ' Villages numbered '00' are identified by VILLANAME, so the label uses the
                    ' name in place of a village number.
                    If dr("VILLAGE") = "00" Then
                        tmpAddress1 = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr("TAMBON")) & " " & dr("VILLANAME")
                        items.SubItems.Add(tmpAddress1)
                    Else
                        ' CInt drops the leading zero of the code, so "03" is shown as "หมู่ 3".
                        tmpAddress1 = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr("TAMBON")) & " หมู่ " & CInt(dr("VILLAGE")).ToString("0")
                        items.SubItems.Add(tmpAddress1)
                    End If
                Else
                    tmpAddress1 = "นอกเขตฯ"
                    items.SubItems.Add(tmpAddress1) '=== กรณ๊ไม่ระบุที่อยู่ คือ คนนอกเขต ===
                End If
                items.SubItems.Add(CInt(dr("TAGET1")).ToString("#,##0"))
                items.SubItems.Add(CInt(dr("C_COUNT")).ToString("#,##0"))
                ' Coverage equals C_COUNT × 100 / TAGET1. For example, 45 tested out of 60 gives
                ' 75.00. TAGET1 is at least 1 because each group comes from at least one joined
                ' patient.
                items.SubItems.Add(CDbl((dr("C_COUNT") * 100) / dr("TAGET1")).ToString("#0.00"))
                items.SubItems.Add(CInt(dr("C_MICRO1")).ToString("#,##0"))
                items.SubItems.Add(CInt(dr("C_MICRO2")).ToString("#,##0"))
                items.SubItems.Add(CInt(dr("C_MICRO3")).ToString("#,##0"))
                items.SubItems.Add(CInt(dr("C_MICRO4")).ToString("#,##0"))
                ' Even-indexed lines get a tint. The index is the item's position after it is
                ' added, so the first line, index 0, is tinted.
                If items.Index Mod 2 = 0 Then
                    items.BackColor = Color.MintCream
                End If

                sumCOUNT1 = sumCOUNT1 + CInt(dr("TAGET1"))
                sumC_COUNT = sumC_COUNT + CInt(dr("C_COUNT"))
                ' Recomputed from the running sums on every row, so after the loop it equals the
                ' total number of untested patients. This value is the second chart slice.
                sumDiffCOUNT_1 = sumCOUNT1 - sumC_COUNT
                sumA_MICRO1 = sumA_MICRO1 + CInt(dr("C_MICRO1"))
                sumB_MICRO2 = sumB_MICRO2 + CInt(dr("C_MICRO2"))
                sumC_MICRO3 = sumC_MICRO3 + CInt(dr("C_MICRO3"))
                sumD_MICRO4 = sumD_MICRO4 + CInt(dr("C_MICRO4"))

                ' The header texts are repeated in every report row. The "รพ.สต." abbreviation in
                ' the unit name is expanded to its full form.
                row_1("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                row_1("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                row_1("FIELD3") = tmpAddress1
                row_1("FIELD4") = "แสดงความครอบคลุมการตรวจ Microalbumin ของผู้ป่วยเบาหวาน"
                row_1("FIELD5") = dr("TAGET1")
                row_1("FIELD6") = dr("C_COUNT")
                row_1("FIELD7") = dr("C_MICRO1")
                row_1("FIELD8") = CDbl((dr("C_COUNT") * 100) / dr("TAGET1")).ToString("#0.00")
                row_1("FIELD9") = dr("C_MICRO2")
                row_1("FIELD10") = dr("C_MICRO3")
                row_1("FIELD11") = dr("C_MICRO4")
                dt_1.Rows.Add(row_1)
            Next
            'Add รวม
            dsRpt2.Tables.Add(dt_1)
            ' The total line leaves the two hidden code columns blank. ListView1_Click reads them
            ' as empty strings when this line is clicked.
            items = ListView1.Items.Add("")
            items.SubItems.Add("")
            items.SubItems.Add("รวม")
            items.SubItems.Add(sumCOUNT1.ToString("#,##0"))
            items.SubItems.Add(sumC_COUNT.ToString("#,##0"))
            ' Uses the overall sums rather than averaging the row percentages. For example, 45/60
            ' plus 10/40 gives 55 × 100 / 100 = 55.00.
            items.SubItems.Add(((sumC_COUNT * 100) / sumCOUNT1).ToString("#0.00"))
            items.SubItems.Add(sumA_MICRO1.ToString("#,##0"))
            items.SubItems.Add(sumB_MICRO2.ToString("#,##0"))
            items.SubItems.Add(sumC_MICRO3.ToString("#,##0"))
            items.SubItems.Add(sumD_MICRO4.ToString("#,##0"))

            ' The pie has two points: tested, and target minus tested.
            Chart2.Series("Series1").Points.AddXY("ครอบคลุม", sumC_COUNT)
            Chart2.Series("Series1").Points.AddXY("ไม่ครอบคลุม", sumDiffCOUNT_1)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Shows the village summary report. It needs ShowData to have run so that dsRpt2 has a table.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim rptview As New frmReportView
        Dim reportParameter1 As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        rptview.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDm_MICRO.rdlc"
        rptview.ReportViewer1.LocalReport.DataSources.Clear()

        ' "DataSet20F" has to match the dataset name declared inside the .rdlc file, or the report
        ' finds no data. Both print buttons use this same name.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        rptview.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When the license test flag is "1", the viewer is configured but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            rptview.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as cmdPrintReport1_Click, but with the patient-list report and dsRpt filled by
    ''' DisplayData2.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim rptview As New frmReportView
        Dim reportParameter1 As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        rptview.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rpDm_HB_name.rdlc"
        rptview.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        rptview.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then
        Else
            rptview.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Lists single patients using the same disease, DISCHARGE and HOSP_RX filters as ShowData. It
    ''' adds an optional village filter and a filter chosen by the option buttons, then passes the
    ''' rows to DisplayData2.
    ''' </summary>
    Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
        Cursor.Current = Cursors.WaitCursor
        Dim dx As DataSet
        Dim tmpPeriodDate, tmpStartDate, tmpVillage, tmpChk, tmpAddress, tmpCon, tmpFopt As String

        tmpPeriodDate = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        tmpVillage = ""
        tmpAddress = ""
        tmpStartDate = ""
        tmpChk = ""
        tmpFopt = ""

        If chkVill.Checked = True Then
            ' Keys from the picker are 8 characters for numbered villages, for example "10010203",
            ' and longer for '00' villages, which end in the village name. The filter therefore
            ' compares against the matching CONCAT. Missing parts are replaced with '00' so that
            ' rows without codes do not become NULL.
            If cboVillage.SelectedValue.ToString.Length > 8 Then
                '==== ถ้าค่าความยาวมากกว่า 8 แสดงเป็น ชื่อหมู่บ้าน ===
                tmpVillage = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),C.VILLANAME) = '" & cboVillage.SelectedValue & "'"
            Else
                tmpVillage = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),IFNULL(C.VILLAGE,'00')) = '" & cboVillage.SelectedValue & "'"
            End If
        Else
            tmpVillage = ""
            tmpAddress = ""
        End If

        ' optShow1, or no option checked, adds no result filter. optShow2 keeps patients tested
        ' within the range. optShow3 keeps those whose MICRO_DATE is outside the range or whose
        ' MICRO is empty. optShow4 and optShow5 split in-range results at 30 on the numeric value
        ' of MICRO.
        If optShow1.Checked = True Then
            tmpChk = " "
        ElseIf optShow2.Checked = True Then
            tmpChk = " AND (MICRO_DATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND MICRO_DATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") "
        ElseIf optShow3.Checked = True Then
            ' The empty-MICRO test is what brings in patients that FOOT blanked. Such rows have
            ' MICRO_DATE '' and may not meet either date comparison.
            tmpChk = " AND ((MICRO_DATE < " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " OR MICRO_DATE > " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") OR MICRO = '')  "
        ElseIf optShow4.Checked = True Then
            tmpChk = " AND (MICRO_DATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND MICRO_DATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND MICRO + 0 < 30 "
        ElseIf optShow5.Checked = True Then
            tmpChk = " AND (MICRO_DATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND MICRO_DATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND MICRO + 0 >= 30 "
        End If
        tmpCon = ""
        If CheckBox3.Checked = True Then
            tmpCon = " OR A.CHRONIC LIKE '%I1%'"
        Else
            tmpCon = ""
        End If

        If CheckBox2.Checked = True Then
            tmpFopt = "AND HOSP_RX = '" & vHcode & "'"
        Else
            tmpFopt = ""
        End If

        ' GROUP BY A.PID keeps one line per patient even when a patient has several m_chronic
        ' rows. Rows are ordered by village, then house number compared as a number, then name.
        dx = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,HN,CID,PRENAME,NAME,LNAME,BIRTH,MICRO_DATE,MICRO", _
                                                  "m_chronic A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) ", _
                                                  "WHERE (A.STATUS_AF <> '8' AND TYPEDISCH = '03' AND (A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC  LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%'" & tmpCon & ")) " & tmpChk & tmpVillage & tmpFopt & " AND DISCHARGE = '9' GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
        If dx.Tables(0).Rows.Count > 0 Then
            DisplayData2(dx)
            Label17.Text = "จำนวน " & dx.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Makes one ListView2 line per patient and a parallel report row in a fresh table, which
    ''' becomes dsRpt's only table. Only FIELD1–FIELD10 of the 21 columns are filled.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim dr, row As DataRow
        Dim items As ListViewItem
        Dim str() As String = Nothing
        Dim PID, HN, CID, PRENAME, NAME, LNAME, BIRTH, MICRO_DATE, MICRO As DataColumn
        Dim FIELD1, FIELD2, FIELD3, FIELD4, FIELD5, FIELD6, FIELD7, FIELD8, FIELD9, FIELD10, FIELD11, FIELD12, FIELD13, FIELD14, FIELD15, FIELD16, FIELD17, FIELD18, FIELD19, FIELD20, FIELD21 As DataColumn
        Dim tmpCID, tmpNAME, tmpBirth, tmpAge, tmpAddress, tmpMoneyType, tmpDate, tmpDateCheck, tmpDoctor, tmpDiag As String
        Dim row_1 As DataRow
        Dim dt_1 As New DataTable
        Dim tmpPrename As String = ""
        dt_1.Clear()
        FIELD1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        FIELD2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        FIELD3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        FIELD4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        FIELD5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        FIELD6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        FIELD7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        FIELD8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        FIELD9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        FIELD10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        FIELD11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        FIELD12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        FIELD13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        FIELD14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        FIELD15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        FIELD16 = New DataColumn("FIELD16", Type.GetType("System.String"))
        FIELD17 = New DataColumn("FIELD17", Type.GetType("System.String"))
        FIELD18 = New DataColumn("FIELD18", Type.GetType("System.String"))
        FIELD19 = New DataColumn("FIELD19", Type.GetType("System.String"))
        FIELD20 = New DataColumn("FIELD20", Type.GetType("System.String"))
        FIELD21 = New DataColumn("FIELD21", Type.GetType("System.String"))

        dt_1.Columns.Add(FIELD1)
        dt_1.Columns.Add(FIELD2)
        dt_1.Columns.Add(FIELD3)
        dt_1.Columns.Add(FIELD4)
        dt_1.Columns.Add(FIELD5)
        dt_1.Columns.Add(FIELD6)
        dt_1.Columns.Add(FIELD7)
        dt_1.Columns.Add(FIELD8)
        dt_1.Columns.Add(FIELD9)
        dt_1.Columns.Add(FIELD10)
        dt_1.Columns.Add(FIELD11)
        dt_1.Columns.Add(FIELD12)
        dt_1.Columns.Add(FIELD13)
        dt_1.Columns.Add(FIELD14)
        dt_1.Columns.Add(FIELD15)
        dt_1.Columns.Add(FIELD16)
        dt_1.Columns.Add(FIELD17)
        dt_1.Columns.Add(FIELD18)
        dt_1.Columns.Add(FIELD19)
        dt_1.Columns.Add(FIELD20)
        dt_1.Columns.Add(FIELD21)
        tmpAge = ""
        tmpNAME = ""
        tmpAddress = ""
        tmpDate = ""
        tmpDateCheck = ""
        tmpBirth = ""
        tmpCID = ""
        tmpMoneyType = ""
        tmpDoctor = ""
        tmpDiag = ""
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For C = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(C)
                dsRpt.Tables.Clear()
                row_1 = dt_1.NewRow
                If Not IsDBNull(dr("PID")) Then
                    items = ListView2.Items.Add(dr("PID"))
                Else
                    items = ListView2.Items.Add("")
                End If
                If Not IsDBNull(dr("HN")) Then
                    items.SubItems.Add(dr("HN"))
                Else
                    items.SubItems.Add("-")
                End If

                ' If Decode fails, the row shows "ข้อมูลผิดพลาด" and the report CID is left blank.
                ' One bad value does not stop the whole list.
                If Not IsDBNull(dr("CID")) Then
                    Try
                        items.SubItems.Add(Decode(dr("CID"))) 'CID
                        tmpCID = Decode(dr("CID"))
                    Catch ex As Exception
                        items.SubItems.Add("ข้อมูลผิดพลาด")
                        tmpCID = ""
                    End Try
                Else
                    items.SubItems.Add("-")
                    tmpCID = ""
                End If

                If Not IsDBNull(dr("PRENAME")) Then
                    ' The prename code is turned into its text through a lookup and placed
                    ' directly before the decoded first name, with no space.
                    tmpPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                Else
                    tmpPrename = ""
                End If

                Try
                    items.SubItems.Add(tmpPrename & Decode(dr("NAME")) & " " & Decode(dr("LNAME"))) 'ชื่อ-สกุล
                    tmpNAME = tmpPrename & Decode(dr("NAME")) & " " & Decode(dr("LNAME"))
                Catch ex As Exception
                    items.SubItems.Add("ข้อมูลผิดพลาด")
                    tmpNAME = ""
                End Try

                If IsDBNull(dr("BIRTH")) Then
                    items.SubItems.Add("") 'วันเดือนปีเกิด
                Else
                    ' BIRTH is stored as yyyyMMdd with the shifted year. Adding 543 restores the
                    ' picker's year before parsing; for example, "19700115" becomes "25130115".
                    ' The year is shown only if CheckDate accepts the dd/MM/yyyy text.
                    Dim tmpd As String = CDbl(dr("BIRTH").ToString.Substring(0, 4)) + 543 & dr("BIRTH").ToString.Substring(4, 4)
                    If ModEnCrypt.CheckDate(Date.ParseExact(tmpd, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) Then
                        Dim d As Date = Date.ParseExact(tmpd, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                        Dim ny, nm, nd As Integer
                        ny = 0
                        nm = 0
                        nd = 0
                        Dim chk_age1 As String = Nothing
                        ' A birth date that is not in the past is shown as an invalid-date
                        ' message, both on screen and as the report age.
                        If d < Date.Now Then
                            Dim ts As TimeSpan = Date.Now - d
                            ' Computes age by placing the elapsed ticks on the calendar from 1
                            ' January of year 1 and subtracting 1 from each part. For example, 400
                            ' days lands on 5 February of year 2, giving 1 year 1 month 4 days.
                            ' Only the whole years go into the report.
                            Dim dage As Date = New Date(ts.Ticks)
                            ny = dage.Year - 1
                            nm = dage.Month - 1
                            nd = dage.Day - 1
                            chk_age1 = ny.ToString & " ปี " & nm.ToString & " เดือน " & nd.ToString & " วัน "
                            tmpAge = ny.ToString
                        Else
                            chk_age1 = "วันเดือนปีเกิดไม่ถูกต้อง"
                            tmpAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        items.SubItems.Add(Date.ParseExact(tmpd, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")) 'วันเดือนปีเกิด
                        items.SubItems.Add(chk_age1)
                    Else
                        items.SubItems.Add("") 'วันเดือนปีเกิด
                        items.SubItems.Add("")
                    End If
                End If

                ' The address text is looked up per patient by PID, which adds one query for every
                ' listed row.
                tmpAddress = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dr("PID"))

                items.SubItems.Add(tmpAddress)

                tmpDateCheck = dr("MICRO_DATE")

                ' An empty MICRO_DATE means FOOT found no result. Otherwise the date gets the same
                ' +543 year shift as BIRTH and is shown as "d MMM yy".
                If dr("MICRO_DATE") <> "" Then
                    tmpDate = Date.ParseExact(CDbl(tmpDateCheck.ToString.Substring(0, 4)) + 543 & tmpDateCheck.ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    items.SubItems.Add(tmpDate)
                Else
                    items.SubItems.Add("")
                    tmpDate = ""
                End If

                ' An empty result is shown as "ไม่ตรวจ", and that text is also what the report
                ' receives in FIELD10.
                If dr("MICRO") = "" Then
                    tmpDiag = "ไม่ตรวจ"
                Else
                    tmpDiag = dr("MICRO")
                End If
                items.SubItems.Add(tmpDiag)

                If items.Index Mod 2 = 0 Then
                    items.BackColor = Color.MintCream
                End If

                ' Compares yyyyMMdd strings, where string order matches date order. Orange is set
                ' after the even-row tint, so it replaces the tint on rows whose last test falls
                ' outside the range or is missing.
                If tmpDateCheck < (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) Or tmpDateCheck > (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) Or tmpDateCheck = "" Then
                    items.BackColor = Color.Orange
                End If

                ' The unit name and the range labels go into one header field split by a line
                ' break. If Process has not run since Load, Label4/Label5 are still empty.
                row_1("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                row_1("FIELD2") = dr("HN")
                row_1("FIELD3") = "รายชื่อและข้อมูลการตรวจ Microalbumin ของผู้ป่วยเบาหวาน"
                row_1("FIELD4") = tmpNAME
                row_1("FIELD5") = tmpCID
                row_1("FIELD6") = dr("PID")
                row_1("FIELD7") = tmpAge
                row_1("FIELD8") = tmpAddress
                row_1("FIELD9") = tmpDate
                row_1("FIELD10") = tmpDiag
                dt_1.Rows.Add(row_1)
            Next
            ListView2.EndUpdate()
            ' The table is attached only after the whole loop succeeds. dsRpt was cleared at the
            ' start of each iteration.
            dsRpt.Tables.Add(dt_1)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Saves the selected line's hidden tambon and village codes in tmpTambon and shows its address
    ''' text in Label8. Clicking the total line gives empty codes and the label "รวม".
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        For i = 0 To ListView1.SelectedItems.Count - 1
            Dim items As ListViewItem = ListView1.SelectedItems(i)
            tmpTambon = items.SubItems(0).Text & items.SubItems(1).Text
            Label8.Text = items.SubItems(2).Text
        Next
        cmdShow2.Enabled = True
    End Sub
End Class
