''' <summary>
''' Calculates and shows blood-pressure follow-up for patients whose m_chronic record carries a
''' diabetes code (ICD-10 E10–E14) and who have no active hypertension (I10) record. Clicking
''' Process first runs BP, which copies each patient's latest in-range SBP/DBP reading from
''' m_chronicfu into m_chronic. ShowData then totals those stored values per village into ListView1,
''' Chart2 and dsRpt2. The second button lists individual patients from the same stored values into
''' ListView2 and dsRpt. Both views read what the last BP run wrote, and the print buttons render
''' dsRpt2 or dsRpt through RDLC reports.
''' </summary>
Public Class frmBPinDM

    ''' <summary>
    ''' Date range bounds as Gregorian yyyyMMdd strings, built from the two pickers. They are
    ''' refreshed before each query that uses them, and ShowData2 reads them as they were last set.
    ''' </summary>
    Private tmpDate1 As String = ""
    Private tmpDate2 As String = ""

    Private ds As DataSet

    ''' <summary>
    ''' Holds the single patient-list table built by DisplayData2, which cmdPrintReport2 binds to
    ''' its report.
    ''' </summary>
    Private dsRpt As New DataSet
    ''' <summary>
    ''' Holds the single per-village summary table built by DisplayData, which cmdPrintReport1 binds
    ''' to its report.
    ''' </summary>
    Private dsRpt2 As New DataSet

    ''' <summary>
    ''' Declared without a type, so it is an Object and its Name and value members are late-bound.
    ''' Both print handlers reuse this one instance and reset its name and table before each use.
    ''' </summary>
    Private CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
    Private tmpUpdate As String = ""
    Private tmpTambon As String = ""

    ''' <summary>
    ''' Turns any value into text and escapes it with MySqlHelper.EscapeString, so it can sit inside
    ''' a single-quoted SQL literal. DBNull becomes an empty string through Convert.ToString.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(Convert.ToString(value))
    End Function

    ''' <summary>
    ''' Sets up both list views, fills the village filter combo and sets the default date range.
    ''' Print buttons stay disabled until a query returns rows.
    ''' </summary>
    Private Sub frmBPinDm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False

        Label8.Text = "รวมทั้งหมด"

        Dim tColumn As ColumnHeader

        With ListView1
            ' TAMBON and VILLAGE have zero width, so they are carried on each row but not visible.
            tColumn = .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            tColumn = .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            tColumn = .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            tColumn = .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            tColumn = .Columns.Add("ดำเนินการ", 120, HorizontalAlignment.Right)
            tColumn = .Columns.Add("คิดเป็นร้อยละ", 100, HorizontalAlignment.Right)
            tColumn = .Columns.Add("น้อยกว่า 130/90", 120, HorizontalAlignment.Right)
            tColumn = .Columns.Add("คิดเป็นร้อยละ", 100, HorizontalAlignment.Right)
            tColumn = .Columns.Add("130/90 ขึ้นไป", 120, HorizontalAlignment.Right)
            tColumn = .Columns.Add("คิดเป็นร้อยละ", 100, HorizontalAlignment.Right)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            tColumn = .Columns.Add("PID", 100, HorizontalAlignment.Center)
            tColumn = .Columns.Add("HN", 100, HorizontalAlignment.Center)
            tColumn = .Columns.Add("CID", 120, HorizontalAlignment.Center)
            tColumn = .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            tColumn = .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            tColumn = .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            tColumn = .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)

            tColumn = .Columns.Add("วันที่ตรวจ", 100, HorizontalAlignment.Center)
            tColumn = .Columns.Add("SBP", 100, HorizontalAlignment.Center)
            tColumn = .Columns.Add("DBP", 100, HorizontalAlignment.Center)
        End With

        ListView2.View = View.Details
        ListView2.GridLines = True

        ' Union of two village lists. The first groups numbered villages by tambon and village,
        ' and its key TV is the eight-character province+district+tambon+village code. The second
        ' covers homes with village '00', grouped by VILLANAME, with VILLANAME appended to the
        ' key, so those keys run longer than eight characters. ShowData2 relies on that length
        ' difference. A home with no location falls back to the out-of-area label and key
        ' '00000000'.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT REPLACE(CONCAT('ต.',IFNULL(D.TAMBOL_NAME,'นอกเขตฯ'),' ม.', IFNULL(C.VILLAGE,'00')),'ต.นอกเขตฯ ม.00','นอกเขตฯ') AS VILLNAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLAGE),'00000000') AS TV,TAMBOL_ID,C.VILLAGE,VILLANAME FROM m_chronic A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN l_cat D ON(C.TAMBON = TAMBOL_ID AND C.AMPUR = D.AMPHUR_ID AND C.CHANGWAT = D.PROVINCE_ID) WHERE IFNULL(C.VILLAGE,'') <> '00' GROUP BY C.TAMBON,C.VILLAGE) UNION (SELECT CONCAT('ต.',IFNULL(D.TAMBOL_NAME,'นอกเขตฯ'),' ', VILLANAME) AS VILLNAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLANAME),'00000000') AS TV,TAMBOL_ID,C.VILLAGE,VILLANAME FROM m_chronic A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN l_cat D ON(C.TAMBON = TAMBOL_ID AND C.AMPUR = D.AMPHUR_ID AND C.CHANGWAT = D.PROVINCE_ID) WHERE IFNULL(C.VILLAGE,'') = '00' GROUP BY C.TAMBON,C.VILLANAME) ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        ' The combo is bound only when rows exist. With no rows it stays empty, and ShowData2
        ' would then have no SelectedValue to filter on.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        ' AutoDate must run before the conversion below, so that the stored range matches the
        ' default fiscal-year pickers.
        AutoDate()

        ' The picker text uses a year that is 543 ahead of the Gregorian year (the Thai Buddhist
        ' Era), so 543 is subtracted and the rest is kept. For example, "25661001" becomes
        ' 2566−543=2023, giving "20231001". The subtraction binds tighter than &, so the month and
        ' day are appended after it.
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

    End Sub

    ''' <summary>
    ''' Sets the pickers to a fiscal year running from 1 October to 30 September, based on the
    ''' server date. MySQL_Sysdate is read as yyyyMMdd text, with the year in characters 0–3 and the
    ''' month in characters 4–5.
    ''' </summary>
    Private Sub AutoDate()
        Dim tYear As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)
        Dim tMonth As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 2)

        ' Before October, the range started last year. For example, "25670315" has month 03, so
        ' the range is 01/10/2566 to 30/09/2567. A month of 10 or later gives 01/10/2567 to
        ' 30/09/2568. The string year is coerced to a number for the ±1.
        If CInt(tMonth) < 10 Then
            DateTimePicker1.Value = "01/10/" & tYear - 1
            DateTimePicker2.Value = "30/09/" & tYear
        Else
            DateTimePicker1.Value = "01/10/" & tYear
            DateTimePicker2.Value = "30/09/" & tYear + 1
        End If
    End Sub
    
    ''' <summary>
    ''' BP must finish before ShowData, because the summary counts only the SBP, DBP and BP_DATE
    ''' values that BP has just written into m_chronic.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcess.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        tmpTambon = ""

        BP()
        ShowData()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Refreshes the stored BP reading for every patient that ShowData counts. Each patient's old
    ''' values are blanked first, then the newest m_chronicfu visit in the range, if any, is written
    ''' back. A patient with no visit in range ends up with empty SBP, DBP and BP_DATE, so ShowData
    ''' and ShowData2 treat them as not followed up.
    ''' </summary>
    Private Sub BP()
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        ' Same patient set as ShowData and ShowData2: a diabetes code with STATUS_AF not '8' and
        ' TYPEDISCH '03', and not among active I10 patients. GROUP BY PID gives one row per
        ' patient.
        Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_chronic ", "WHERE STATUS_AF <> '8' AND TYPEDISCH = '03' AND (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC  LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND PID NOT IN(SELECT PID FROM m_chronic WHERE CHRONIC LIKE '%I10%' AND STATUS_AF <> '8' AND TYPEDISCH = '03' ) GROUP BY PID ")

        Dim ds2 As DataSet
        If ds1.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds1.Tables(0).Rows.Count - 1
                Dim tPID As String = SqlText(ds1.Tables(0).Rows(i)("PID"))
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", "SBP = '',DBP = '',BP_DATE = '' ", " PID  = '" & tPID & "'")

                ' ORDER BY DATE_SERV DESC LIMIT 1 returns at most the latest visit in the range,
                ' so the inner loop runs zero or one time. DATE_SERV is compared as text, which
                ' works because both sides are yyyyMMdd.
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("SBP,DBP,A.DATE_SERV ", " m_chronicfu A ", "WHERE A.PID = '" & tPID & "' AND (DATE_SERV >= '" & tmpDate1 & "' AND DATE_SERV <= '" & tmpDate2 & "') AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC LIMIT 1  ")
                If ds2.Tables(0).Rows.Count > 0 Then
                    For j As Integer = 0 To ds2.Tables(0).Rows.Count - 1
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", "SBP = '" & SqlText(ds2.Tables(0).Rows(j)("SBP")) & "',DBP = '" & SqlText(ds2.Tables(0).Rows(j)("DBP")) & "',BP_DATE = '" & SqlText(ds2.Tables(0).Rows(j)("DATE_SERV")) & "' ", " PID  = '" & tPID & "'")
                    Next
                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", "SBP = '',DBP = '',BP_DATE = ''  ", " PID  = '" & tPID & "'")
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Builds the per-village summary from the values BP stored and hands it to DisplayData. The
    ''' first print button is enabled only when rows come back.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        Dim tWhere As String = ""

        ListView2.Items.Clear()

        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        Dim tDatewhere As String

        ' With CheckBox2 set, only patients whose HOSP_RX equals this unit's vHcode are counted.
        ' Either way, a patient counts only when BP_DATE falls in the range, and an empty BP_DATE
        ' compares below any date, so such a patient drops out.
        If CheckBox2.Checked = True Then
            tDatewhere = " HOSP_RX = '" & vHcode & "' AND TYPEDISCH = '03' AND (BP_DATE >= '" & tmpDate1 & "' AND BP_DATE <= '" & tmpDate2 & "') "
            tWhere = tDatewhere
        Else
            tDatewhere = " TYPEDISCH = '03' AND (BP_DATE >= '" & tmpDate1 & "' AND BP_DATE <= '" & tmpDate2 & "') "
            tWhere = tDatewhere
        End If

        ' Each COUNT(DISTINCT CASE …) counts patients per hospital and location group. TAGET1
        ' counts those meeting tWhere, and C_COUNT also needs a non-empty BP_DATE. C_COUNT2 counts
        ' readings with both SBP below 130 and DBP below 90, and C_COUNT3 counts readings with
        ' either at 130/90 or above. SBP+0 makes MySQL compare the values as numbers. The WHERE
        ' clause repeats the patient set from BP, and also requires DISCHARGE '9'.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,IFNULL(C.VILLAGE,'') AS VILLAGE,C.VILLANAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON),'000000') AS TAMBON,COUNT(DISTINCT(CASE WHEN " & tWhere & " THEN A.PID END))  AS TAGET1,COUNT(DISTINCT(CASE WHEN BP_DATE <> '' AND  " & tWhere & " THEN A.PID END))  AS C_COUNT,COUNT(DISTINCT(CASE WHEN (SBP+0 < 130 AND DBP+0 < 90) AND  " & tWhere & " THEN A.PID END))  AS C_COUNT2,COUNT(DISTINCT(CASE WHEN (SBP+0 >= 130 OR DBP+0 >= 90) AND  " & tWhere & " THEN A.PID END))  AS C_COUNT3", "m_chronic A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) ", " WHERE A.STATUS_AF <> '8' AND (A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC  LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%') AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE CHRONIC LIKE '%I10%' AND STATUS_AF <> '8' AND TYPEDISCH = '03' ) AND DISCHARGE = '9' GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME ")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            cmdPrintReport1.Enabled = True

        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Fills ListView1 with one row per village plus a totals row, draws the covered/uncovered pie
    ''' in Chart2 and builds the report table in dsRpt2. Any exception is shown as Error002 and
    ''' leaves the output as far as it got.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strArr() As String = Nothing
        Dim tGo As Integer = 0
        Dim tSM1 As Integer = 0
        Dim tSM2 As Integer = 0
        Dim tSM3 As Integer = 0
        Dim tSM4 As Integer = 0
        Dim tAPE1 As Integer = 0
        Dim tAPE2 As Integer = 0
        Dim tAPE3 As Integer = 0

        Dim tVillage As String = ""
        ' Report table with one row per village. The column names, including FEILD5, are the names
        ' the rptDm_BP report binds to.
        Dim dt As New DataTable
        dt.Clear()

        Dim dc As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim dc2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim dc3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim dc4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim dc8 As New DataColumn("FEILD5", Type.GetType("System.String"))
        Dim dc9 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim dc10 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim dc11 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim dc12 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim dc5 As New DataColumn("FIELD10", Type.GetType("System.String"))

        dt.Columns.Add(dc)
        dt.Columns.Add(dc2)
        dt.Columns.Add(dc3)
        dt.Columns.Add(dc4)
        dt.Columns.Add(dc8)
        dt.Columns.Add(dc9)
        dt.Columns.Add(dc10)
        dt.Columns.Add(dc11)
        dt.Columns.Add(dc12)
        dt.Columns.Add(dc5)


        Try
            ListView1.Items.Clear()
            Chart2.Series("Series1").Points.Clear()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(i)
                ' Clearing dsRpt2 on every pass means it ends holding just the one table added
                ' after the loop.
                dsRpt2.Tables.Clear()
                Dim dr2 As DataRow = dt.NewRow
                With ListView1.Items
                    Dim lvw As ListViewItem = .Add(dr("TAMBON"))
                    lvw.SubItems.Add(dr("VILLAGE"))
                    ' Location label rules. Tambon code '000000' means no home location and gets
                    ' the out-of-area label. Village '00' uses the tambon name plus VILLANAME.
                    ' Otherwise the tambon name is followed by the village number with leading
                    ' zeros dropped, so "03" shows as 3.
                    If dr("TAMBON") <> "000000" Then
                        If dr("VILLAGE") = "00" Then
                            tVillage = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr("TAMBON")) & " " & dr("VILLANAME")
                            lvw.SubItems.Add(tVillage)
                        Else
                            tVillage = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr("TAMBON")) & " หมู่ " & CInt(dr("VILLAGE")).ToString("0")
                            lvw.SubItems.Add(tVillage)
                        End If
                    Else
                        tVillage = "นอกเขตฯ"
                        lvw.SubItems.Add(tVillage)
                    End If

                    lvw.SubItems.Add(CInt(dr("TAGET1")).ToString("#,##0"))
                    lvw.SubItems.Add(CInt(dr("C_COUNT")).ToString("#,##0"))
                    ' Coverage is C_COUNT out of TAGET1, and the two BP bands below are shares of
                    ' C_COUNT rather than of the target. For example, target 40, measured 30,
                    ' below 130/90 18 and at or above 12 give 75.00, 60.00 and 40.00.
                    lvw.SubItems.Add(CDbl(dr("C_COUNT") * 100 / dr("TAGET1")).ToString("#0.00"))

                    lvw.SubItems.Add(CInt(dr("C_COUNT2")).ToString("#,##0"))
                    lvw.SubItems.Add(CDbl(dr("C_COUNT2") * 100 / dr("C_COUNT")).ToString("#0.00"))

                    lvw.SubItems.Add(CInt(dr("C_COUNT3")).ToString("#,##0"))
                    lvw.SubItems.Add(CDbl(dr("C_COUNT3") * 100 / dr("C_COUNT")).ToString("#0.00"))

                    If lvw.Index Mod 2 = 0 Then
                        lvw.BackColor = Color.MintCream
                    End If

                    ' Running totals for the summary row. tSM2 is recomputed each pass as target
                    ' minus measured, so after the loop it holds the overall uncovered count for
                    ' the chart.
                    tGo += CInt(dr("TAGET1"))
                    tSM1 += CInt(dr("C_COUNT"))
                    tSM2 = tGo - tSM1
                    tSM3 += CInt(dr("C_COUNT2"))
                    tSM4 += CInt(dr("C_COUNT3"))

                    ' vHname is shown with the short unit prefix replaced by its full form.
                    dr2.Item("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    dr2.Item("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy")
                    dr2.Item("FIELD3") = tVillage
                    dr2.Item("FIELD4") = "แสดงข้อมูลการติดตามความดันเลือดในผู้ป่วยเบาหวาน"
                    dr2.Item("FEILD5") = dr("TAGET1")
                    dr2.Item("FIELD6") = dr("C_COUNT")
                    dr2.Item("FIELD8") = CDbl(dr("C_COUNT") * 100 / dr("TAGET1")).ToString("#0.00")
                    dr2.Item("FIELD9") = dr("C_COUNT2")
                    dr2.Item("FIELD10") = dr("C_COUNT3")
                    dt.Rows.Add(dr2)

                End With
            Next
            dsRpt2.Tables.Add(dt)

            'แสดงด้าน ListView1, Chart2
            With ListView1.Items.Add("")
                .SubItems.Add("")
                .SubItems.Add("รวม")
                .SubItems.Add(tGo.ToString("#,##0"))
                .SubItems.Add(tSM1.ToString("#,##0"))
                .SubItems.Add(((tSM1 * 100 / tGo)).ToString("#0.00"))

                .SubItems.Add(tSM3.ToString("#,##0"))
                .SubItems.Add(((tSM3 * 100 / tSM1)).ToString("#0.00"))

                .SubItems.Add(tSM4.ToString("#,##0"))
                .SubItems.Add(((tSM4 * 100 / tSM1)).ToString("#0.00"))
            End With

            ' The pie has two slices, measured (tSM1) and not measured (tSM2), which together sum
            ' to the total target.
            With Chart2.Series("Series1").Points
                .AddXY("ครอบคลุม", tSM1)
                .AddXY("ไม่ครอบคลุม", tSM2)
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the date bounds from the pickers so that the patient list uses the range
    ''' currently on screen. This does not run BP.
    ''' </summary>
    Private Sub cmdShow2_Click(sender As System.Object, e As System.EventArgs) Handles cmdShow2.Click
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        ShowData2()
    End Sub

    ''' <summary>
    ''' Lists individual patients from m_chronic according to the village, BP-band and hospital
    ''' filters, then hands the rows to DisplayData2. It shows the row count and enables the second
    ''' print button only when rows come back.
    ''' </summary>
    Private Sub ShowData2()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim tYear As String = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        Dim tDatewhere As String
        Dim tAmphur As String = ""
        Dim tVillage As String = ""
        Dim tBmi As String = ""

        Dim tWhere As String = ""

        tDatewhere = ""
        tAmphur = ""
        tVillage = ""
        tBmi = ""

        ' The combo value's length tells which key form it has. Eight characters are matched
        ' against province+district+tambon+village. A longer value came from the village '00'
        ' branch and is matched against the codes plus VILLANAME.
        If chkVill.Checked = True Then
            If cboVillage.SelectedValue.ToString.Length > 8 Then
                tAmphur = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),C.VILLANAME) = '" & SqlText(cboVillage.SelectedValue) & "'"
            Else
                tAmphur = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),IFNULL(C.VILLAGE,'00')) = '" & SqlText(cboVillage.SelectedValue) & "'"
            End If

        Else
            tAmphur = ""
            tBmi = ""
        End If

        ' Option 1 adds no BP condition, so every patient in the base set is listed whatever their
        ' BP_DATE. Options 2 and 3 keep only patients measured in range, whose reading falls below
        ' 130/90 or at or above it.
        If optShow1.Checked = True Then
            tBmi = " "

        ElseIf optShow2.Checked = True Then
            tBmi = " AND (SBP+0 < 130 AND DBP+0 < 90)  AND (BP_DATE >= '" & tmpDate1 & "' AND BP_DATE <= '" & tmpDate2 & "')"

        ElseIf optShow3.Checked = True Then
            tBmi = " AND (SBP+0 >= 130 OR DBP+0 >= 90)  AND (BP_DATE >= '" & tmpDate1 & "' AND BP_DATE <= '" & tmpDate2 & "') "

        End If

        Dim tHospCode As String = ""

        tHospCode = ""

        If CheckBox2.Checked = True Then
            tHospCode = " AND HOSP_RX = '" & vHcode & "'"
        Else
            tHospCode = ""
        End If

        ' The base condition matches BP and ShowData, plus DISCHARGE '9'. GROUP BY PID keeps one
        ' row per patient. Rows are ordered by village, then house number taken as a number, then
        ' name.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,C.VILLANAME,HN,CID,PRENAME,NAME,LNAME,BIRTH,BP_DATE,IFNULL(SBP,'') AS SBP,IFNULL(DBP,'') AS DBP", "m_chronic A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID)", "WHERE (A.STATUS_AF <> '8' AND TYPEDISCH = '03' AND (A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC  LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%') AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE CHRONIC LIKE '%I10%' AND STATUS_AF <> '8' AND TYPEDISCH = '03' )) " & tDatewhere & tBmi & "  " & tAmphur & tBmi & tHospCode & " AND DISCHARGE = '9'  GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)

            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True

        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"

            cmdPrintReport2.Enabled = False

        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills ListView2 and the dsRpt report table, one row per patient. CID, NAME and LNAME go
    ''' through ModEnCrypt.Decode, and a decode failure shows the error text in place of the value.
    ''' An exception elsewhere is shown with the last seen PID in the caption.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim strArr() As String = Nothing
        Dim tPrename As String = ""
        Dim tFullname As String
        Dim tAddress As String
        Dim tPID As String
        Dim tLatexam As String
        Dim tAge As String = ""
        Dim tTarget As String

        ' Report table whose FIELDn columns map to the rptHT_BP_Name report. Only FIELD1 to
        ' FIELD11 are filled.
        Dim dt As New DataTable
        dt.Clear()

        Dim dc As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim dc11 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim dc6 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim dc7 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim dc8 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim dc9 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim dc10 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim dc12 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim dc13 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim dc2 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim dc3 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim dc4 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim dc5 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim dc14 As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim dc15 As New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim dc16 As New DataColumn("FIELD16", Type.GetType("System.String"))
        Dim dc17 As New DataColumn("FIELD17", Type.GetType("System.String"))
        Dim dc18 As New DataColumn("FIELD18", Type.GetType("System.String"))
        Dim dc19 As New DataColumn("FIELD19", Type.GetType("System.String"))
        Dim dc20 As New DataColumn("FIELD20", Type.GetType("System.String"))
        Dim dc21 As New DataColumn("FIELD21", Type.GetType("System.String"))

        dt.Columns.Add(dc)
        dt.Columns.Add(dc11)
        dt.Columns.Add(dc6)
        dt.Columns.Add(dc7)
        dt.Columns.Add(dc8)
        dt.Columns.Add(dc9)
        dt.Columns.Add(dc10)
        dt.Columns.Add(dc12)
        dt.Columns.Add(dc13)
        dt.Columns.Add(dc2)
        dt.Columns.Add(dc3)
        dt.Columns.Add(dc4)
        dt.Columns.Add(dc5)
        dt.Columns.Add(dc14)
        dt.Columns.Add(dc15)
        dt.Columns.Add(dc16)
        dt.Columns.Add(dc17)
        dt.Columns.Add(dc18)
        dt.Columns.Add(dc19)
        dt.Columns.Add(dc20)
        dt.Columns.Add(dc21)


        tFullname = ""
        tAge = ""
        tAddress = ""
        tPID = ""
        tTarget = ""
        tLatexam = ""
        Try
            ListView2.Items.Clear()
            ' BeginUpdate stops ListView2 from repainting while rows are added. EndUpdate after
            ' the loop redraws it once.
            ListView2.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(i)
                dsRpt.Tables.Clear()
                Dim dr2 As DataRow = dt.NewRow
                Dim lvw As ListViewItem

                If Not IsDBNull(dr("PID")) Then
                    lvw = ListView2.Items.Add(dr("PID"))
                    tTarget = dr("PID")
                Else
                    lvw = ListView2.Items.Add("")
                End If

                If Not IsDBNull(dr("HN")) Then
                    lvw.SubItems.Add(dr("HN"))
                Else
                    lvw.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("CID")) Then
                    Try
                        lvw.SubItems.Add(ModEnCrypt.Decode(dr("CID")))
                        tPID = ModEnCrypt.Decode(dr("CID"))
                    Catch ex As Exception
                        lvw.SubItems.Add("ข้อมูลผิดพลาด")
                        tPID = ""
                    End Try
                Else
                    lvw.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("PRENAME")) Then
                    tPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If

                Try
                    lvw.SubItems.Add(tPrename & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME")))
                    tFullname = tPrename & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME"))
                Catch ex As Exception
                    lvw.SubItems.Add("ข้อมูลผิดพลาด")
                    tFullname = ""
                End Try

                If IsDBNull(dr("BIRTH")) Then
                    lvw.SubItems.Add("")
                Else
                    ' BIRTH is stored as Gregorian yyyyMMdd, so 543 is added to the year before
                    ' parsing with the current culture, which reverses the shift used for the
                    ' query dates. For example, "19800515" becomes "25230515".
                    Dim ttDate As String = (dr("BIRTH").ToString.Substring(0, 4) + 543) & dr("BIRTH").ToString.Substring(4, 4)

                    If ModEnCrypt.CheckDate(Date.ParseExact(ttDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                        Dim tDate1 As Date = Date.ParseExact(ttDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                        Dim tY As Integer = 0
                        Dim tM As Integer = 0
                        Dim tD As Integer = 0
                        Dim tResults As String = Nothing
                        Dim ts As TimeSpan
                        If tDate1 < Date.Now Then
                            ts = Date.Now - tDate1
                            ' The elapsed time is turned into a Date counted from 1 January of
                            ' year 1, so subtracting 1 from its year, month and day gives an
                            ' approximate age. For example, 1,000 days gives 0003-09-28, which
                            ' reads as 2 years 8 months 27 days. Only the year part goes into tAge
                            ' for the report.
                            Dim tAgeDate As New Date(ts.Ticks)

                            tY = tAgeDate.Year - 1
                            tM = tAgeDate.Month - 1
                            tD = tAgeDate.Day - 1
                            tResults = tY.ToString & " ปี " & tM.ToString & " เดือน " & tD.ToString & " วัน "
                            tAge = tY.ToString
                        Else
                            tResults = "วันเดือนปีเกิดไม่ถูกต้อง"
                            tAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If

                        lvw.SubItems.Add(Date.ParseExact(ttDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        lvw.SubItems.Add(tResults)
                    Else
                        lvw.SubItems.Add("")
                        lvw.SubItems.Add("")
                    End If
                End If

                tAddress = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dr("PID"))
                lvw.SubItems.Add(tAddress)

                If Not IsDBNull(dr("BP_DATE")) Then
                    If dr("BP_DATE") <> "" Then
                        ' BP_DATE gets the same +543 year shift as BIRTH before it is displayed.
                        ' An empty or null BP_DATE shows blank, which is what BP writes when there
                        ' was no visit in range.
                        lvw.SubItems.Add(Date.ParseExact(dr("BP_DATE").ToString.Substring(0, 4) + 543 & dr("BP_DATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        tLatexam = Date.ParseExact(dr("BP_DATE").ToString.Substring(0, 4) + 543 & dr("BP_DATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Else
                        lvw.SubItems.Add("")
                        tLatexam = ""
                    End If
                Else
                    lvw.SubItems.Add("")
                    tLatexam = ""
                End If

                If Not IsDBNull(dr("SBP")) Then
                    lvw.SubItems.Add(dr("SBP"))
                Else
                    lvw.SubItems.Add("")
                End If
                If Not IsDBNull(dr("DBP")) Then
                    lvw.SubItems.Add(dr("DBP"))
                Else
                    lvw.SubItems.Add("")
                End If
                If lvw.Index Mod 2 = 0 Then
                    lvw.BackColor = Color.AliceBlue
                End If

                ' FIELD1 carries the unit name and the picker range on two lines, and the same
                ' header is repeated on every row.
                dr2.Item("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy")
                dr2.Item("FIELD2") = dr("HN")
                dr2.Item("FIELD3") = "รายชื่อและข้อมูลผู้ป่วยเบาหวานที่ได้รับการติดตามความดันเลือด"
                dr2.Item("FIELD4") = tFullname
                dr2.Item("FIELD5") = tPID
                dr2.Item("FIELD6") = dr("PID")
                dr2.Item("FIELD7") = tAge
                dr2.Item("FIELD8") = tAddress
                dr2.Item("FIELD9") = tLatexam
                dr2.Item("FIELD10") = dr("SBP")
                dr2.Item("FIELD11") = dr("DBP")
                dt.Rows.Add(dr2)
            Next
            ListView2.EndUpdate()
            dsRpt.Tables.Add(dt)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002 --" & tTarget, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the per-village summary report. It is reachable only after ShowData found rows, so
    ''' dsRpt2 then holds a table.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport1.Click

        Dim vReportViewer As New frmReportView()
        Dim RateParam1 As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        vReportViewer.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDm_BP.rdlc"
        vReportViewer.ReportViewer1.LocalReport.DataSources.Clear()

        ' The data source name must match the dataset name inside rptDm_BP.rdlc, or the report
        ' finds no data.
        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        vReportViewer.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the report is prepared but the viewer dialog is never
        ' shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If

        vReportViewer.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the patient-list report from dsRpt. It is enabled only after ShowData2 returned rows,
    ''' and it follows the same test-flag exit as the summary report.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim vReportViewer As New frmReportView()
        Dim RateParam1 As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        vReportViewer.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptHT_BP_Name.rdlc"
        vReportViewer.ReportViewer1.LocalReport.DataSources.Clear()

        ' DataSet20F must match the dataset name defined in rptHT_BP_Name.rdlc.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        vReportViewer.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If

        vReportViewer.ShowDialog()
    End Sub


End Class
