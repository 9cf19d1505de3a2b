' Computes and shows, for each place, how many matching chronic-care patients (CHRONIC containing
' I10, excluding anyone with an active E10–E14 record) had a blood-pressure reading in a chosen
' date window, and how many of those readings were below or at/above 140/90. The Process button
' first runs BP, which copies each patient's latest in-window reading from m_chronicfu into
' m_chronic. ShowData then aggregates those cached values per village into ListView1, a pie chart
' and dsRpt2. The Show button lists individual patients in ListView2 and dsRpt, filtered by
' village, control status and serving unit. The print buttons pass whichever report table was
' built last to a local RDLC report.
Imports System.Globalization

Public Class frmBPinHT
    ''' <summary>
    ''' Gregorian yyyyMMdd bounds of the picker window. They are recomputed from the pickers before
    ''' every query, so the date SQL always follows the current picker values.
    ''' </summary>
    Dim tmpDate1 As String = ""
    Dim tmpDate2 As String = ""
    Dim ds As DataSet
    ''' <summary>
    ''' Report tables: dsRpt holds the per-patient list from DisplayData2, and dsRpt2 holds the
    ''' per-village summary from DisplayData. Each holds one table after a successful display.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is Object. Its Name and value members are therefore reached
    ''' by late binding, and the same instance is reused by both print buttons.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
    Dim tmpUpdate As String = ""
    Dim tmpTambon As String = ""

    ''' <summary>
    ''' Sets up both grids and the village picker, fills the default fiscal-year window, and keeps
    ''' the print buttons off until a query returns rows.
    ''' </summary>
    Private Sub frmBPinHT_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False

        Label8.Text = "รวมทั้งหมด"
        Dim ds As DataSet
        With ListView1
            ' The first two columns have zero width. They keep the raw TAMBON and VILLAGE codes on
            ' each row without showing them.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("ดำเนินการ", 120, HorizontalAlignment.Right)
            .Columns.Add("คิดเป็นร้อยละ", 100, HorizontalAlignment.Right)

            .Columns.Add("น้อยกว่า 140/90", 120, HorizontalAlignment.Right)
            .Columns.Add("คิดเป็นร้อยละ", 100, HorizontalAlignment.Right)
            .Columns.Add("140/90 ขึ้นไป", 120, HorizontalAlignment.Right)
            .Columns.Add("คิดเป็นร้อยละ", 100, HorizontalAlignment.Right)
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

            .Columns.Add("วันที่ตรวจ", 100, HorizontalAlignment.Center)
            .Columns.Add("SBP", 100, HorizontalAlignment.Center)
            .Columns.Add("DBP", 100, HorizontalAlignment.Center)
        End With

        ListView2.View = View.Details
        ListView2.GridLines = True


        ' The union feeds the village picker. Homes with a village number other than '00'
        ' (including a null village) are keyed CHANGWAT+AMPUR+TAMBON+VILLAGE. Homes with village
        ' '00' are keyed by the same prefix plus VILLANAME. A fully unknown location collapses to
        ' the out-of-area label, with the key '00000000'. ShowData2 relies on this key shape.
        ds = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT REPLACE(CONCAT('ต.',IFNULL(D.TAMBOL_NAME,'นอกเขตฯ'),' ม.', IFNULL(C.VILLAGE,'00')),'ต.นอกเขตฯ ม.00','นอกเขตฯ') AS VILLNAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLAGE),'00000000') AS TV,TAMBOL_ID,C.VILLAGE,VILLANAME FROM m_chronic A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN l_cat D ON(C.TAMBON = TAMBOL_ID AND C.AMPUR = D.AMPHUR_ID AND C.CHANGWAT = D.PROVINCE_ID) WHERE IFNULL(C.VILLAGE,'') <> '00' GROUP BY C.TAMBON,C.VILLAGE) UNION (SELECT CONCAT('ต.',IFNULL(D.TAMBOL_NAME,'นอกเขตฯ'),' ', VILLANAME) AS VILLNAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLANAME),'00000000') AS TV,TAMBOL_ID,C.VILLAGE,VILLANAME FROM m_chronic A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN l_cat D ON(C.TAMBON = TAMBOL_ID AND C.AMPUR = D.AMPHUR_ID AND C.CHANGWAT = D.PROVINCE_ID) WHERE IFNULL(C.VILLAGE,'') = '00' GROUP BY C.TAMBON,C.VILLANAME) ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        ' With no chronic rows the picker stays unbound, so SelectedValue is unset when ShowData2
        ' uses it.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If
        AutoDate()

        ' Takes the picker's year as formatted by the current culture and subtracts 543. For
        ' example, "25671001" becomes 2567-543 = 2024 & "1001" = "20241001", which is the format
        ' stored in DATE_SERV and BP_DATE.
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

    End Sub
    ''' <summary>
    ''' Sets the pickers to the October-to-September year that contains the database's current date.
    ''' The year and month are read from the first six characters of MySQL_Sysdate.
    ''' </summary>
    Private Sub AutoDate()
        Dim tYear As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)
        Dim tMonth As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 2)

        ' Months 01–09 belong to the year that started last October. For example, sysdate 256705…
        ' gives 01/10/2566 to 30/09/2567, while month 11 gives 01/10/2567 to 30/09/2568. The
        ' strings are converted to Date using the current culture.
        If CInt(tMonth) < 10 Then
            DateTimePicker1.Value = "01/10/" & (tYear - 1)
            DateTimePicker2.Value = "30/09/" & tYear

        Else
            DateTimePicker1.Value = "01/10/" & tYear
            DateTimePicker2.Value = "30/09/" & (tYear + 1)
        End If
    End Sub
    ''' <summary>
    ''' Order matters here. BP must refresh the cached SBP, DBP and BP_DATE in m_chronic before
    ''' ShowData counts them.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        tmpTambon = ""

        BP()

        ShowData()
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Rewrites the cached reading on every matching m_chronic row of each qualifying PID. The
    ''' cache is first cleared, so a patient with no reading in the window ends up with empty values
    ''' rather than a stale one. There is one update round-trip per patient, plus one select.
    ''' </summary>
    Private Sub BP()
        Dim i, J As Integer
        Dim tSTDATE As String
        Dim ds As DataSet
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        ' GROUP BY PID yields each person once, even if they have several m_chronic rows.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_chronic ", "WHERE STATUS_AF <> '8' AND TYPEDISCH = '03' AND (CHRONIC LIKE '%I10%') GROUP BY PID ")
        If ds.Tables(0).Rows.Count > 0 Then
            For i = 0 To ds.Tables(0).Rows.Count - 1
                tSTDATE = SqlText(ds.Tables(0).Rows(i).Item("PID"))

                ' Clears first so that the later query result fully replaces any value left from
                ' an earlier window.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", "SBP = '',DBP = '',BP_DATE = '' ", " PID  = '" & tSTDATE & "'")

                Dim ds2 As DataSet
                ' The dates are compared as fixed-width yyyyMMdd strings, so string order matches
                ' date order. DESC with LIMIT 1 picks the latest reading, so the loop below runs
                ' at most once.
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("SBP,DBP,A.DATE_SERV ", " m_chronicfu A ", "WHERE A.PID = '" & tSTDATE & "' AND (DATE_SERV >= '" & tmpDate1 & "' AND DATE_SERV <= '" & tmpDate2 & "') AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC LIMIT 1  ")
                If ds2.Tables(0).Rows.Count > 0 Then
                    For J = 0 To ds2.Tables(0).Rows.Count - 1
                        ' Values are escaped through SqlText because they are spliced straight
                        ' into the SET clause.
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", "SBP = '" & SqlText(ds2.Tables(0).Rows(J).Item("SBP")) & "',DBP = '" & SqlText(ds2.Tables(0).Rows(J).Item("DBP")) & "',BP_DATE = '" & SqlText(ds2.Tables(0).Rows(J).Item("DATE_SERV")) & "' ", " PID  = '" & tSTDATE & "'")
                    Next
                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", "SBP = '',DBP = '',BP_DATE = ''  ", " PID  = '" & tSTDATE & "'")
                End If

            Next
        Else
        End If
    End Sub
    ''' <summary>
    ''' Escapes a value for use inside a single-quoted MySQL literal. Convert.ToString turns Nothing
    ''' and DBNull into an empty string, so null columns become ''.
    ''' </summary>
    Private Function SqlText(value As Object) As String
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(Convert.ToString(value))
    End Function
    ''' <summary>
    ''' Builds the per-place summary from the cached m_chronic values and enables the summary report
    ''' only when at least one group comes back.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        Dim vWhere As String = ""
        ListView2.Items.Clear()

        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        ' When CheckBox2 is checked, only patients whose HOSP_RX equals vHcode are counted. The
        ' BP_DATE range is part of every counting condition either way.
        If CheckBox2.Checked = True Then
            vWhere = " HOSP_RX = '" & vHcode & "' AND TYPEDISCH = '03' AND (BP_DATE >= '" & tmpDate1 & "' AND BP_DATE <= '" & tmpDate2 & "')"
        Else
            vWhere = " TYPEDISCH = '03' AND (BP_DATE >= '" & tmpDate1 & "' AND BP_DATE <= '" & tmpDate2 & "') "
        End If
        ' One row per HOSPCODE, tambon, village and village name. TAGET1 counts distinct PIDs
        ' meeting vWhere, and C_COUNT adds a non-empty BP_DATE. C_COUNT2 counts readings below
        ' 140/90 on both values, and C_COUNT3 counts either value at or above the limit. Adding +0
        ' makes MySQL compare the text as numbers. A person without a home gets TAMBON '000000'.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,IFNULL(C.VILLAGE,'') AS VILLAGE,C.VILLANAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON),'000000') AS TAMBON," & "COUNT(DISTINCT(CASE WHEN " & vWhere & " THEN A.PID END))  AS TAGET1," & "COUNT(DISTINCT(CASE WHEN BP_DATE <> '' AND  " & vWhere & " THEN A.PID END))  AS C_COUNT," _
                                       & "COUNT(DISTINCT(CASE WHEN (SBP+0 < 140 AND DBP+0 < 90) AND  " & vWhere & " THEN A.PID END))  AS C_COUNT2," _
                                       & "COUNT(DISTINCT(CASE WHEN (SBP+0 >= 140 OR DBP+0 >= 90) AND  " & vWhere & " THEN A.PID END))  AS C_COUNT3", "m_chronic A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) ", " WHERE (A.STATUS_AF <> '8' AND (A.CHRONIC LIKE '%I10%' ))  AND DISCHARGE = '9' AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC  LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND STATUS_AF <> '8' AND TYPEDISCH = '03' ) GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME ")
        ' With no groups, the grid is emptied here. DisplayData is not called, so the chart and
        ' dsRpt2 keep their previous content.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Fills ListView1 with one line per group plus a total line, fills the coverage pie chart, and
    ''' builds the report table in dsRpt2. Any error stops the fill and is shown in a message box.
    ''' </summary>
    Private Sub DisplayData(ds As DataSet)
        Dim ff As String() = Nothing
        Dim str As System.Data.DataColumn
        Dim str1 As System.Data.DataColumn
        Dim str2 As System.Data.DataColumn
        Dim str3 As System.Data.DataColumn
        Dim str4 As System.Data.DataColumn
        Dim str5 As System.Data.DataColumn
        Dim str6 As System.Data.DataColumn
        Dim str7 As System.Data.DataColumn
        Dim str8 As System.Data.DataColumn
        Dim str9 As System.Data.DataColumn
        Dim dr As DataRow
        Dim dr2 As DataRow
        Dim lvi As ListViewItem
        Dim SumT1 As Integer = 0
        Dim SumTP As Integer = 0
        Dim SumTF As Integer = 0
        Dim SumTP1 As Integer = 0
        Dim SumTP1_40 As Integer = 0
        Dim SumTP1_90 As Integer = 0
        Dim SumTP2_40 As Integer = 0
        Dim SumTP2_90 As Integer = 0
        Dim tmpHosp As String = ""
        ' The column names must match the fields of rptHT_BP.rdlc, including the spelling
        ' "FEILD5". FIELD7 is never filled.
        Dim dt1 As New DataTable()
        dt1.Clear()

        str = New System.Data.DataColumn("FIELD1", System.Type.GetType("System.String"))
        str1 = New System.Data.DataColumn("FIELD2", System.Type.GetType("System.String"))
        str2 = New System.Data.DataColumn("FIELD3", System.Type.GetType("System.String"))
        str3 = New System.Data.DataColumn("FIELD4", System.Type.GetType("System.String"))
        str4 = New System.Data.DataColumn("FEILD5", System.Type.GetType("System.String"))
        str5 = New System.Data.DataColumn("FIELD6", System.Type.GetType("System.String"))
        str6 = New System.Data.DataColumn("FIELD7", System.Type.GetType("System.String"))
        str7 = New System.Data.DataColumn("FIELD8", System.Type.GetType("System.String"))
        str8 = New System.Data.DataColumn("FIELD9", System.Type.GetType("System.String"))
        str9 = New System.Data.DataColumn("FIELD10", System.Type.GetType("System.String"))

        dt1.Columns.Add(str)
        dt1.Columns.Add(str1)
        dt1.Columns.Add(str2)
        dt1.Columns.Add(str3)
        dt1.Columns.Add(str4)
        dt1.Columns.Add(str5)
        dt1.Columns.Add(str6)
        dt1.Columns.Add(str7)
        dt1.Columns.Add(str8)
        dt1.Columns.Add(str9)

        Try
            ListView1.Items.Clear()
            Chart2.Series("Series1").Points.Clear()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                ' Clearing dsRpt2 on every row leaves it empty until the table is attached once
                ' after the loop.
                dsRpt2.Tables.Clear()
                dr2 = dt1.NewRow
                ' Row values are Object, so these calls and the arithmetic below rely on late
                ' binding and implicit conversion.
                lvi = ListView1.Items.Add(ds.Tables(0).Rows(i)("TAMBON"))
                lvi.SubItems.Add(ds.Tables(0).Rows(i)("VILLAGE"))

                ' Chooses the place label. '000000' gives the out-of-area text. Village '00' gives
                ' the tambon name plus VILLANAME. Otherwise it gives the tambon name plus the
                ' village number.
                If ds.Tables(0).Rows(i)("TAMBON") <> "000000" Then
                    If ds.Tables(0).Rows(i)("VILLAGE") = "00" Then
                        tmpHosp = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(ds.Tables(0).Rows(i)("TAMBON")) & " " & ds.Tables(0).Rows(i)("VILLANAME")
                        lvi.SubItems.Add(tmpHosp)
                    Else
                        ' CInt drops the leading zero, so village "03" shows as "หมู่ 3".
                        tmpHosp = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(ds.Tables(0).Rows(i)("TAMBON")) & " หมู่ " & CInt(ds.Tables(0).Rows(i)("VILLAGE")).ToString("0")
                        lvi.SubItems.Add(tmpHosp)
                    End If
                Else
                    tmpHosp = "นอกเขตฯ"
                    lvi.SubItems.Add(tmpHosp)
                End If

                lvi.SubItems.Add(CInt(ds.Tables(0).Rows(i)("TAGET1")).ToString("#,##0"))
                lvi.SubItems.Add(CInt(ds.Tables(0).Rows(i)("C_COUNT")).ToString("#,##0"))
                ' This is the share of the target with a reading. For example, 45 of 60 gives
                ' 45*100/60 = 75.00. The / operator divides as Double, so a zero denominator gives
                ' Infinity or NaN text instead of an exception.
                lvi.SubItems.Add(CDbl((ds.Tables(0).Rows(i)("C_COUNT") * 100) / ds.Tables(0).Rows(i)("TAGET1")).ToString("#0.00"))

                lvi.SubItems.Add(CInt(ds.Tables(0).Rows(i)("C_COUNT2")).ToString("#,##0"))
                ' The controlled and uncontrolled shares are taken over C_COUNT (those with a
                ' reading), not over the target.
                lvi.SubItems.Add(CDbl((ds.Tables(0).Rows(i)("C_COUNT2") * 100) / ds.Tables(0).Rows(i)("C_COUNT")).ToString("#0.00"))

                lvi.SubItems.Add(CInt(ds.Tables(0).Rows(i)("C_COUNT3")).ToString("#,##0"))
                lvi.SubItems.Add(CDbl((ds.Tables(0).Rows(i)("C_COUNT3") * 100) / ds.Tables(0).Rows(i)("C_COUNT")).ToString("#0.00"))

                ' Alternate rows get a tint. The total line added after the loop is tinted only if
                ' its index is even.
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If

                SumT1 += ds.Tables(0).Rows(i)("TAGET1")
                SumTP1 += ds.Tables(0).Rows(i)("C_COUNT")
                ' SumTF is the running count of target patients without a reading. After the loop,
                ' it feeds the "not covered" slice of the chart.
                SumTF = SumT1 - SumTP1

                SumTP2_40 += ds.Tables(0).Rows(i)("C_COUNT2")
                SumTP2_90 += ds.Tables(0).Rows(i)("C_COUNT3")


                ' The header texts are repeated on every report row so the report can read them
                ' from any row. "รพ.สต." is spelled out in full for the unit name.
                dr2("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                dr2("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy")
                dr2("FIELD3") = tmpHosp
                dr2("FIELD4") = "แสดงข้อมูลการติดตามความดันเลือดในผู้ป่วยความดันโลหิตสูง"

                ' Counts are stored as strings, because every report column is typed String.
                dr2("FEILD5") = ds.Tables(0).Rows(i)("TAGET1")
                dr2("FIELD6") = ds.Tables(0).Rows(i)("C_COUNT")
                dr2("FIELD8") = CDbl((ds.Tables(0).Rows(i)("C_COUNT") * 100) / ds.Tables(0).Rows(i)("TAGET1")).ToString("#0.00")
                dr2("FIELD9") = ds.Tables(0).Rows(i)("C_COUNT2")
                dr2("FIELD10") = ds.Tables(0).Rows(i)("C_COUNT3")

                dt1.Rows.Add(dr2)


            Next

            ' The report table is attached only after all rows succeed. An exception inside the
            ' loop leaves dsRpt2 without a table.
            dsRpt2.Tables.Add(dt1)
            lvi = ListView1.Items.Add("")
            lvi.SubItems.Add("")
            lvi.SubItems.Add("รวม")
            lvi.SubItems.Add(SumT1.ToString("#,##0"))
            lvi.SubItems.Add(SumTP1.ToString("#,##0"))
            ' The total percentages use the same formulas as the per-row ones, applied to the
            ' summed counts. For example, totals of 120 target, 90 read and 60 controlled give
            ' 75.00 and 66.67.
            lvi.SubItems.Add(CDbl((SumTP1 * 100) / SumT1).ToString("#0.00"))

            lvi.SubItems.Add(SumTP2_40.ToString("#,##0"))
            lvi.SubItems.Add(CDbl((SumTP2_40 * 100) / SumTP1).ToString("#0.00"))
            lvi.SubItems.Add(SumTP2_90.ToString("#,##0"))
            lvi.SubItems.Add(CDbl((SumTP2_90 * 100) / SumTP1).ToString("#0.00"))

            ' The pie has two slices, covered and not covered, and together they add up to SumT1.
            Chart2.Series("Series1").Points.AddXY("ครอบคลุม", SumTP1)
            Chart2.Series("Series1").Points.AddXY("ไม่ครอบคลุม", SumTF)

        Catch ex As Exception
            ' The message box is the only error handling. The list may be left partly filled.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the shared date bounds before listing, because optShow2 and optShow3 use them.
    ''' </summary>
    Private Sub cmdShow2_Click(sender As Object, e As EventArgs) Handles cmdShow2.Click
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        ShowData2()
    End Sub
    ''' <summary>
    ''' Lists individual patients from the cached m_chronic values, using the same base filters as
    ''' ShowData. It shows the row count and enables the patient report only when rows are found.
    ''' </summary>
    Private Sub ShowData2()
        Dim ds As DataSet
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim vSTDate As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)


        Dim tmpVill As String = ""
        Dim tmpVill2 As String = ""
        Dim tmpAF As String = ""
        Dim tmpBP As String = ""

        If chkVill.Checked Then
            ' Keys longer than 8 characters are treated as name-based keys from the village-'00'
            ' branch of the picker query, so they are matched against VILLANAME. Other keys are
            ' matched against the village code, with nulls read as '00', as in the picker query.
            ' Single quotes are doubled before being put in the literal.
            If Me.cboVillage.SelectedValue.ToString().Length > 8 Then
                tmpVill = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),C.VILLANAME) = '" & Me.cboVillage.SelectedValue.ToString().Replace("'", "''") & "'"
            Else
                tmpVill = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),IFNULL(C.VILLAGE,'00')) = '" & Me.cboVillage.SelectedValue.ToString().Replace("'", "''") & "'"
            End If

        Else
            tmpVill = ""
            tmpVill2 = ""
        End If
        ' optShow1 adds no reading or date condition, so it lists every matching patient whether
        ' or not they have a reading. The other two options apply the same thresholds and window
        ' as C_COUNT2 and C_COUNT3.
        If optShow1.Checked = True Then
            tmpBP = " "
        ElseIf optShow2.Checked = True Then
            tmpBP = " AND (SBP+0 < 140 AND DBP+0 < 90) AND (BP_DATE >= '" & tmpDate1 & "' AND BP_DATE <= '" & tmpDate2 & "')  "
        ElseIf optShow3.Checked = True Then
            tmpBP = " AND (SBP+0 >= 140 OR DBP+0 >= 90) AND (BP_DATE >= '" & tmpDate1 & "' AND BP_DATE <= '" & tmpDate2 & "') "

        End If
        Dim tmpRx As String = ""
        ' This applies the same serving-unit restriction as CheckBox2 in ShowData.
        If CheckBox2.Checked = True Then
            tmpRx = " AND HOSP_RX = '" & vHcode & "'"
        Else
            tmpRx = ""
        End If

        ' GROUP BY A.PID gives one line per person. C.HOUSE+0 sorts house numbers numerically
        ' within each village. SBP and DBP are turned into '' when null, so the display never sees
        ' DBNull for them.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,C.VILLANAME,HN,CID,PRENAME,NAME,LNAME,BIRTH,BP_DATE,IFNULL(SBP,'') AS SBP,IFNULL(DBP,'') AS DBP", "m_chronic A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID)", "WHERE (A.STATUS_AF <> '8' AND TYPEDISCH = '03' AND (A.CHRONIC LIKE '%I10%' )) " & tmpAF & tmpBP & "  " & tmpVill & tmpBP & tmpRx & "  AND DISCHARGE = '9' AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC  LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND STATUS_AF <> '8' AND TYPEDISCH = '03' ) GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            ' The count is the number of patients returned, not the number of readings.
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
    ''' Fills ListView2 and the per-patient report table in dsRpt. It decodes the stored CID and
    ''' names, derives an age from BIRTH, and converts stored dates into the culture's calendar for
    ''' display.
    ''' </summary>
    Private Sub DisplayData2(ds As DataSet)
        Dim ff As String() = Nothing
        Dim str As System.Data.DataColumn
        Dim str1 As System.Data.DataColumn
        Dim str2 As System.Data.DataColumn
        Dim str3 As System.Data.DataColumn
        Dim str4 As System.Data.DataColumn
        Dim str5 As System.Data.DataColumn
        Dim str6 As System.Data.DataColumn
        Dim str7 As System.Data.DataColumn
        Dim str8 As System.Data.DataColumn
        Dim str9 As System.Data.DataColumn
        Dim str10 As System.Data.DataColumn
        Dim str11 As System.Data.DataColumn
        Dim str12 As System.Data.DataColumn
        Dim str13 As System.Data.DataColumn
        Dim str14 As System.Data.DataColumn
        Dim str15 As System.Data.DataColumn
        Dim str16 As System.Data.DataColumn
        Dim str17 As System.Data.DataColumn
        Dim str18 As System.Data.DataColumn
        Dim str19 As System.Data.DataColumn
        Dim str20 As System.Data.DataColumn

        Dim tmpPrename As String = ""
        Dim dr As DataRow
        Dim dr2 As DataRow
        Dim lvi As ListViewItem
        Dim nAge As String
        Dim nAddr As String
        Dim nCID As String
        Dim nName As String
        Dim nDate As String
        Dim nPID As String

        Dim dt1 As New DataTable()
        dt1.Clear()

        ' Columns FIELD12 to FIELD21 exist for rptHT_BP_Name.rdlc but are never filled.
        str = New System.Data.DataColumn("FIELD1", System.Type.GetType("System.String"))
        str1 = New System.Data.DataColumn("FIELD2", System.Type.GetType("System.String"))
        str2 = New System.Data.DataColumn("FIELD3", System.Type.GetType("System.String"))
        str3 = New System.Data.DataColumn("FIELD4", System.Type.GetType("System.String"))
        str4 = New System.Data.DataColumn("FIELD5", System.Type.GetType("System.String"))
        str5 = New System.Data.DataColumn("FIELD6", System.Type.GetType("System.String"))
        str6 = New System.Data.DataColumn("FIELD7", System.Type.GetType("System.String"))
        str7 = New System.Data.DataColumn("FIELD8", System.Type.GetType("System.String"))
        str8 = New System.Data.DataColumn("FIELD9", System.Type.GetType("System.String"))
        str9 = New System.Data.DataColumn("FIELD10", System.Type.GetType("System.String"))
        str10 = New System.Data.DataColumn("FIELD11", System.Type.GetType("System.String"))
        str11 = New System.Data.DataColumn("FIELD12", System.Type.GetType("System.String"))
        str12 = New System.Data.DataColumn("FIELD13", System.Type.GetType("System.String"))
        str13 = New System.Data.DataColumn("FIELD14", System.Type.GetType("System.String"))
        str14 = New System.Data.DataColumn("FIELD15", System.Type.GetType("System.String"))
        str15 = New System.Data.DataColumn("FIELD16", System.Type.GetType("System.String"))
        str16 = New System.Data.DataColumn("FIELD17", System.Type.GetType("System.String"))
        str17 = New System.Data.DataColumn("FIELD18", System.Type.GetType("System.String"))
        str18 = New System.Data.DataColumn("FIELD19", System.Type.GetType("System.String"))
        str19 = New System.Data.DataColumn("FIELD20", System.Type.GetType("System.String"))
        str20 = New System.Data.DataColumn("FIELD21", System.Type.GetType("System.String"))

        dt1.Columns.Add(str)
        dt1.Columns.Add(str1)
        dt1.Columns.Add(str2)
        dt1.Columns.Add(str3)
        dt1.Columns.Add(str4)
        dt1.Columns.Add(str5)
        dt1.Columns.Add(str6)
        dt1.Columns.Add(str7)
        dt1.Columns.Add(str8)
        dt1.Columns.Add(str9)
        dt1.Columns.Add(str10)
        dt1.Columns.Add(str11)
        dt1.Columns.Add(str12)
        dt1.Columns.Add(str13)
        dt1.Columns.Add(str14)
        dt1.Columns.Add(str15)
        dt1.Columns.Add(str16)
        dt1.Columns.Add(str17)
        dt1.Columns.Add(str18)
        dt1.Columns.Add(str19)
        dt1.Columns.Add(str20)

        nName = ""
        nAge = ""
        nAddr = ""
        nCID = ""
        nPID = ""
        nDate = ""
        Try
            ListView2.Items.Clear()
            ' BeginUpdate holds back redrawing until EndUpdate after the loop, so a long list is
            ' not repainted row by row.
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                dsRpt.Tables.Clear()

                dr2 = dt1.NewRow
                If Not IsDBNull(ds.Tables(0).Rows(i)("PID")) Then
                    lvi = ListView2.Items.Add(ds.Tables(0).Rows(i)("PID"))
                    nPID = ds.Tables(0).Rows(i)("PID")

                Else
                    lvi = ListView2.Items.Add("")

                End If
                If Not IsDBNull(ds.Tables(0).Rows(i)("HN")) Then
                    lvi.SubItems.Add(ds.Tables(0).Rows(i)("HN"))
                Else
                    lvi.SubItems.Add("-")

                End If
                If Not IsDBNull(ds.Tables(0).Rows(i)("CID")) Then
                    Try
                        ' The stored value is decoded twice, once for the grid and once for the
                        ' report. A decode failure shows the error text in the grid and leaves the
                        ' report field empty.
                        lvi.SubItems.Add(ModEnCrypt.Decode(ds.Tables(0).Rows(i)("CID")))
                        nCID = ModEnCrypt.Decode(ds.Tables(0).Rows(i)("CID"))
                    Catch ex As Exception
                        lvi.SubItems.Add("ข้อมูลผิดพลาด")
                        nCID = ""
                    End Try

                Else
                    lvi.SubItems.Add("-")

                End If
                ' tmpPrename is declared outside the loop and is assigned only when PRENAME is not
                ' null.
                If Not IsDBNull(ds.Tables(0).Rows(i)("PRENAME")) Then
                    tmpPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(ds.Tables(0).Rows(i)("PRENAME"))
                End If
                Try
                    ' The full name is built from the title lookup plus the decoded first and last
                    ' names. If either decode fails, the whole name is replaced by the error text.
                    lvi.SubItems.Add(tmpPrename & ModEnCrypt.Decode(ds.Tables(0).Rows(i)("NAME")) & " " & ModEnCrypt.Decode(ds.Tables(0).Rows(i)("LNAME")))
                    nName = tmpPrename & ModEnCrypt.Decode(ds.Tables(0).Rows(i)("NAME")) & " " & ModEnCrypt.Decode(ds.Tables(0).Rows(i)("LNAME"))
                Catch ex As Exception
                    lvi.SubItems.Add("ข้อมูลผิดพลาด")
                    nName = ""
                End Try
                If IsDBNull(ds.Tables(0).Rows(i)("BIRTH")) Then
                    lvi.SubItems.Add("")
                Else
                    ' BIRTH is stored as a Gregorian yyyyMMdd. Adding 543 to the year and parsing
                    ' with the current culture gives the same day. For example, "19800515" becomes
                    ' 1980+543 = 2523 & "0515" = "25230515". A string plus a number adds
                    ' numerically here before & concatenates.
                    Dim BIRTH As String = ds.Tables(0).Rows(i)("BIRTH").ToString.Substring(0, 4) + 543 & ds.Tables(0).Rows(i)("BIRTH").ToString.Substring(4, 4)
                    If ModEnCrypt.CheckDate(Date.ParseExact(BIRTH, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then

                        Dim dateAndTime As Date = Date.ParseExact(BIRTH, "yyyyMMdd", CultureInfo.CurrentCulture)
                        Dim a As Integer = 0
                        Dim b As Integer = 0
                        Dim c As Integer = 0
                        Dim tAge As String = Nothing
                        ' A birth date that is not in the past gives the invalid-date text instead
                        ' of an age.
                        If dateAndTime < Date.Now Then

                            Dim d As TimeSpan = Date.Now - dateAndTime
                            ' The elapsed ticks are turned into a date counted from 1 January of
                            ' year 1. Subtracting 1 from its year, month and day gives years,
                            ' months and days. For example, 400 days becomes 5 February of year 2,
                            ' which shows as 1 year, 1 month and 4 days.
                            Dim date1 = New Date(d.Ticks)

                            ' Only the whole years go into the report's age field, while the grid
                            ' shows the full text.
                            a = date1.Year - 1
                            b = date1.Month - 1
                            c = date1.Day - 1

                            tAge = a.ToString & " ปี " & b.ToString & " เดือน " & c.ToString & " วัน "
                            nAge = a.ToString
                        Else
                            tAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                            nAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        lvi.SubItems.Add(Date.ParseExact(BIRTH, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        lvi.SubItems.Add(tAge)
                    Else
                        lvi.SubItems.Add("")
                        lvi.SubItems.Add("")
                    End If
                End If
                ' The address comes from a separate lookup per patient, so there is one extra
                ' query per row.
                nAddr = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(ds.Tables(0).Rows(i)("PID"))
                lvi.SubItems.Add(nAddr)
                If Not IsDBNull(ds.Tables(0).Rows(i)("BP_DATE")) Then
                    If ds.Tables(0).Rows(i)("BP_DATE") <> "" Then
                        ' This uses the same +543 conversion as BIRTH. An empty cached BP_DATE (a
                        ' patient without a reading under optShow1) shows an empty date.
                        lvi.SubItems.Add(Date.ParseExact((ds.Tables(0).Rows(i)("BP_DATE").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(i)("BP_DATE").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        nDate = Date.ParseExact((ds.Tables(0).Rows(i)("BP_DATE").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(i)("BP_DATE").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Else
                        lvi.SubItems.Add("")
                        nDate = ""
                    End If
                Else
                    lvi.SubItems.Add("")
                    nDate = ""
                End If
                If Not IsDBNull(ds.Tables(0).Rows(i)("SBP")) Then
                    lvi.SubItems.Add(ds.Tables(0).Rows(i)("SBP"))
                Else
                    lvi.SubItems.Add("")
                End If
                If Not IsDBNull(ds.Tables(0).Rows(i)("DBP")) Then
                    lvi.SubItems.Add(ds.Tables(0).Rows(i)("DBP"))
                Else
                    lvi.SubItems.Add("")
                End If
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.AliceBlue
                End If

                ' This report header is repeated on every row. It combines the unit name and the
                ' displayed date window on two lines.
                dr2("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine _
                                & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy")


                ' HN, PID, SBP and DBP are copied raw. The report's name, CID, age, address and
                ' date come from the decoded or formatted values built above.
                dr2("FIELD2") = ds.Tables(0).Rows(i)("HN")
                dr2("FIELD3") = "รายชื่อและข้อมูลผู้ป่วยความดันโลหิตสูงที่ได้รับการติดตามความดันเลือด"
                dr2("FIELD4") = nName
                dr2("FIELD5") = nCID
                dr2("FIELD6") = ds.Tables(0).Rows(i)("PID")
                dr2("FIELD7") = nAge
                dr2("FIELD8") = nAddr
                dr2("FIELD9") = nDate
                dr2("FIELD10") = ds.Tables(0).Rows(i)("SBP")
                dr2("FIELD11") = ds.Tables(0).Rows(i)("DBP")

                dt1.Rows.Add(dr2)

            Next
            ' EndUpdate is reached only when every row succeeds.
            ListView2.EndUpdate()

            dsRpt.Tables.Add(dt1)

        Catch ex As Exception
            ' The caption carries the last PID that was read, which helps locate the row that
            ' failed.
            MessageBox.Show(ex.Message, "Error002 --" & nPID, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the village summary built by DisplayData. It is enabled only after ShowData has
    ''' returned groups.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim F As New frmReportView
        Dim param As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        F.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptHT_BP.rdlc"
        F.ReportViewer1.LocalReport.DataSources.Clear()
        ' The data source name must match the dataset name defined in rptHT_BP.rdlc, or the report
        ' cannot bind its fields.
        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        F.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When strForTest is "1", the viewer is set up but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            F.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Shows the patient list built by DisplayData2. It is enabled only after ShowData2 has
    ''' returned rows.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        Dim F As New frmReportView
        Dim param As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        F.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptHT_BP_Name.rdlc"
        F.ReportViewer1.LocalReport.DataSources.Clear()
        ' The data source name must match the dataset in rptHT_BP_Name.rdlc. Because this shared
        ' data source object is reused, its name and table are overwritten on each print.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        F.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
        Else
            F.ShowDialog()
        End If
    End Sub

End Class
