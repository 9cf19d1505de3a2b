' Drives a report form on breastfeeding among children aged 0 to 6 months: a processing step
' computes ages and flags visits in the database, a summary grid and chart count children by
' village, and a name list can be filtered and printed. The Process button runs UPDATE_REMARK,
' then NUTRI, then ShowUpdate and ShowData, in that order. UPDATE_REMARK writes the AGEMONTH and
' REMARK values that both queries filter on. Each display method fills a ListView and also builds
' a string DataTable into dsRpt2 or dsRpt, and the print handlers bind those tables to RDLC
' reports. Dates are stored with a year 543 lower than the year used in the date pickers and
' labels, so every read adds 543 and every write subtracts it.
Imports System.Globalization
Imports Microsoft.Reporting.WinForms
Public Class frmMomMilk

    Private Sub frmMomMilk_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Both print buttons stay off until a query returns rows, because the print handlers read
        ' Tables(0) of report DataSets that only the display methods fill.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False

        ' The labels are cleared so that the check after ShowUpdate can tell whether a saved
        ' processing run exists.
        Label4.Text = ""
        Label5.Text = ""

        Dim ds As DataSet

        ' Builds the village list from two SELECTs joined by UNION. Numbered villages get the key
        ' TAMBOL_ID+VILLAGE. Rows with VILLAGE '00' get the key TAMBOL_ID+VILLANAME and show the
        ' name instead of a number. ShowDataName tells the two key kinds apart by their length.
        ' VILLANAME+0 makes MySQL sort that column numerically.
        ds = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME " & _
                        "FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME," & _
                        "A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")

        ' With no village rows the combo box keeps no data source, so SelectedValue is not set for
        ' the village filter.
        If ds.Tables(0).Rows.Count > 0 Then

            With cboVillage

                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0

            End With

        End If

        ' The first two columns have width 0. They hold the TAMBON and VILLAGE keys of each row
        ' out of sight, and DisplayData adds its sub-items in exactly this column order.
        With ListView1

            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("ดำเนินการ", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
            .Columns.Add("นมแม่", 100, HorizontalAlignment.Right)
            .Columns.Add("นมแม่แ+น้ำ", 100, HorizontalAlignment.Right)
            .Columns.Add("นมแม่+นมผสม", 100, HorizontalAlignment.Right)
            .Columns.Add("นมผสม", 100, HorizontalAlignment.Right)

        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2

            ' ROWID and the raw DATE_SERV are also kept in zero-width columns. DisplayData2 must
            ' add sub-items in this same order.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("อาหาร", 80, HorizontalAlignment.Center)

        End With

        ListView2.View = View.Details
        ListView2.GridLines = True

        ' The grid is filled on open only when ShowUpdate found a stored processing timestamp,
        ' which it signals by setting Label4.
        ShowUpdate()
        If Label4.Text <> "" Then
            ShowData()
        End If


    End Sub

    ''' <summary>
    ''' Reads the saved run from the l_reports row with ROWID 24. It puts the run time into the
    ''' window title, puts the saved date range into Label4/Label5, and sets both date pickers, so
    ''' later queries reuse the last processed range.
    ''' </summary>
    Private Sub ShowUpdate()

        Dim ds As DataSet
        Dim tmp As String = ""

        ' IFNULL turns NULL columns into empty strings, so the comparison with "" below works and
        ' ToString never meets DBNull.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '24' ")

        If ds.Tables(0).Rows.Count > 0 Then

            ' An empty D_UPDATE means the processing step has never been run, and the title then
            ' gets a "not processed yet" note instead.
            If ds.Tables(0).Rows(0)("D_UPDATE") <> "" Then

                tmp = ds.Tables(0).Rows(0)("D_UPDATE")

                ' D_UPDATE is read as 14 characters yyyyMMddHHmmss. The year part is raised by 543
                ' and the rest is appended, so "20240115083000" becomes "25670115083000" before it
                ' is parsed with the current culture and formatted for display.
                Me.Text &= " (ประมวลผลครั้งล่าสุดเมือ " & DateTime.ParseExact(CDbl(tmp.ToString.Substring(0, 4)) + 543 & tmp.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
                tmpUpdate = DateTime.ParseExact(CDbl(tmp.ToString.Substring(0, 4)) + 543 & tmp.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")

                ' DATE_START and DATE_END are 8-character yyyyMMdd values. For example, "20240101"
                ' is shifted to "25670101", then parsed and shown as day, month name and year.
                Label4.Text = DateTime.ParseExact(CDbl(ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Label5.Text = DateTime.ParseExact(CDbl(ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                ' The "dd/MM/yyyy" string is converted back to a Date by Visual Basic's implicit
                ' string conversion when it is assigned to Value, so it depends on the current
                ' culture reading that pattern.
                DateTimePicker1.Value = DateTime.ParseExact(CDbl(ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                DateTimePicker2.Value = DateTime.ParseExact(CDbl(ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")

            Else
                Me.Text &= " (ยังไม่มีการประมวลผลข้อมูล)"

            End If

        End If

    End Sub

    ''' <summary>
    ''' The order matters: ages and flags are written first, then the range is saved, then the
    ''' labels are reloaded, and only then is the summary queried against the fresh flags.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor

        UPDATE_REMARK()
        NUTRI()

        ShowUpdate()
        ShowData()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Recomputes derived columns in m_nutrition for the range chosen in the pickers. Every later
    ''' count depends on REMARK and AGEMONTH as they are left here.
    ''' </summary>
    Private Sub UPDATE_REMARK()

        ' All REMARK flags are reset first, so only the second update below decides which rows
        ' count as '1'.
        ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("m_nutrition", "REMARK = '0'")

        ' AGEMONTH is the whole-month difference between the end date and BIRTH, with days
        ' ignored. For example, an end date of 20240630 and a birth of 20240115 give
        ' period_diff(202406, 202401) = 5. The end date's year is lowered by 543 to match stored
        ' dates.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN m_person B ON(A.PID = B.PID AND A.HOSPCODE = B.HOSPCODE)", " AGEMONTH = period_diff(date_format(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ", '%Y%m'), date_format(BIRTH, '%Y%m'))", "  A.STATUS_AF <> '8'")

        ' Flags one row per PID: the latest DATE_SERV among that person's records whose STATUS_AF
        ' is not '8'. The row is flagged only if it falls inside the picker range and AGEMONTH is
        ' at most 6. This needs the AGEMONTH values written just above.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN m_person B ON(A.PID = B.PID) INNER JOIN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_nutrition WHERE STATUS_AF <> '8'  GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)", "REMARK = '1'", " AGEMONTH <= 6 AND (A.DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) AND B.STATUS_AF <> '8'")

    End Sub

    ''' <summary>
    ''' Saves the processing time, the user and the picker range to the ROWID 24 row of l_reports.
    ''' ShowUpdate reads them back from there.
    ''' </summary>
    Private Sub NUTRI()

        ' MySQL_Sysdate is read as a string whose first four characters are a year, lowered by 543
        ' here, followed by ten more characters, giving the 14-character form ShowUpdate expects.
        Dim tmp As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

        ' The dates are stored with the year 543 lower than the picker year. For example, a picker
        ' year of 2567 with 0131 is stored as "20240131", which ShowUpdate turns back into 2567.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_reports", "D_UPDATE = '" & tmp & "',USER_REC = '" & vUSERID & "',DATE_END = '" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "',DATE_START = '" & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "'", "ROWID = '24'")

    End Sub

    ''' <summary>
    ''' Queries per-village counts for the picker range and hands them to DisplayData. With no rows
    ''' it empties the grid and turns printing off.
    ''' </summary>
    Private Sub ShowData()

        Dim ds As DataSet

        Cursor.Current = Cursors.WaitCursor

        ' One row per hospital code, tambon and village. TAGET1 counts distinct people aged up to
        ' 6 months at the end date, taken straight from BIRTH. NUTRI1 counts distinct people with
        ' a non-empty FOOD, REMARK '1' and a visit in range. FOOD1 to FOOD4 count flagged in-range
        ' rows per food code. The LEFT JOIN keeps people with no nutrition row, because IFNULL
        ' turns their NULL STATUS_AF into '', which passes both status tests.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON,COUNT(DISTINCT(CASE WHEN period_diff(date_format(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ", '%Y%m'), date_format(BIRTH, '%Y%m'))  <= 6 " & _
                        " THEN A.PID END)) AS TAGET1,COUNT(DISTINCT(CASE WHEN IFNULL(FOOD,'') <> '' AND AGEMONTH <= 6 AND REMARK = '1' " & _
                        " AND (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") THEN A.PID END))  AS NUTRI1," & _
                        "SUM(CASE WHEN FOOD = '1' AND AGEMONTH <= 6 AND " & _
                        " (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND REMARK = '1' THEN 1 ELSE 0 END) AS FOOD1," & _
                        "SUM(CASE WHEN FOOD = '2' AND AGEMONTH <= 6 AND " & _
                        " (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND REMARK = '1' THEN 1 ELSE 0 END) AS FOOD2," & _
                        "SUM(CASE WHEN FOOD = '3' AND AGEMONTH <= 6 AND " & _
                        " (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND REMARK = '1' THEN 1 ELSE 0 END) AS FOOD3," & _
                        "SUM(CASE WHEN FOOD = '4' AND AGEMONTH <= 6 AND " & _
                        " (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND REMARK = '1' THEN 1 ELSE 0 END) AS FOOD4", "m_person A LEFT JOIN m_nutrition B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", "WHERE " & _
                        "(A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0')) " & _
                        "AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') " & _
                        " GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")

        ' DisplayData fills the grid, the chart and dsRpt2, so summary printing is only turned on
        ' when it has data.
        If ds.Tables(0).Rows.Count > 0 Then

            DisplayData(ds)
            cmdPrintReport1.Enabled = True

        Else
            ' The chart and dsRpt2 keep whatever they held from an earlier display, because only
            ' the grid is cleared here.
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Turns the village summary into grid rows, a totals row, a chart series and a 15-column
    ''' string table for the summary report. Only FIELD1 to FIELD10 are filled.
    ''' </summary>
    Private Sub DisplayData(ds As DataSet)

        Dim tmp() As String = Nothing
        Dim c1 As Integer = 0
        Dim c2 As Integer = 0
        Dim c3 As Integer = 0
        Dim c4 As Integer = 0
        Dim c5 As Integer = 0
        Dim c6 As Integer = 0
        Dim c7 As Integer = 0
        Dim c8 As Integer = 0
        Dim fam As String = ""
        Dim Item As ListViewItem

        ' Every report column is typed String, so the numeric counts assigned later are stored as
        ' text.
        Dim dt As New DataTable
        Dim dc1 As System.Data.DataColumn
        Dim dc2 As System.Data.DataColumn
        Dim dc3 As System.Data.DataColumn
        Dim dc4 As System.Data.DataColumn
        Dim dc5 As System.Data.DataColumn
        Dim dc6 As System.Data.DataColumn
        Dim dc7 As System.Data.DataColumn
        Dim dc8 As System.Data.DataColumn
        Dim dc9 As System.Data.DataColumn
        Dim dc10 As System.Data.DataColumn
        Dim dc11 As System.Data.DataColumn
        Dim dc12 As System.Data.DataColumn
        Dim dc13 As System.Data.DataColumn
        Dim dc14 As System.Data.DataColumn
        Dim dc15 As System.Data.DataColumn
        Dim dr As System.Data.DataRow

        dt.Clear()
        dc1 = New System.Data.DataColumn("FIELD1", Type.GetType("System.String"))
        dc2 = New System.Data.DataColumn("FIELD2", Type.GetType("System.String"))
        dc3 = New System.Data.DataColumn("FIELD3", Type.GetType("System.String"))
        dc4 = New System.Data.DataColumn("FIELD4", Type.GetType("System.String"))
        dc5 = New System.Data.DataColumn("FIELD5", Type.GetType("System.String"))
        dc6 = New System.Data.DataColumn("FIELD6", Type.GetType("System.String"))
        dc7 = New System.Data.DataColumn("FIELD7", Type.GetType("System.String"))
        dc8 = New System.Data.DataColumn("FIELD8", Type.GetType("System.String"))
        dc9 = New System.Data.DataColumn("FIELD9", Type.GetType("System.String"))
        dc10 = New System.Data.DataColumn("FIELD10", Type.GetType("System.String"))
        dc11 = New System.Data.DataColumn("FIELD11", Type.GetType("System.String"))
        dc12 = New System.Data.DataColumn("FIELD12", Type.GetType("System.String"))
        dc13 = New System.Data.DataColumn("FIELD13", Type.GetType("System.String"))
        dc14 = New System.Data.DataColumn("FIELD14", Type.GetType("System.String"))
        dc15 = New System.Data.DataColumn("FIELD15", Type.GetType("System.String"))

        dt.Columns.Add(dc1)
        dt.Columns.Add(dc2)
        dt.Columns.Add(dc3)
        dt.Columns.Add(dc4)
        dt.Columns.Add(dc5)
        dt.Columns.Add(dc6)
        dt.Columns.Add(dc7)
        dt.Columns.Add(dc8)
        dt.Columns.Add(dc9)
        dt.Columns.Add(dc10)
        dt.Columns.Add(dc11)
        dt.Columns.Add(dc12)
        dt.Columns.Add(dc13)
        dt.Columns.Add(dc14)
        dt.Columns.Add(dc15)

        Try

            ListView1.Items.Clear()
            ' The chart is cleared before the loop because points are only added after it, from
            ' the running totals.
            Chart2.Series("Series1").Points.Clear()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                With ds.Tables(0).Rows(i)

                    ' The report DataSet is emptied on each pass, but since dt is added only once
                    ' after the loop, the result is a single table.
                    dsRpt2.Tables.Clear()

                    dr = dt.NewRow()

                    Item = ListView1.Items.Add(.Item("TAMBON"))
                    Item.SubItems.Add(.Item("VILLAGE"))

                    ' A TAMBON key of "000000" gets a fixed out-of-area label instead of a name
                    ' looked up by tambon.
                    If ds.Tables(0).Rows(i)("TAMBON") <> "000000" Then

                        ' Villages numbered "00" are shown by their VILLANAME. Other villages are
                        ' shown by number with leading zeros removed, so "03" becomes หมู่ 3.
                        If ds.Tables(0).Rows(i)("VILLAGE") = "00" Then
                            fam = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(ds.Tables(0).Rows(i)("TAMBON")) & " " & ds.Tables(0).Rows(i)("VILLANAME")
                            Item.SubItems.Add(fam)
                        Else
                            fam = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(ds.Tables(0).Rows(i)("TAMBON")) & " หมู่ " & CInt(ds.Tables(0).Rows(i)("VILLAGE")).ToString("0")
                            Item.SubItems.Add(fam)
                        End If

                    Else

                        fam = "นอกเขตฯ"
                        Item.SubItems.Add(fam)

                    End If

                    Item.SubItems.Add(CInt(ds.Tables(0).Rows(i)("TAGET1")).ToString("#,##0"))
                    Item.SubItems.Add(CInt(ds.Tables(0).Rows(i)("NUTRI1")).ToString("#,##0"))


                    ' When NUTRI1 is 0 the code skips every percentage division, because each of
                    ' them divides by NUTRI1 or is only meaningful when it is above 0.
                    If ds.Tables(0).Rows(i)("NUTRI1") > 0 Then

                        ' Coverage is NUTRI1×100/TAGET1. For example, 6 surveyed out of 8 targets
                        ' gives 75.00.
                        Item.SubItems.Add(CDbl((ds.Tables(0).Rows(i)("NUTRI1") * 100) / ds.Tables(0).Rows(i)("TAGET1")).ToString("#0.00")) 'ร้อยละ

                        ' Each food share is FOODn×100/NUTRI1 followed by the count. For example,
                        ' FOOD1 = 3 with NUTRI1 = 6 is shown as "50.00 (3)".
                        Item.SubItems.Add(CDbl((ds.Tables(0).Rows(i)("FOOD1") * 100) / ds.Tables(0).Rows(i)("NUTRI1")).ToString("#0.00") & " (" & CInt(ds.Tables(0).Rows(i)("FOOD1")).ToString("#,##0") & ")")

                        Item.SubItems.Add(CDbl((ds.Tables(0).Rows(i)("FOOD2") * 100) / ds.Tables(0).Rows(i)("NUTRI1")).ToString("#0.00") & " (" & CInt(ds.Tables(0).Rows(i)("FOOD2")).ToString("#,##0") & ")")

                        Item.SubItems.Add(CDbl((ds.Tables(0).Rows(i)("FOOD3") * 100) / ds.Tables(0).Rows(i)("NUTRI1")).ToString("#0.00") & " (" & CInt(ds.Tables(0).Rows(i)("FOOD3")).ToString("#,##0") & ")")

                        Item.SubItems.Add(CDbl((ds.Tables(0).Rows(i)("FOOD4") * 100) / ds.Tables(0).Rows(i)("NUTRI1")).ToString("#0.00") & " (" & CInt(ds.Tables(0).Rows(i)("FOOD4")).ToString("#,##0") & ")")

                    Else
                        Item.SubItems.Add("0.00")
                        Item.SubItems.Add("0 (0.00)")
                        Item.SubItems.Add("0 (0.00)")
                        Item.SubItems.Add("0 (0.00)")
                        Item.SubItems.Add("0 (0.00)")

                    End If

                    ' Even-indexed rows get a tinted background to give alternating row colours.
                    If Item.Index Mod 2 = 0 Then
                        Item.BackColor = Color.MintCream
                    End If

                    ' These running totals feed the "รวม" (total) row and the chart after the
                    ' loop.
                    c1 += CInt(ds.Tables(0).Rows(i)("TAGET1"))
                    c2 += CInt(ds.Tables(0).Rows(i)("NUTRI1"))
                    c3 += CInt(ds.Tables(0).Rows(i)("FOOD1"))
                    c4 += CInt(ds.Tables(0).Rows(i)("FOOD2"))
                    c5 += CInt(ds.Tables(0).Rows(i)("FOOD3"))
                    c6 += CInt(ds.Tables(0).Rows(i)("FOOD4"))
                    ' c7 adds up the targets with no counted survey (TAGET1 − NUTRI1). For
                    ' example, 8 − 6 adds 2 to the chart's not-yet-surveyed slice.
                    c7 += (CInt(ds.Tables(0).Rows(i)("TAGET1")) - CInt(ds.Tables(0).Rows(i)("NUTRI1")))

                    ' FIELD1 to FIELD4 hold header text repeated on every report row. The short
                    ' "รพ.สต." prefix in vHname is expanded to its full form.
                    dr("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    dr("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                    dr("FIELD3") = fam
                    dr("FIELD4") = "แสดงการกินนมของเด็กอายุ 0 - 6 เดือน"
                    dr("FIELD5") = ds.Tables(0).Rows(i)("TAGET1")
                    dr("FIELD6") = ds.Tables(0).Rows(i)("NUTRI1")
                    dr("FIELD7") = ds.Tables(0).Rows(i)("FOOD1")
                    dr("FIELD8") = ds.Tables(0).Rows(i)("FOOD2")
                    dr("FIELD9") = ds.Tables(0).Rows(i)("FOOD3")
                    dr("FIELD10") = ds.Tables(0).Rows(i)("FOOD4")

                    dt.Rows.Add(dr)

                End With
            Next

            ' The table is attached only after every row has been added, so a failure inside the
            ' loop leaves dsRpt2 with no table.
            dsRpt2.Tables.Add(dt)

            Item = ListView1.Items.Add("")
            Item.SubItems.Add("")
            Item.SubItems.Add("รวม")
            Item.SubItems.Add(CInt(c1).ToString("#,##0"))
            Item.SubItems.Add(CInt(c2).ToString("#,##0"))

            ' The totals row uses the same formulas as the village rows, applied to the summed
            ' counts. For example, c2 = 30 and c1 = 40 give 75.00.
            Item.SubItems.Add(CDbl((c2 * 100) / c1).ToString("#0.00"))
            Item.SubItems.Add(CDbl((c3 * 100) / c2).ToString("#0.00") & " (" & CInt(c3).ToString("#,##0") & ")")
            Item.SubItems.Add(CDbl((c4 * 100) / c2).ToString("#0.00") & " (" & CInt(c4).ToString("#,##0") & ")")
            Item.SubItems.Add(CDbl((c5 * 100) / c2).ToString("#0.00") & " (" & CInt(c5).ToString("#,##0") & ")")
            Item.SubItems.Add(CDbl((c6 * 100) / c2).ToString("#0.00") & " (" & CInt(c6).ToString("#,##0") & ")")
            Item.SubItems.Add(CDbl((c7 * 100) / c2).ToString("#0.00") & " (" & CInt(c7).ToString("#,##0") & ")")
            Item.SubItems.Add(CDbl((c8 * 100) / c2).ToString("#0.00") & " (" & CInt(c8).ToString("#,##0") & ")")

            ' The chart plots the absolute totals for the four food codes and for the
            ' not-yet-surveyed group, not percentages.
            With Chart2
                .Series("Series1").Points.AddXY("นมแม่", c3)
                .Series("Series1").Points.AddXY("นมแม่+น้ำ", c4)
                .Series("Series1").Points.AddXY("นมแม่+นมผสม", c5)
                .Series("Series1").Points.AddXY("นมผสม", c6)
                .Series("Series1").Points.AddXY("ยังไม่สำรวจ", c7)
            End With

        Catch ex As Exception
            ' Any error shows its message and stops. Rows already added to the grid stay as they
            ' are.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    Private Sub cmdShow2_Click(sender As System.Object, e As System.EventArgs) Handles cmdShow2.Click

        ShowDataName()

    End Sub

    ''' <summary>
    ''' Lists individual children for the selected range, filtered by village and by the option
    ''' buttons, then hands the rows to DisplayData2 and updates the count label.
    ''' </summary>
    Private Sub ShowDataName()

        Dim ds As DataSet
        Dim tmpAge As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        Dim tmpVill As String = ""
        Dim tmpWhere As String = ""
        Dim tmpService As String = ""
        Dim tmpPermission As String = ""
        Dim tmpAll As String = ""

        Cursor.Current = Cursors.WaitCursor

        ' The village filter applies only when the check box is ticked, and it then needs
        ' cboVillage to have a selected value.
        If chkVill.Checked = True Then
            ' Single quotes are doubled so the key can sit inside a quoted SQL literal.
            Dim tmpSelected As String = cboVillage.SelectedValue.ToString.Replace("'", "''")
            ' Keys longer than four characters are matched against TAMBON+VILLANAME, and others
            ' against TAMBON+VILLAGE, mirroring the two key forms built in the load query.
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                tmpVill = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & tmpSelected & "'"
                tmpWhere = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & tmpSelected & "'"
            Else
                tmpVill = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & tmpSelected & "'"
                tmpWhere = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & tmpSelected & "'"
            End If

        Else
            tmpVill = ""
            tmpWhere = ""

        End If

        If optShow1.Checked = True Then
            tmpPermission = " "
            ' Option 1 lists every child aged up to 6 months at the end date, whether or not they
            ' were surveyed. If no option is checked, tmpAll stays empty and no age filter
            ' applies.
            tmpAll = "  AND (period_diff(date_format(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ", '%Y%m'), date_format(BIRTH, '%Y%m')) <= 6  ) "

        ElseIf optShow2.Checked = True Then
            tmpPermission = " "
            ' Option 2 keeps only children whose flagged latest visit (REMARK '1') falls in the
            ' range, as set by UPDATE_REMARK.
            tmpAll = " AND period_diff(date_format(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ", '%Y%m'), date_format(BIRTH, '%Y%m')) <= 6 AND (DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND REMARK = '1'"

        ElseIf optShow3.Checked = True Then
            tmpPermission = " "
            ' Option 3 keeps children with no nutrition record in the range whose STATUS_AF is not
            ' '8', or with no nutrition row at all, where the LEFT JOIN leaves DATE_SERV NULL.
            tmpAll = " AND period_diff(date_format(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ", '%Y%m'), date_format(BIRTH, '%Y%m')) <= 6 AND (A.PID NOT IN(SELECT PID FROM m_nutrition WHERE DATE_SERV >= " & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND STATUS_AF <> '8') OR DATE_SERV IS NULL)"

        End If

        ' Grouping starts with A.PID, so each person appears once. Rows are ordered by food code,
        ' then village, then house number sorted numerically through HOUSE+0, then name.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,C.VILLANAME,B.ROWID,HN,A.CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,NUTRITIONPLACE,WEIGHT,HEIGHT,HEADCIRCUM,PROVIDER,C.HOUSE,C.VILLAGE,NLEVEL,NLEVEL_2,NLEVEL_3,FOOD,AGEMONTH", "m_person A LEFT JOIN m_nutrition B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID)", "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0'))  AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') " & tmpAll & tmpPermission & tmpVill & "   GROUP BY A.PID,A.HOSPCODE,C.TAMBON,C.VILLAGE ORDER BY FOOD,C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            Label17.Text = "จำนวน " & CInt(ds.Tables(0).Rows.Count).ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False

        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Fills the name grid row by row and builds the string table used by the name report. Null
    ''' columns are replaced with placeholders.
    ''' </summary>
    Private Sub DisplayData2(ds As DataSet)

        Dim tmp() As String = Nothing
        Dim tmpBirth As String
        Dim tmpHN As String = ""
        Dim fam As String = ""
        Dim tmpID As String = ""
        Dim r As String = ""


        Dim tmpPrename As String = ""
        Dim tmpName As String = ""
        Dim tmpHouse As String = ""
        Dim tmpDateserv As String = ""
        Dim tmpFood As String = ""

        Dim dt As New DataTable
        Dim dc1 As System.Data.DataColumn
        Dim dc2 As System.Data.DataColumn
        Dim dc3 As System.Data.DataColumn
        Dim dc4 As System.Data.DataColumn
        Dim dc5 As System.Data.DataColumn
        Dim dc6 As System.Data.DataColumn
        Dim dc7 As System.Data.DataColumn
        Dim dc8 As System.Data.DataColumn
        Dim dc9 As System.Data.DataColumn
        Dim dc10 As System.Data.DataColumn
        Dim dc11 As System.Data.DataColumn
        Dim dc12 As System.Data.DataColumn
        Dim dc13 As System.Data.DataColumn
        Dim dc14 As System.Data.DataColumn
        Dim dr As System.Data.DataRow

        dt.Clear()
        dc1 = New System.Data.DataColumn("FIELD1", Type.GetType("System.String"))
        dc2 = New System.Data.DataColumn("FIELD2", Type.GetType("System.String"))
        dc3 = New System.Data.DataColumn("FIELD3", Type.GetType("System.String"))
        dc4 = New System.Data.DataColumn("FIELD4", Type.GetType("System.String"))
        dc5 = New System.Data.DataColumn("FIELD5", Type.GetType("System.String"))
        dc6 = New System.Data.DataColumn("FIELD6", Type.GetType("System.String"))
        dc7 = New System.Data.DataColumn("FIELD7", Type.GetType("System.String"))
        dc8 = New System.Data.DataColumn("FIELD8", Type.GetType("System.String"))
        dc9 = New System.Data.DataColumn("FIELD9", Type.GetType("System.String"))
        dc10 = New System.Data.DataColumn("FIELD10", Type.GetType("System.String"))
        dc11 = New System.Data.DataColumn("FIELD11", Type.GetType("System.String"))
        dc12 = New System.Data.DataColumn("FIELD12", Type.GetType("System.String"))
        dc13 = New System.Data.DataColumn("FIELD13", Type.GetType("System.String"))
        dc14 = New System.Data.DataColumn("FIELD14", Type.GetType("System.String"))

        dt.Columns.Add(dc1)
        dt.Columns.Add(dc2)
        dt.Columns.Add(dc3)
        dt.Columns.Add(dc4)
        dt.Columns.Add(dc5)
        dt.Columns.Add(dc6)
        dt.Columns.Add(dc7)
        dt.Columns.Add(dc8)
        dt.Columns.Add(dc9)
        dt.Columns.Add(dc10)
        dt.Columns.Add(dc11)
        dt.Columns.Add(dc12)
        dt.Columns.Add(dc13)
        dt.Columns.Add(dc14)

        ' These per-row values are cleared once before the loop, not for each row, so a value from
        ' an earlier row carries over wherever a branch below leaves it unset.
        r = "" : tmpHN = "" : tmpHouse = "" : tmpName = "" : tmpID = "" : tmpDateserv = "" : tmpFood = ""

        Try

            ListView2.Items.Clear()
            ' BeginUpdate stops the ListView from redrawing while many rows are added. The
            ' EndUpdate after the loop lets it redraw.
            ListView2.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(i)

                    ' dsRpt is emptied on each pass, and dt is added only after the loop.
                    dsRpt.Tables.Clear()

                    dr = dt.NewRow()

                    Dim Item As ListViewItem
                    ' ROWID is NULL when the person has no nutrition row. That row then gets an
                    ' empty key and, further down, a pink background.
                    If Not IsDBNull(.Item("ROWID")) Then
                        Item = ListView2.Items.Add(.Item("ROWID"))
                    Else
                        Item = ListView2.Items.Add("")
                    End If

                    If Not IsDBNull(.Item("PID")) Then
                        Item.SubItems.Add(.Item("PID"))
                    Else
                        Item.SubItems.Add("-")
                    End If

                    If Not IsDBNull(.Item("HN")) Then
                        Item.SubItems.Add(.Item("HN"))
                    Else
                        Item.SubItems.Add("-")
                    End If

                    ' CID, NAME and LNAME go through Decode. If Decode throws, the cell shows an
                    ' error text and the report field is left blank instead of the whole list
                    ' failing.
                    If Not IsDBNull(.Item("CID")) Then
                        Try
                            Item.SubItems.Add(Decode(.Item("CID")))
                            tmpID = Decode(.Item("CID"))
                        Catch ex As Exception
                            Item.SubItems.Add("ข้อมูลผิดพลาด")
                            tmpID = ""
                        End Try
                    Else
                        Item.SubItems.Add("-")
                    End If

                    ' The prename code is turned into its text through a lookup. With a NULL code,
                    ' tmpPrename keeps its earlier value.
                    If Not IsDBNull(.Item("PRENAME")) Then
                        tmpPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(.Item("PRENAME"))
                    End If

                    Try
                        Item.SubItems.Add(tmpPrename & Decode(.Item("NAME")) & " " & Decode(.Item("LNAME")))
                        tmpName = tmpPrename & Decode(.Item("NAME")) & " " & Decode(.Item("LNAME"))
                    Catch ex As Exception
                        Item.SubItems.Add("ข้อมูลผิดพลาด")
                        tmpName = ""
                    End Try

                    If IsDBNull(.Item("BIRTH")) Then
                        Item.SubItems.Add("")
                    Else

                        ' BIRTH is stored as yyyyMMdd, and its year is raised by 543 before
                        ' parsing. For example, "20240115" becomes "25670115".
                        tmpBirth = (CDbl(.Item("BIRTH").ToString.Substring(0, 4)) + 543 & .Item("BIRTH").ToString.Substring(4, 4))

                        ' CheckDate receives the birth date formatted as dd/MM/yyyy. If it rejects
                        ' the date, both the birth-date cell and the age cell are left blank.
                        If CheckDate(DateTime.ParseExact(tmpBirth, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then

                            Dim sDate As DateTime = DateTime.ParseExact(tmpBirth, "yyyyMMdd", CultureInfo.CurrentCulture)
                            Dim Year As Integer = 0
                            Dim Month As Integer = 0
                            Dim Day As Integer = 0
                            Dim strYMD As String = Nothing

                            If sDate < DateTime.Now Then
                                ' The elapsed time is turned into a DateTime that counts from 1
                                ' January of year 1, so subtracting one from each part gives
                                ' years, months and days. For example, 100 days gives 11 April of
                                ' year 1, shown as 0 years 3 months 10 days.
                                Dim dt1 As DateTime = New DateTime((DateTime.Now - sDate).Ticks)
                                Year = dt1.Year - 1
                                Month = dt1.Month - 1
                                Day = dt1.Day - 1

                                strYMD = Year.ToString + " ปี " + Month.ToString + " เดือน " + Day.ToString + " วัน "

                                r = Year.ToString

                            Else
                                ' A birth date that is not before the current time is reported as
                                ' invalid instead of giving a negative age.
                                strYMD = "วันเดือนปีเกิดไม่ถูกต้อง"
                                r = "วันเดือนปีเกิดไม่ถูกต้อง"

                            End If

                            Item.SubItems.Add(DateTime.ParseExact(tmpBirth, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            Item.SubItems.Add(strYMD)
                        Else
                            Item.SubItems.Add("")
                            Item.SubItems.Add("")
                        End If

                    End If

                    If Not IsDBNull(.Item("HOUSE")) Then
                        ' Village "00" rows show the village name after the house number. Other
                        ' rows show หมู่ and the village number without leading zeros.
                        If .Item("VILLAGE") = "00" Then
                            Item.SubItems.Add(.Item("HOUSE") & " " & .Item("VILLANAME"))
                            tmpHouse = .Item("HOUSE") & " หมู่ " & .Item("VILLANAME")
                        Else
                            Item.SubItems.Add(.Item("HOUSE") & " หมู่ " & CInt(.Item("VILLAGE")).ToString("0"))
                            tmpHouse = .Item("HOUSE") & " หมู่ " & CInt(.Item("VILLAGE")).ToString("0")
                        End If
                    Else
                        Item.SubItems.Add("ไม่บันทึก")
                        tmpHouse = ""
                    End If

                    ' The raw DATE_SERV goes into the hidden column and the shifted, formatted
                    ' date into the visible one. The formatted date is also kept for the report.
                    If Not IsDBNull(.Item("DATE_SERV")) Then
                        Item.SubItems.Add(.Item("DATE_SERV"))
                        Item.SubItems.Add(DateTime.ParseExact(CDbl(.Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & .Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        tmpDateserv = DateTime.ParseExact(CDbl(.Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & .Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Else
                        Item.SubItems.Add("")
                        Item.SubItems.Add("")
                    End If

                    ' FOOD codes 1 to 4 mean breast milk only, breast milk and water, breast milk
                    ' and formula, and formula only. Any other value gives an empty label.
                    If Not IsDBNull(.Item("FOOD")) Then
                        Select Case .Item("FOOD")
                            Case "4"
                                tmpFood = "นมผสมอย่างเดียว"

                            Case "3"
                                tmpFood = "นมแม่และนมผสม"

                            Case "2"
                                tmpFood = "นมแม่และน้ำ"

                            Case "1"
                                tmpFood = "นมแม่อย่างเดียว"

                            Case Else
                                tmpFood = ""

                        End Select
                    Else
                        tmpFood = ""

                    End If

                    Item.SubItems.Add(tmpFood)

                    ' The pink colour for rows with no nutrition record is set after the
                    ' alternating tint, so it overrides it.
                    If Item.Index Mod 2 = 0 Then
                        Item.BackColor = Color.MintCream
                    End If

                    If IsDBNull(.Item("ROWID")) Then
                        Item.BackColor = Color.LightPink
                    End If

                    ' The header repeats on every report row and looks up the unit name by vHcode
                    ' once per row. A line break separates the name from the date range.
                    dr("FIELD1") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text

                    dr("FIELD2") = .Item("HN")
                    dr("FIELD4") = tmpName
                    dr("FIELD5") = tmpID
                    dr("FIELD6") = .Item("PID")
                    dr("FIELD7") = .Item("AGEMONTH")
                    dr("FIELD8") = tmpHouse
                    dr("FIELD9") = tmpDateserv
                    dr("FIELD10") = tmpFood
                    ' FIELD2 and FIELD6 receive HN and PID straight from the row, so a DBNull
                    ' there goes into the string column as-is.
                    dr("FIELD3") = "รายชื่อการกินนมของเด็กอายุ 0 - 6 เดือน"

                    dt.Rows.Add(dr)

                End With
            Next

            ListView2.EndUpdate()

            ' The table is attached only after the loop finishes, so the print button's read of
            ' dsRpt.Tables(0) depends on this line being reached.
            dsRpt.Tables.Add(dt)

        Catch ex As Exception
            ' On any error the message is shown and the method leaves. ListView2 then stays in the
            ' update state set by BeginUpdate.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    Private tmpAge1 As String = ""
    Private tmpAge2 As String = ""
    Private ds As DataSet
    ''' <summary>
    ''' dsRpt holds the name-list table and dsRpt2 the summary table. The display methods refill
    ''' them and the print buttons read them.
    ''' </summary>
    Private dsRpt As New DataSet
    Private dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is an Object and calls on it are late-bound. Both print
    ''' handlers reuse this same instance.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource
    Private tmpUpdate As String = ""

    ''' <summary>
    ''' Opens the summary report over dsRpt2's table. The button is only enabled after ShowData has
    ''' returned rows.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click

        Dim frmV As New frmReportView
        Dim rparam As New ReportParameter("RateId")

        ' The RDLC file is loaded from the Reports folder under the executable's folder at run
        ' time, so it must be deployed there.
        frmV.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptMomMilk1.rdlc"
        frmV.ReportViewer1.LocalReport.DataSources.Clear()

        ' The data source name must match the dataset name declared inside the RDLC, or the local
        ' report cannot bind the table.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        frmV.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the viewer is set up but never shown.
        If ClsLicense.strForTest = "1" Then

        Else
            frmV.ShowDialog()

        End If

    End Sub

    ''' <summary>
    ''' Opens the name-list report over dsRpt's table, using the same data source name and the same
    ''' test-mode check as the summary report.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click

        Dim frmV As New frmReportView
        Dim rparam As New ReportParameter("RateId")

        frmV.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptMomMilkName.rdlc"
        frmV.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frmV.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then

        Else

            frmV.ShowDialog()

        End If

    End Sub

End Class
