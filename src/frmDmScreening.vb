''' <summary>
''' Builds a diabetes-screening report for people aged 35 and over. The report works at two levels:
''' a per-village summary in ListView1 and a per-person list in ListView2, and each level can be
''' printed through frmReportView. The Process button first runs UpdateNCD_OLD, which resets the
''' NCD_OLD flag and then sets it on each person's latest screening in the chosen date range.
''' ShowData then counts targets, screened people and blood-sugar bands per village from those
''' flags. Show2 runs ShowData2, which lists people for the chosen option and reads the same flags,
''' so it depends on Process having run for the current range. DisplayData and DisplayData2 fill the
''' list views and also build the DataTables kept in dsRpt2 and dsRpt, which the two print handlers
''' pass to the report viewer as "DataSet20F".
''' </summary>
Public Class frmDmScreening
    ''' <summary>
    ''' Holds the last per-village summary result from ShowData, which DisplayData reads; ShowData2
    ''' declares its own local ds and does not touch this one.
    ''' </summary>
    Dim ds As DataSet
    ''' <summary>
    ''' Report data for the per-person list, rebuilt by DisplayData2 and read as Tables(0) by
    ''' cmdPrintReport2_Click.
    ''' </summary>
    Private dsRpt As New DataSet
    ''' <summary>
    ''' Report data for the village summary, rebuilt by DisplayData and read as Tables(0) by
    ''' cmdPrintReport1_Click.
    ''' </summary>
    Private dsRpt2 As New DataSet
    ''' <summary>
    ''' Typed as Object, so Name and value are set through late binding; both print handlers share
    ''' and reuse this one instance.
    ''' </summary>
    Private CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource
    ''' <summary>
    ''' Range bounds as eight-digit yyyyMMdd strings, with the year already shifted back by 543.
    ''' They are spliced unquoted into SQL and also compared against DATE_SERV in DisplayData2.
    ''' </summary>
    Dim tmpDate2 As String = ""
    Dim tmpDate1 As String = ""

    ''' <summary>
    ''' Leaves the detail and print buttons off until a Process run returns rows. It fills the
    ''' village picker, sets up both grids' columns, and seeds the date range.
    ''' </summary>
    Private Sub frmDmScreening_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmdShow2.Enabled = False
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False

        Label4.Text = ""
        Label5.Text = ""

        ' The UNION gives one picker entry per village. Numbered villages are keyed by tambol ID
        ' plus village code, while village '00' rows are keyed by tambol ID plus VILLANAME.
        ' ShowData2 depends on that difference through the length of TV. The VILLANAME+0 term
        ' sorts names numerically.
        Dim dsVillage As DataSet = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        ' When the query returns no villages, the combo stays unbound and has no SelectedValue, so
        ' ShowData2 with chkVill ticked would have nothing to read.
        If dsVillage.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = dsVillage.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        ' The first two columns have zero width: they carry the TAMBON and VILLAGE keys hidden,
        ' and the visible columns start at the third.
        With ListView1
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 120, HorizontalAlignment.Right)
            .Columns.Add("คัดกรอง", 120, HorizontalAlignment.Right)
            .Columns.Add("%คัดกรอง", 120, HorizontalAlignment.Right)
            .Columns.Add("ปกติ", 120, HorizontalAlignment.Right)
            .Columns.Add("% ปกติ", 120, HorizontalAlignment.Right)
            .Columns.Add("เสี่ยง", 120, HorizontalAlignment.Right)
            .Columns.Add("%เสี่ยง", 120, HorizontalAlignment.Right)
            .Columns.Add("สงสัยป่วย", 120, HorizontalAlignment.Right)
            .Columns.Add("%สงสัยป่วย", 120, HorizontalAlignment.Right)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        ' ROWID and the raw DATE_SERV have zero-width columns; DisplayData2 must add subitems in
        ' exactly this column order.
        With ListView2
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่คัดกรอง", 100, HorizontalAlignment.Center)
            .Columns.Add("น้ำหนัก", 80, HorizontalAlignment.Center)
            .Columns.Add("ส่วนสูง", 80, HorizontalAlignment.Center)
            .Columns.Add("BMI", 100, HorizontalAlignment.Center)
            .Columns.Add("เส้นรอบเอว", 80, HorizontalAlignment.Center)
            .Columns.Add("BP 1", 80, HorizontalAlignment.Center)
            .Columns.Add("BP 2", 80, HorizontalAlignment.Center)
            .Columns.Add("ระดับน้ำตาล", 100, HorizontalAlignment.Center)
            .Columns.Add("วิธีตรวจ", 100, HorizontalAlignment.Center)
            .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left)
            .Columns.Add("สถานบริการ", 250, HorizontalAlignment.Left)
        End With

        ListView2.View = View.Details
        ListView2.GridLines = True

        ' AutoDate must run before the two lines below so that tmpDate1 and tmpDate2 reflect the
        ' default range rather than the pickers' initial values.
        AutoDate()

        ' Formats the picker as yyyyMMdd, subtracts 543 from the first four digits and keeps the
        ' month and day. For example, "25661001" becomes 2566-543 = 2023, giving "20231001".
        tmpDate1 = CStr(CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CStr(CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

    End Sub

    ''' <summary>
    ''' Chooses the twelve-month window from 1 October to 30 September that contains the server's
    ''' current month, taking the year and month from the first six characters of MySQL_Sysdate.
    ''' </summary>
    Private Sub AutoDate()
        Dim y_now As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)
        Dim m_now As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 2)

        ' Months before October belong to a window that started the previous year. For example,
        ' month 05 of year Y gives 01/10/(Y-1) to 30/09/Y, while month 11 gives 01/10/Y to
        ' 30/09/(Y+1).
        If CInt(m_now) < 10 Then
            ' y_now is a String, so "- 1" goes through late-bound numeric conversion. The
            ' "dd/MM/yyyy" text is then parsed by CDate under the current culture.
            DateTimePicker1.Value = CDate("01/" & "10/" & y_now - 1)
            DateTimePicker2.Value = CDate("30/" & "09/" & y_now)
        Else
            DateTimePicker1.Value = CDate("01/" & "10/" & y_now)
            DateTimePicker2.Value = CDate("30/" & "09/" & y_now + 1)
        End If
    End Sub

    ''' <summary>
    ''' The order of steps matters: the flags must be refreshed before ShowData counts NCD_OLD = '1'
    ''' rows.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        UpdateNCD_OLD()
        ShowData()
        ' These labels are filled after ShowData returns, so the header text that DisplayData
        ' copies from Label4 and Label5 holds whatever the labels showed before this click (empty
        ' on the first run).
        Label4.Text = DateTimePicker1.Value.ToString("d MMMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMMM yyyy")
        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Marks at most one latest screening date per person in the range, so the counts do not
    ''' include repeat screenings.
    ''' </summary>
    Private Sub UpdateNCD_OLD()
        ' Recomputed from the pickers on every call, so edits to the dates since Load are picked
        ' up.
        tmpDate1 = CStr(CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CStr(CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        ' The second argument is the assignment and the third is the condition, as the next call
        ' shows. This call clears every existing flag first, so flags from an earlier range cannot
        ' survive into this one.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen", " NCD_OLD = '0' ", " NCD_OLD = '1' ")

        ' The derived table finds each PID's MAX(DATE_SERV) among non-'8' rows in the range, and
        ' the join flags the matching row(s). If two rows tie on that date, both are flagged, but
        ' the DISTINCT PID counts in ShowData still count that person once.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_ncdscreen A INNER JOIN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_ncdscreen WHERE STATUS_AF <> '8' AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & " ) GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)", "NCD_OLD = '1'", "  (A.DATE_SERV >= " & tmpDate1 & " AND A.DATE_SERV <= " & tmpDate2 & " ) AND STATUS_AF <> '8' ")
    End Sub

    ''' <summary>
    ''' Runs the per-village summary query and switches the downstream buttons on or off according
    ''' to whether it returned any rows.
    ''' </summary>
    Private Sub ShowData()
        tmpDate1 = CStr(CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CStr(CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        Dim yearNow As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543).ToString() & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        Dim yearNow_35d As String = ""

        Dim sSql As String = ""
        Dim vName As String = ""

        ' Age is measured on tmpDate2 as the year difference minus one when the birthday's
        ' month-day falls after that date. For example, birth 19881015 with end 20230930 gives 35
        ' - 1 = 34, which is excluded. TAGET1 counts distinct eligible people, and the LEFT JOIN
        ' keeps people with no screening row. NCD1 counts those whose flagged BSTEST 1 or 3
        ' screening falls in the range. NCD2 to NCD4 split NCD1 by BSLEVEL: at most 100, above 100
        ' up to 125, and above 125. sSql is empty here and adds nothing.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 35 ) THEN A.PID END)) AS TAGET1," &
                              "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 35 ) AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") " & sSql & " AND BSTEST IN('1','3') AND NCD_OLD = '1' THEN A.PID END))  AS NCD1," &
                              "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 35 ) AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") " & sSql & " AND BSTEST IN('1','3') AND NCD_OLD = '1' AND BSLEVEL <= 100 THEN A.PID END))  AS NCD2," &
                              "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 35 ) AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") " & sSql & " AND BSTEST IN('1','3') AND NCD_OLD = '1' AND (BSLEVEL > 100 AND BSLEVEL <= 125) THEN A.PID END))  AS NCD3," &
                              "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 35 ) AND (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") " & sSql & " AND BSTEST IN('1','3') AND NCD_OLD = '1' AND (BSLEVEL > 125) THEN A.PID END))  AS NCD4",
                                "m_person A LEFT JOIN m_ncdscreen B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ",
                                "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE (CHRONIC NOT LIKE '%I1%' OR CHRONIC NOT LIKE '%E10%' OR CHRONIC NOT LIKE '%E11%' OR CHRONIC NOT LIKE '%E12%' OR CHRONIC NOT LIKE '%E13%' OR CHRONIC NOT LIKE '%E14%') AND TYPEDISCH = '03' AND STATUS_AF <> '8') GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")

        ' The detail list and its report rely on flags from this run, which is why Show2 and
        ' Print1 are enabled only here.
        If ds.Tables(0).Rows.Count > 0 Then
            cmdShow2.Enabled = True
            cmdPrintReport1.Enabled = True
            DisplayData(ds)
        Else
            ' Print2 is also switched off, because its dsRpt would describe an earlier run.
            cmdShow2.Enabled = False
            cmdPrintReport1.Enabled = False
            cmdPrintReport2.Enabled = False
            ListView1.Items.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Fills ListView1 with one row per village followed by a totals row. At the same time it
    ''' builds dt_2, with the same figures as text, for the summary report.
    ''' </summary>
    Private Sub DisplayData(ds As DataSet)
        Dim _SplitCID As String() = Nothing
        Dim ListItem As ListViewItem

        Dim tTarget1 As Integer = 0
        Dim tNCD1 As Integer = 0
        Dim tNCD2 As Integer = 0
        Dim tNCD3 As Integer = 0
        Dim tNCD4 As Integer = 0
        Dim tNCD5 As Integer = 0
        Dim tNCD6 As Integer = 0
        Dim tNCD_NA As Integer = 0
        Dim vAddress As String = ""

        ' A fresh table is built on each call, so the report never mixes rows from two runs.
        Dim dt_2 As DataTable
        dt_2 = New DataTable
        dt_2.Clear()

        Dim dc1 As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim dc2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim dc3 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim dc4 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim dc5 As DataColumn = New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim dc6 As DataColumn = New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim dc7 As DataColumn = New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim dc8 As DataColumn = New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim dc9 As DataColumn = New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim dc10 As DataColumn = New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim dc11 As DataColumn = New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim dc12 As DataColumn = New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim dc13 As DataColumn = New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim dc14 As DataColumn = New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim dc15 As DataColumn = New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim dc16 As DataColumn = New DataColumn("FIELD16", Type.GetType("System.String"))
        Dim dc17 As DataColumn = New DataColumn("FIELD17", Type.GetType("System.String"))
        Dim dc18 As DataColumn = New DataColumn("FIELD18", Type.GetType("System.String"))
        Dim dc19 As DataColumn = New DataColumn("FIELD19", Type.GetType("System.String"))

        dt_2.Columns.Add(dc1)
        dt_2.Columns.Add(dc2)
        dt_2.Columns.Add(dc3)
        dt_2.Columns.Add(dc4)
        dt_2.Columns.Add(dc5)
        dt_2.Columns.Add(dc6)
        dt_2.Columns.Add(dc7)
        dt_2.Columns.Add(dc8)
        dt_2.Columns.Add(dc9)
        dt_2.Columns.Add(dc10)
        dt_2.Columns.Add(dc11)
        dt_2.Columns.Add(dc12)
        dt_2.Columns.Add(dc13)
        dt_2.Columns.Add(dc14)
        dt_2.Columns.Add(dc15)
        dt_2.Columns.Add(dc16)
        dt_2.Columns.Add(dc17)
        dt_2.Columns.Add(dc18)
        dt_2.Columns.Add(dc19)

        Try
            ' ListView1 is cleared but not put between BeginUpdate and EndUpdate, unlike
            ' ListView2.
            ListView1.Items.Clear()

            For r As Integer = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(r)

                    ' This runs for every row, but dsRpt2 only receives dt_2 after the loop, so
                    ' the clearing matters just once.
                    dsRpt2.Tables.Clear()
                    Dim dr_2 As DataRow
                    dr_2 = dt_2.NewRow

                    ' Hidden key columns: TAMBON is the concatenated province, district and tambon
                    ' code, and VILLAGE is the two-character village code.
                    ListItem = ListView1.Items.Add(ds.Tables(0).Rows(r).Item("TAMBON"))
                    ListItem.SubItems.Add(ds.Tables(0).Rows(r).Item("VILLAGE"))

                    ' An all-zero combined code gets a fixed label instead of a tambon name
                    ' lookup.
                    If ds.Tables(0).Rows(r).Item("TAMBON") <> "000000" Then
                        If ds.Tables(0).Rows(r).Item("VILLAGE") = "00" Then
                            vAddress = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(ds.Tables(0).Rows(r).Item("TAMBON")) & " " & ds.Tables(0).Rows(r).Item("VILLANAME")
                            ListItem.SubItems.Add(vAddress)
                        Else
                            ' CInt drops leading zeros, so village "03" is shown as 3.
                            vAddress = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(ds.Tables(0).Rows(r).Item("TAMBON")) & " หมู่ " & CInt(ds.Tables(0).Rows(r).Item("VILLAGE")).ToString("0")
                            ListItem.SubItems.Add(vAddress)
                        End If
                    Else
                        vAddress = "นอกเขตฯ"
                        ListItem.SubItems.Add(vAddress)
                    End If

                    ListItem.SubItems.Add(CInt(ds.Tables(0).Rows(r).Item("TAGET1")).ToString("#,##0"))
                    ListItem.SubItems.Add(CInt(ds.Tables(0).Rows(r).Item("NCD1")).ToString("#,##0"))
                    ' The screened percentage is NCD1 over TAGET1, while the normal, risk and
                    ' suspect percentages below are taken over NCD1, not the target. For example,
                    ' with 200 targets, 150 screened and 120 normal, the row shows 75.00 and
                    ' 80.00. The late-bound division yields a Double, so a zero divisor formats as
                    ' an infinity or NaN text instead of throwing.
                    ListItem.SubItems.Add(CDbl((ds.Tables(0).Rows(r).Item("NCD1") * 100) / ds.Tables(0).Rows(r).Item("TAGET1")).ToString("#0.00"))

                    ListItem.SubItems.Add(CInt(ds.Tables(0).Rows(r).Item("NCD2")).ToString("#,##0"))
                    ListItem.SubItems.Add(CDbl((ds.Tables(0).Rows(r).Item("NCD2") * 100) / ds.Tables(0).Rows(r).Item("NCD1")).ToString("#0.00"))

                    ListItem.SubItems.Add(CInt(ds.Tables(0).Rows(r).Item("NCD3")).ToString("#,##0"))
                    ListItem.SubItems.Add(CDbl((ds.Tables(0).Rows(r).Item("NCD3") * 100) / ds.Tables(0).Rows(r).Item("NCD1")).ToString("#0.00"))

                    ListItem.SubItems.Add(CInt(ds.Tables(0).Rows(r).Item("NCD4")).ToString("#,##0"))
                    ListItem.SubItems.Add(CDbl((ds.Tables(0).Rows(r).Item("NCD4") * 100) / ds.Tables(0).Rows(r).Item("NCD1")).ToString("#0.00"))

                    ' Shades every other row; the index is the item's position in the list.
                    If ListItem.Index Mod 2 = 0 Then
                        ListItem.BackColor = Color.MintCream
                    End If

                    ' Running totals feed the final row, which recomputes percentages from the
                    ' sums instead of averaging the per-village percentages.
                    tTarget1 += CInt(ds.Tables(0).Rows(r).Item("TAGET1"))
                    tNCD1 += CInt(ds.Tables(0).Rows(r).Item("NCD1"))
                    tNCD2 += CInt(ds.Tables(0).Rows(r).Item("NCD2"))
                    tNCD3 += CInt(ds.Tables(0).Rows(r).Item("NCD3"))
                    tNCD4 += CInt(ds.Tables(0).Rows(r).Item("NCD4"))

                    ' Replaces the short facility prefix in ModVariable.vHname with its full form
                    ' for the report header.
                    dr_2("FIELD1") = " หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    dr_2("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                    dr_2("FIELD3") = vAddress
                    dr_2("FIELD4") = ds.Tables(0).Rows(r).Item("TAGET1")
                    dr_2("FIELD5") = ds.Tables(0).Rows(r).Item("NCD1")
                    ' Report fields repeat the grid's percentage formulas, so any change to a band
                    ' or divisor must be made in both places.
                    dr_2("FIELD6") = CDbl((ds.Tables(0).Rows(r).Item("NCD1") * 100) / ds.Tables(0).Rows(r).Item("TAGET1")).ToString("#0.00")
                    dr_2("FIELD7") = ds.Tables(0).Rows(r).Item("NCD2")
                    dr_2("FIELD8") = CDbl((ds.Tables(0).Rows(r).Item("NCD2") * 100) / ds.Tables(0).Rows(r).Item("NCD1")).ToString("#0.00")
                    dr_2("FIELD9") = ds.Tables(0).Rows(r).Item("NCD3")
                    dr_2("FIELD10") = CDbl((ds.Tables(0).Rows(r).Item("NCD3") * 100) / ds.Tables(0).Rows(r).Item("NCD1")).ToString("#0.00")
                    dr_2("FIELD11") = ds.Tables(0).Rows(r).Item("NCD4")
                    dr_2("FIELD12") = CDbl((ds.Tables(0).Rows(r).Item("NCD4") * 100) / ds.Tables(0).Rows(r).Item("NCD1")).ToString("#0.00")
                    dr_2("FIELD13") = "รายงานผลการคัดกรองเบาหวาน ในกลุ่มอายุ 35 ปี"

                    dt_2.Rows.Add(dr_2)

                End With
            Next

            ' Replaces the summary report source only after every row has been added without
            ' error.
            dsRpt2.Tables.Add(dt_2)

            ' The totals row leaves the two hidden key columns blank. For example, villages of
            ' (100 targets, 50 screened) and (300, 250) give 300/400 = 75.00.
            ListItem = ListView1.Items.Add("")
            ListItem.SubItems.Add("")
            ListItem.SubItems.Add("รวม")
            ListItem.SubItems.Add((tTarget1).ToString("#,##0"))
            ListItem.SubItems.Add((tNCD1).ToString("#,##0"))
            ListItem.SubItems.Add(((tNCD1 * 100) / tTarget1).ToString("#0.00"))
            ListItem.SubItems.Add((tNCD2).ToString("#,##0"))
            ListItem.SubItems.Add(((tNCD2 * 100) / tNCD1).ToString("#0.00"))
            ListItem.SubItems.Add((tNCD3).ToString("#,##0"))
            ListItem.SubItems.Add(((tNCD3 * 100) / tNCD1).ToString("#0.00"))
            ListItem.SubItems.Add((tNCD4).ToString("#,##0"))
            ListItem.SubItems.Add(((tNCD4 * 100) / tNCD1).ToString("#0.00"))

        Catch ex As Exception
            ' Any failure stops the remaining rows; rows already added stay in ListView1.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Handles cmdShow2, despite the method name.
    ''' </summary>
    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdShow2.Click
        ShowData2()
    End Sub

    ''' <summary>
    ''' Builds and runs the per-person query for the selected option and optional village, then
    ''' shows the row count and enables Print2 when there are rows.
    ''' </summary>
    Private Sub ShowData2()

        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        tmpDate1 = CStr(CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CStr(CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        Dim ds As DataSet

        Dim yearNow As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543).ToString() & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        Dim y_s As String = ""
        Dim sTambol As String = ""
        Dim y_34 As String = ""
        Dim sSql As String = ""
        ' With chkVill ticked, the list is restricted to the village chosen in cboVillage.
        If chkVill.Checked = True Then
            ' Doubles backslashes and single quotes so the value can sit inside a quoted MySQL
            ' string literal.
            Dim sVillage As String = cboVillage.SelectedValue.ToString.Replace("\", "\\").Replace("'", "''")
            ' Keys longer than four characters are treated as the name-based keys from the village
            ' query, so they are matched against TAMBON+VILLANAME. Shorter keys are matched
            ' against TAMBON+VILLAGE.
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                y_s = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & sVillage & "'"
                sTambol = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & sVillage & "'"
            Else
                y_s = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & sVillage & "'"
                sTambol = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & sVillage & "'"
            End If
        Else
            y_s = ""
            sTambol = ""
        End If

        ' The option buttons map to exclusive SQL fragments. If none is checked, sSql stays empty
        ' and every eligible joined row is returned.
        If optShow1.Checked = True Then
            ' Keeps each person's flagged row, people with no screening row, and every row of
            ' people who have no flagged BSTEST 1 or 3 screening. Together these cover the whole
            ' target group.
            sSql = " AND ((NCD_OLD = '1' OR B.ROWID IS NULL) OR A.PID NOT IN(SELECT PID FROM m_ncdscreen WHERE NCD_OLD = '1' AND BSTEST IN('1','3')))  "

        ElseIf optShow2.Checked = True Then
            ' Screened people: a flagged fasting-type screening in the range. The 2_x options
            ' below add the same BSLEVEL bands as NCD2 to NCD4 in ShowData.
            sSql = " AND ((DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") AND NCD_OLD = '1' AND BSTEST IN('1','3')) AND B.ROWID IS NOT NULL"

        ElseIf optShow2_1.Checked = True Then
            sSql = " AND ((DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") AND BSTEST IN('1','3') AND NCD_OLD = '1' AND BSLEVEL <= 100  ) AND B.ROWID IS NOT NULL"

        ElseIf optShow2_2.Checked = True Then
            sSql = " AND ((DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") AND BSTEST IN('1','3') AND NCD_OLD = '1' AND (BSLEVEL > 100 AND BSLEVEL <= 125) ) AND B.ROWID IS NOT NULL"

        ElseIf optShow2_3.Checked = True Then
            sSql = " AND ((DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") AND BSTEST IN('1','3') AND NCD_OLD = '1' AND (BSLEVEL > 125) ) AND B.ROWID IS NOT NULL"

        ElseIf optShow3.Checked = True Then
            ' Unscreened people: rows outside the range or missing, restricted to people without a
            ' flagged BSTEST 1 or 3 screening. Because the flags come from the last Process run,
            ' changing the pickers without reprocessing mixes two ranges.
            sSql = " AND ((DATE_SERV < " & tmpDate1 & " OR DATE_SERV > " & tmpDate2 & ") OR B.ROWID IS NULL) AND A.PID NOT IN(SELECT PID FROM m_ncdscreen WHERE NCD_OLD = '1' AND BSTEST IN('1','3')) "

        End If

        ' Uses the same age-on-tmpDate2 rule as ShowData, so the list and the summary select the
        ' same target group.
        y_34 = " AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 35 )"

        ' GROUP BY A.PID returns one row per person. The non-grouped columns come from one of that
        ' person's joined rows, and MySQL does not specify which one. The order is village, then
        ' house number as a number, then name.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,B.D_UPDATE,B.CODE_ID,B.STATUS_AF AS STATUS_AF_X,A.STATUS_AF AS STATUS_A,TYPEAREA,C.HOUSE,C.VILLAGE,C.VILLANAME",
            "m_person A LEFT JOIN m_ncdscreen B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ",
            "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') " & y_34 & " AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')   " & y_s & sSql & " AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE (CHRONIC NOT LIKE '%I1%' OR CHRONIC NOT LIKE '%E10%' OR CHRONIC NOT LIKE '%E11%' OR CHRONIC NOT LIKE '%E12%' OR CHRONIC NOT LIKE '%E13%' OR CHRONIC NOT LIKE '%E14%') AND TYPEDISCH = '03' AND STATUS_AF <> '8') " & " GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

        ' DisplayData2 runs only when there are rows; otherwise the grid is emptied and Print2 is
        ' switched off, so an old list cannot be printed.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If

        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Fills ListView2 with one decoded and formatted row per person, colours each row by screening
    ''' state and blood-sugar level, and builds the matching dt table for the detail report.
    ''' </summary>
    Private Sub DisplayData2(ds As DataSet)
        Dim _SplitCID As String() = Nothing
        Dim ListItem As ListViewItem
        Dim tTytle As String = ""

        Dim dd As DateTime
        Dim y As Integer
        Dim m As Integer
        Dim d As Integer
        Dim sAge As String
        Dim sAgeYear As String
        Dim CID As String
        Dim ShowName As String
        Dim yearNow As String
        Dim DATE_SERV As String
        Dim bmi As String
        Dim strAddress As String
        Dim vBirthD As Date
        Dim CheckTH_CarndID As Boolean
        Dim vAddress As String

        ' Sixteen text columns make up the layout read by rptNcdTarget; FIELD14 carries the title
        ' for the chosen option.
        Dim dt As DataTable
        dt = New DataTable
        dt.Clear()

        Dim dc1 As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim dc2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim dc3 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim dc4 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim dc5 As DataColumn = New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim dc6 As DataColumn = New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim dc7 As DataColumn = New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim dc8 As DataColumn = New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim dc9 As DataColumn = New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim dc10 As DataColumn = New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim dc11 As DataColumn = New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim dc12 As DataColumn = New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim dc13 As DataColumn = New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim dc14 As DataColumn = New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim dc15 As DataColumn = New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim dc16 As DataColumn = New DataColumn("FIELD16", Type.GetType("System.String"))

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
        dt.Columns.Add(dc16)

        ShowName = ""
        sAgeYear = ""
        vAddress = ""
        CID = ""
        DATE_SERV = ""
        strAddress = ""
        bmi = ""
        Dim pid2 As String = ""

        Try

            ' BeginUpdate suspends repainting while the rows are added.
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For r As Integer = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(r)
                    dsRpt.Tables.Clear()
                    Dim dr As DataRow
                    dr = dt.NewRow

                    ' A ROWID is present only when the person matched an m_ncdscreen row; the
                    ' colour rules below rely on this too.
                    If Not IsDBNull(.Item("ROWID")) Then
                        ListItem = ListView2.Items.Add(ds.Tables(0).Rows(r).Item("ROWID"))
                    Else
                        ListItem = ListView2.Items.Add("")
                    End If

                    If Not IsDBNull(.Item("PID")) Then
                        ListItem.SubItems.Add(ds.Tables(0).Rows(r).Item("PID"))
                        pid2 = ds.Tables(0).Rows(r).Item("PID")
                    Else
                        ListItem.SubItems.Add("-")
                    End If

                    If Not IsDBNull(.Item("HN")) Then
                        ListItem.SubItems.Add(ds.Tables(0).Rows(r).Item("HN"))
                    Else
                        ListItem.SubItems.Add("-")
                    End If

                    ' The identity number, name and surname are stored encoded and are decoded
                    ' through ModEnCrypt.Decode. If decoding fails, an error text is shown and the
                    ' report field is left empty.
                    If Not IsDBNull(.Item("CID")) Then
                        Try
                            ListItem.SubItems.Add(ModEnCrypt.Decode(ds.Tables(0).Rows(r).Item("CID")))
                            CID = ModEnCrypt.Decode(ds.Tables(0).Rows(r).Item("CID"))
                        Catch ex As Exception
                            ListItem.SubItems.Add("ข้อมูลผิดพลาด")
                            CID = ""
                        End Try
                    Else
                        ListItem.SubItems.Add("-")
                    End If

                    ' The title is looked up from the PRENAME code and placed directly before the
                    ' decoded first name.
                    If Not IsDBNull(.Item("PRENAME")) Then
                        tTytle = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(ds.Tables(0).Rows(r).Item("PRENAME"))
                    End If

                    Try
                        ListItem.SubItems.Add(tTytle & ModEnCrypt.Decode(ds.Tables(0).Rows(r).Item("NAME")) & " " & ModEnCrypt.Decode(ds.Tables(0).Rows(r).Item("LNAME")))
                        ShowName = tTytle & ModEnCrypt.Decode(ds.Tables(0).Rows(r).Item("NAME")) & " " & ModEnCrypt.Decode(ds.Tables(0).Rows(r).Item("LNAME"))
                    Catch ex As Exception
                        ListItem.SubItems.Add("ข้อมูลผิดพลาด")
                        ShowName = ""
                    End Try

                    If IsDBNull(.Item("BIRTH")) Then
                        ListItem.SubItems.Add("")

                    Else
                        ' Adds 543 to the stored year before parsing under the current culture.
                        ' For example, "19850312" becomes "25280312".
                        yearNow = (CDbl(ds.Tables(0).Rows(r).Item("BIRTH").ToString.Substring(0, 4)) + 543).ToString() & ds.Tables(0).Rows(r).Item("BIRTH").ToString.Substring(4, 4)
                        dd = DateTime.ParseExact(yearNow, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        ' When CheckDate rejects the birth date, both the birth date column and
                        ' the age column are left blank.
                        CheckTH_CarndID = ModEnCrypt.CheckDate(dd.ToString("dd/MM/yyyy"))

                        If CheckTH_CarndID = True Then
                            vBirthD = DateTime.ParseExact(yearNow, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                            y = 0
                            m = 0
                            d = 0
                            sAge = Nothing
                            ' Subtracting gives a TimeSpan, and building a Date from its ticks
                            ' counts from year 1. Subtracting one from the year, month and day
                            ' gives the elapsed amounts. For example, 366 days gives 0002-01-02,
                            ' shown as 1 year 0 months 1 day.
                            If vBirthD < Date.Now Then
                                Dim diff_result = Date.Now - vBirthD
                                Dim dt_result As New Date(diff_result.Ticks)
                                y = dt_result.Year - 1
                                m = dt_result.Month - 1
                                d = dt_result.Day - 1

                                sAge = y.ToString & " ปี " & m.ToString & " เดือน " & d.ToString & " วัน "
                                sAgeYear = y.ToString

                            Else
                                sAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                                sAgeYear = "วันเดือนปีเกิดไม่ถูกต้อง"

                            End If
                            dd = DateTime.ParseExact(yearNow, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            ListItem.SubItems.Add(dd.ToString("d MMM yyyy"))
                            ListItem.SubItems.Add(sAge)
                        Else
                            ListItem.SubItems.Add("")
                            ListItem.SubItems.Add("")
                        End If
                    End If

                    ' Village "00" shows VILLANAME after the house number, while other villages
                    ' show the village number with leading zeros removed.
                    If Not IsDBNull(.Item("HOUSE")) Then
                        If ds.Tables(0).Rows(r).Item("VILLAGE") = "00" Then
                            ListItem.SubItems.Add(ds.Tables(0).Rows(r).Item("HOUSE") & " " & ds.Tables(0).Rows(r).Item("VILLANAME"))
                            vAddress = ds.Tables(0).Rows(r).Item("HOUSE") & " หมู่ " & ds.Tables(0).Rows(r).Item("VILLANAME")
                        Else
                            ListItem.SubItems.Add(ds.Tables(0).Rows(r).Item("HOUSE") & " หมู่ " & CInt(ds.Tables(0).Rows(r).Item("VILLAGE")).ToString("0"))
                            vAddress = ds.Tables(0).Rows(r).Item("HOUSE") & " หมู่ " & CInt(ds.Tables(0).Rows(r).Item("VILLAGE")).ToString("0")
                        End If
                    Else
                        ListItem.SubItems.Add("ไม่บันทึก")
                        vAddress = ""
                    End If

                    ' The raw yyyyMMdd value goes in the hidden column and the shifted, formatted
                    ' date goes in the visible one. The range check at the end of the loop
                    ' compares the raw value.
                    If Not IsDBNull(.Item("DATE_SERV")) Then
                        ListItem.SubItems.Add(ds.Tables(0).Rows(r).Item("DATE_SERV"))
                        ListItem.SubItems.Add(DateTime.ParseExact(((CDbl(ds.Tables(0).Rows(r).Item("DATE_SERV").ToString.Substring(0, 4)) + 543).ToString() & ds.Tables(0).Rows(r).Item("DATE_SERV").ToString.Substring(4, 4)), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        DATE_SERV = DateTime.ParseExact(((CDbl(ds.Tables(0).Rows(r).Item("DATE_SERV").ToString.Substring(0, 4)) + 543).ToString() & ds.Tables(0).Rows(r).Item("DATE_SERV").ToString.Substring(4, 4)), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Else
                        ListItem.SubItems.Add("")
                        ListItem.SubItems.Add("")
                        DATE_SERV = ""
                    End If

                    If Not IsDBNull(.Item("WEIGHT")) Then
                        ListItem.SubItems.Add(ds.Tables(0).Rows(r).Item("WEIGHT"))
                    Else
                        ListItem.SubItems.Add("ไม่บันทึก")
                    End If

                    ' BMI is weight divided by height in metres squared. For example, 70 kg and
                    ' 170 cm give 70 / (1.7 × 1.7) = 24.22. A null or non-numeric weight makes the
                    ' late-bound division throw, and the catch shows the error text.
                    If Not IsDBNull(.Item("HEIGHT")) Then
                        ListItem.SubItems.Add(ds.Tables(0).Rows(r).Item("HEIGHT"))
                        Try
                            Dim vh2 As Double = ds.Tables(0).Rows(r).Item("WEIGHT") / ((ds.Tables(0).Rows(r).Item("HEIGHT") / 100) * (ds.Tables(0).Rows(r).Item("HEIGHT") / 100))
                            bmi = vh2.ToString("0.00")
                            ListItem.SubItems.Add(bmi)
                        Catch ex As Exception
                            ListItem.SubItems.Add("ข้อมูลผิดพลาด")
                            bmi = ""
                        End Try
                    Else
                        ListItem.SubItems.Add("ไม่บันทึก")
                        ListItem.SubItems.Add("ไม่บันทึก")
                        bmi = ""
                    End If

                    If Not IsDBNull(.Item("WAIST_CM")) Then
                        ListItem.SubItems.Add(ds.Tables(0).Rows(r).Item("WAIST_CM"))
                    Else
                        ListItem.SubItems.Add("ไม่บันทึก")
                    End If

                    ' A reading is shown only when both its systolic and diastolic values are
                    ' present.
                    If Not IsDBNull(.Item("SBP_1")) And Not IsDBNull(.Item("DBP_1")) Then
                        ListItem.SubItems.Add(ds.Tables(0).Rows(r).Item("SBP_1") & "/" & ds.Tables(0).Rows(r).Item("DBP_1"))
                    Else
                        ListItem.SubItems.Add("ไม่บันทึก")
                    End If

                    If Not IsDBNull(.Item("SBP_2")) And Not IsDBNull(.Item("DBP_2")) Then
                        ListItem.SubItems.Add(ds.Tables(0).Rows(r).Item("SBP_2") & "/" & ds.Tables(0).Rows(r).Item("DBP_2"))
                    Else
                        ListItem.SubItems.Add("ไม่บันทึก")
                    End If

                    If Not IsDBNull(.Item("BSLEVEL")) Then
                        ListItem.SubItems.Add(ds.Tables(0).Rows(r).Item("BSLEVEL"))
                    Else
                        ListItem.SubItems.Add("ไม่บันทึก")
                    End If

                    ' Codes 1 to 4 are mapped to their labels; any other code gives an empty cell.
                    If Not IsDBNull(.Item("BSTEST")) Then
                        If ds.Tables(0).Rows(r).Item("BSTEST") = "1" Then
                            ListItem.SubItems.Add("FPG")
                        ElseIf ds.Tables(0).Rows(r).Item("BSTEST") = "2" Then
                            ListItem.SubItems.Add("PG")
                        ElseIf ds.Tables(0).Rows(r).Item("BSTEST") = "3" Then
                            ListItem.SubItems.Add("CFPG")
                        ElseIf ds.Tables(0).Rows(r).Item("BSTEST") = "4" Then
                            ListItem.SubItems.Add("CPG")

                        Else
                            ListItem.SubItems.Add("")
                        End If
                    Else
                        ListItem.SubItems.Add("ไม่บันทึก")
                    End If

                    If Not IsDBNull(.Item("PROVIDER")) Then
                        ListItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(ds.Tables(0).Rows(r).Item("PROVIDER")))
                    Else
                        ListItem.SubItems.Add("ไม่บันทึก")
                    End If

                    If Not IsDBNull(.Item("SCREENPLACE")) Then
                        ListItem.SubItems.Add(ds.Tables(0).Rows(r).Item("SCREENPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(ds.Tables(0).Rows(r).Item("SCREENPLACE")))
                    Else
                        ListItem.SubItems.Add("ไม่บันทึก")
                    End If

                    ' Background rules are applied in order and later ones win: stripe, then pink
                    ' or green-yellow for no screening or screened, then yellow for BSLEVEL 100 to
                    ' 125 inclusive, then orange above 125, then pink when DATE_SERV falls outside
                    ' the range.
                    If ListItem.Index Mod 2 = 0 Then
                        ListItem.BackColor = Color.MintCream
                    End If

                    If IsDBNull(.Item("ROWID")) Then
                        ListItem.BackColor = Color.LightPink
                    End If

                    If Not IsDBNull(.Item("ROWID")) Then
                        ListItem.BackColor = Color.GreenYellow
                    End If

                    ' The empty-string check comes before CInt, so a blank level leaves the
                    ' screened colour in place.
                    If Not IsDBNull(.Item("BSLEVEL")) Then
                        If ds.Tables(0).Rows(r).Item("BSLEVEL") <> "" Then
                            If CInt(ds.Tables(0).Rows(r).Item("BSLEVEL")) >= 100 And CInt(ds.Tables(0).Rows(r).Item("BSLEVEL")) <= 125 Then
                                ListItem.BackColor = Color.Yellow
                            End If
                            If CInt(ds.Tables(0).Rows(r).Item("BSLEVEL")) > 125 Then
                                ListItem.BackColor = Color.Orange
                            End If
                        End If
                    End If

                    ' Both sides are eight-digit yyyyMMdd strings, so their string order matches
                    ' date order.
                    If Not IsDBNull(.Item("DATE_SERV")) Then
                        If ds.Tables(0).Rows(r).Item("DATE_SERV") < tmpDate1 Or ds.Tables(0).Rows(r).Item("DATE_SERV") > tmpDate2 Then
                            ListItem.BackColor = Color.LightPink
                        End If
                    End If

                    ' Report fields reuse the values computed above for this row, such as
                    ' ShowName, CID, sAgeYear, vAddress, DATE_SERV and bmi.
                    dr("FIELD1") = " หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    dr("FIELD2") = "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                    dr("FIELD3") = (r + 1).ToString
                    dr("FIELD4") = ShowName
                    dr("FIELD5") = CID
                    dr("FIELD6") = ds.Tables(0).Rows(r).Item("PID")
                    dr("FIELD7") = sAgeYear
                    dr("FIELD8") = vAddress
                    dr("FIELD9") = DATE_SERV
                    dr("FIELD10") = ds.Tables(0).Rows(r).Item("SBP_1") & "/" & ds.Tables(0).Rows(r).Item("DBP_1") & "," & ds.Tables(0).Rows(r).Item("SBP_2") & "/" & ds.Tables(0).Rows(r).Item("DBP_2")
                    dr("FIELD11") = ds.Tables(0).Rows(r).Item("BSLEVEL")
                    dr("FIELD12") = bmi
                    dr("FIELD13") = ds.Tables(0).Rows(r).Item("WAIST_CM")
                    ' The report title follows the same option button that chose the SQL filter in
                    ' ShowData2.
                    If optShow1.Checked = True Then
                        dr("FIELD14") = "รายชื่อผู้ได้รับการคัดกรองเบาหวาน ที่มีอายุ 35 ปี ขึ้นไป"
                    ElseIf optShow2.Checked = True Then
                        dr("FIELD14") = "รายชื่อผู้ได้รับการคัดกรองเบาหวาน ที่มีอายุ 35 ปี ขึ้นไป ที่ดำเนินการคัดกรองแล้ว"
                    ElseIf optShow2_1.Checked = True Then
                        dr("FIELD14") = "รายชื่อผู้ได้รับการคัดกรองเบาหวาน ที่มีอายุ 35 ปี ขึ้นไป ที่ดำเนินการคัดกรองแล้วพบว่าปกติ"
                    ElseIf optShow2_2.Checked = True Then
                        dr("FIELD14") = "รายชื่อผู้ได้รับการคัดกรองเบาหวาน ที่มีอายุ 35 ปี ขึ้นไป ที่ดำเนินการคัดกรองแล้วพบว่าเสี่ยง"
                    ElseIf optShow2_3.Checked = True Then
                        dr("FIELD14") = "รายชื่อผู้ได้รับการคัดกรองเบาหวาน ที่มีอายุ 35 ปี ขึ้นไป ที่ดำเนินการคัดกรองแล้วพบว่าอาจเป็นโรค"
                    ElseIf optShow3.Checked = True Then
                        dr("FIELD14") = "รายชื่อผู้ได้รับการคัดกรองเบาหวาน ที่มีอายุ 35 ปี ขึ้นไป ที่ยังไม่ดำเนินการคัดกรอง"

                    End If
                    dr("FIELD15") = ds.Tables(0).Rows(r).Item("WEIGHT")
                    dr("FIELD16") = ds.Tables(0).Rows(r).Item("HEIGHT")

                    dt.Rows.Add(dr)

                End With
            Next
            ListView2.EndUpdate()
            dsRpt.Tables.Add(dt)

        Catch ex As Exception
            ' The caption includes the last PID read, which points to the row that failed. dsRpt
            ' then keeps whatever state it had before the loop.
            MessageBox.Show(ex.Message, "Error002 " & pid2, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the per-person report, rptNcdTarget.rdlc, from the Reports folder beside the
    ''' executable, using the table DisplayData2 placed in dsRpt.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click

        Dim frm As New frmReportView
        Dim reportParameter1 As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        ' The data source name "DataSet20F" must match the dataset name declared inside the .rdlc
        ' file.
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\" & "rptNcdTarget.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the viewer is fully configured but never shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If

        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Opens the village summary report, rptDmScreen.rdlc. The button is enabled only after
    ''' ShowData returns rows, which guarantees that DisplayData has run.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click

        Dim frm As New frmReportView
        Dim reportParameter1 As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\" & "rptDmScreen.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        ' Reads dsRpt2.Tables(0), which DisplayData adds only when its loop finishes.
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If

        frm.ShowDialog()

    End Sub
End Class
