' Summarises HbA1C testing for the unit's diabetic patients by village and lists those patients,
' then hands both results to local RDLC reports. cmdProcess_Click can first run HB, which rewrites
' each diabetic patient's latest in-range HbA1C date and value into m_chronic. ShowData then
' aggregates those stored values per village into ListView1, a pie chart and the dsRpt2 table.
' cmdShow2_Click runs ShowData2, which filters the same patients by village, test status and unit
' and passes them to DisplayData2, which fills ListView2 and dsRpt. The two print buttons read
' dsRpt2 and dsRpt, so each has data only after its matching show step has run.
Imports Microsoft.Reporting.WinForms
Imports System.Globalization

Public Class frmDm_HB
    ''' <summary>
    ''' Holds the latest query result for Load and ShowData; ShowData2 and both display routines use
    ''' their own local or parameter of the same name.
    ''' </summary>
    Dim ds As DataSet
    ''' <summary>
    ''' Patient-list table filled by DisplayData2 and read by cmdPrintReport2_Click.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Village-summary table filled by DisplayData and read by cmdPrintReport1_Click.
    ''' </summary>
    Dim dsRpt2 As New DataSet

    ''' <summary>
    ''' One ReportDataSource is shared by both print buttons. Each click renames it and swaps its
    ''' table before adding it. Because it is typed Object, Name and Value are set late-bound.
    ''' </summary>
    Private CurrentReportDataSource As Object = New ReportDataSource

    Dim tmpUpdate As String = ""
    Dim tmpTambon As String = ""
    ''' <summary>
    ''' Start and end of the date range as yyyyMMdd text with the picker year lowered by 543. Both
    ''' are set on load and again at the start of HB, and are quoted into HB's lab query.
    ''' </summary>
    Dim tmpDate1 As String = "" 'เตรียมทำประมวลผล HbA1C
    Dim tmpDate2 As String = "" 'เตรียมทำประมวลผล HbA1C


    Private Sub frmDm_HB_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both print buttons stay disabled until the matching display routine has filled its
        ' report table.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        Label4.Text = ""
        Label5.Text = ""
        Label8.Text = "รวมทั้งหมด"

        ' The first two columns have zero width. They carry the tambon and village codes that
        ' ListView1_Click reads back, while the visible label sits in the third column.
        With ListView1
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("ได้รับตรวจ", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
            .Columns.Add("HbA1C < 7", 100, HorizontalAlignment.Right)
            .Columns.Add("คิดเป็นร้อยละ", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        '================================ListView2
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


        ' Builds the village picker as a union of two kinds of home: numbered villages (VILLAGE
        ' not '00') grouped by tambon and village number, and homes with VILLAGE '00' grouped by
        ' VILLANAME. TV is the 8-character changwat+ampur+tambon+village code in the first branch,
        ' but ends with VILLANAME in the second, so it is longer there. ShowData2 relies on that
        ' length to choose its filter. A home with no location falls back to '00000000'.
        ds = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT REPLACE(CONCAT('ต.',IFNULL(D.TAMBOL_NAME,'นอกเขตฯ'),' ม.', IFNULL(C.VILLAGE,'00')),'ต.นอกเขตฯ ม.00','นอกเขตฯ') AS VILLNAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLAGE),'00000000') AS TV,TAMBOL_ID,C.VILLAGE,VILLANAME FROM m_chronic A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN l_cat D ON(C.TAMBON = TAMBOL_ID AND C.AMPUR = D.AMPHUR_ID AND C.CHANGWAT = D.PROVINCE_ID) WHERE IFNULL(C.VILLAGE,'') <> '00' GROUP BY C.TAMBON,C.VILLAGE) " & _
                                         "UNION " & _
                                         "(SELECT CONCAT('ต.',IFNULL(D.TAMBOL_NAME,'นอกเขตฯ'),' ', VILLANAME) AS VILLNAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLANAME),'00000000') AS TV,TAMBOL_ID,C.VILLAGE,VILLANAME FROM m_chronic A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) " & _
                                         "LEFT JOIN l_cat D ON(C.TAMBON = TAMBOL_ID AND C.AMPUR = D.AMPHUR_ID AND C.CHANGWAT = D.PROVINCE_ID) WHERE IFNULL(C.VILLAGE,'') = '00' GROUP BY C.TAMBON,C.VILLANAME) " & _
                                         "ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        If ds.Tables(0).Rows.Count > 0 Then
            With Me.cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        ' AutoDate must run before the two lines below, so tmpDate1 and tmpDate2 come from the
        ' fiscal-span defaults rather than the designer values.
        AutoDate()

        ' The year is cut from the yyyyMMdd text, lowered by 543 and joined to month and day. For
        ' example, a picker formatting as 25671001 gives 2567-543 = 2024 and the text 20241001.
        tmpDate1 = CType(CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543, String) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CType(CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543, String) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

    End Sub
    ''' <summary>
    ''' Sets the pickers to a 1 October to 30 September span containing the database's current date,
    ''' reading year and month from the first six characters of MySQL_Sysdate's text.
    ''' </summary>
    Private Sub AutoDate()
        Dim Yr, Mth As String

        Yr = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)
        Mth = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 2)

        ' Before October the span starts in the previous year. Month 05 of 2024 gives 01/10/2023
        ' to 30/09/2024, while month 11 of 2024 gives 01/10/2024 to 30/09/2025. The literals are
        ' day-first text read by CDate under the current culture.
        If CInt(Mth) < 10 Then
            DateTimePicker1.Value = CDate("01/10/" & CDbl(Yr) - 1)
            DateTimePicker2.Value = CDate("30/09/" & Yr)
        Else
            DateTimePicker1.Value = CDate("01/10/" & Yr)
            DateTimePicker2.Value = CDate("30/09/" & CDbl(Yr) + 1)
        End If

    End Sub
    ''' <summary>
    ''' Reloads the village summary from values last written by HB; it does not recompute HbA1C
    ''' itself. Without a prior HB run, the counts reflect whatever DATE_HB and HB already hold.
    ''' ListView2 is cleared because the old patient list no longer matches the new summary.
    ''' </summary>
    Private Sub ShowData()
        ListView2.Items.Clear()

        ' Per village, TAGET1 counts distinct diabetic patients: chronic code containing E10 to
        ' E14, STATUS_AF not '8', TYPEDISCH '03', DISCHARGE '9' and HOSP_RX equal to this unit.
        ' C_COUNT counts those whose DATE_HB lies in the picker range. C_COUNT2 counts those in
        ' range whose HB is above 0 and below 7. Bounds are unquoted numbers such as 20231001, so
        ' DATE_HB is compared numerically. A patient without a home row gets TAMBON '000000'.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE( _
        "A.HOSPCODE,IFNULL(C.VILLAGE,'') AS VILLAGE,C.VILLANAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON),'000000') AS TAMBON,COUNT(DISTINCT(A.PID))  AS TAGET1,COUNT(DISTINCT(CASE WHEN (DATE_HB >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring( _
        4, 4) & " AND DATE_HB <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " " & _
        ") THEN A.PID END))  AS C_COUNT," & _
        "COUNT(DISTINCT(CASE WHEN (IFNULL(HB,0) + 0 < 7 AND IFNULL(HB,0) + 0 > 0 ) AND (DATE_HB >= " & _
        DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString( _
        "yyyyMMdd").Substring(4, 4) & " AND DATE_HB <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & _
        DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        " ) THEN A.PID END))  AS C_COUNT2", "m_chronic A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID)  ", _
        " WHERE (A.STATUS_AF <> '8' AND TYPEDISCH = '03' AND " & _
        "(A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC  LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%')) AND HOSP_RX = '" & ModVariable.vHcode & "' AND DISCHARGE = '9' GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")

        ' cmdShow2 is tied to having a summary. With no rows, ListView1 is emptied and both
        ' follow-up actions are disabled.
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
    ''' Fills ListView1 with one row per village plus a totals row, feeds the covered/uncovered pie
    ''' in Chart2, and builds the ten-column table that becomes dsRpt2 for the summary report.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strAry() As String = Nothing
        Dim Listitem As ListViewItem
        Dim I As Integer = 0
        Dim I1 As Integer = 0
        Dim I2 As Integer = 0
        Dim C1 As Integer = 0
        Dim C2 As Integer = 0 'เพิ่ม
        Dim Col1, Col2, Col3, Col4, Col5, Col6, Col7, Col8, COL9, COL10 As DataColumn
        Dim Row1 As DataRow
        Dim Row2 As DataRow
        Dim dt As DataTable
        Dim Book3 As String = ""
        dt = New DataTable
        dt.Clear()
        Col1 = New DataColumn("FIELD1", Type.GetType("System.String")) 'หน่วยบริการ cunit
        Col2 = New DataColumn("FIELD2", Type.GetType("System.String")) 'แสดงข้อมูลการประมวลผล ระหว่างวันที่ xxxx ถึงวันที่ xxxx
        Col3 = New DataColumn("FIELD3", Type.GetType("System.String")) 'ตำบล หมู่ที่ xx
        Col4 = New DataColumn("FIELD4", Type.GetType("System.String")) 'หัวข้อรายงาน
        ' This column is named FEILD5, and the row assignment below uses the same spelling, so
        ' both must change together.
        Col5 = New DataColumn("FEILD5", Type.GetType("System.String")) 'เป้าหมาย
        Col6 = New DataColumn("FIELD6", Type.GetType("System.String")) 'ได้รับการตรวจ
        Col7 = New DataColumn("FIELD7", Type.GetType("System.String")) 'สามารถควบคุมได้ HbA1c < 7
        Col8 = New DataColumn("FIELD8", Type.GetType("System.String")) '% ครอบคลุมการตรวจ
        COL9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        COL10 = New DataColumn("FIELD10", Type.GetType("System.String"))

        dt.Columns.Add(Col1)
        dt.Columns.Add(Col2)
        dt.Columns.Add(Col3)
        dt.Columns.Add(Col4)
        dt.Columns.Add(Col5)
        dt.Columns.Add(Col6)
        dt.Columns.Add(Col7)
        dt.Columns.Add(Col8)
        dt.Columns.Add(COL9)
        dt.Columns.Add(COL10)

        Try

            ListView1.Items.Clear()
            ' Points are cleared first so repeated runs do not stack extra slices onto the pie.
            Chart2.Series("Series1").Points.Clear()
            For I = 0 To ds.Tables(0).Rows.Count - 1
                Row1 = ds.Tables(0).Rows(I)

                ' dsRpt2 is emptied here and dt is added once after the loop, so after a full pass
                ' it holds only this run's table.
                dsRpt2.Tables.Clear()
                Row2 = dt.NewRow

                ' Hidden columns hold the raw TAMBON and VILLAGE codes, which ListView1_Click
                ' joins into tmpTambon.
                Listitem = ListView1.Items.Add(Row1("TAMBON"))
                Listitem.SubItems.Add(Row1("VILLAGE"))
                ' TAMBON '000000' (no home) shows นอกเขตฯ. VILLAGE '00' appends VILLANAME to the
                ' tambon name. Otherwise the village number is printed without leading zeros, so
                ' '03' shows as หมู่ 3. Book3 also becomes the report's FIELD3.
                If Row1("TAMBON") <> "000000" Then
                    If Row1("VILLAGE") = "00" Then

                        Book3 = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(Row1("TAMBON")) & " " & Row1("VILLANAME")

                        Listitem.SubItems.Add(Book3)

                    Else
                        Book3 = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(Row1("TAMBON")) & " หมู่ " & CInt(Row1("VILLAGE")).ToString("0")
                        Listitem.SubItems.Add(Book3)
                    End If
                Else
                    Book3 = "นอกเขตฯ"
                    Listitem.SubItems.Add(Book3)
                End If
                Listitem.SubItems.Add(CInt(Row1("TAGET1")).ToString("#,##0"))
                Listitem.SubItems.Add(CInt(Row1("C_COUNT")).ToString("#,##0"))

                ' Coverage percent is C_COUNT*100/TAGET1, so 45 tested out of 60 targets gives
                ' 75.00.
                Listitem.SubItems.Add(CDbl((Row1("C_COUNT") * 100) / Row1("TAGET1")).ToString("#0.00"))
                Listitem.SubItems.Add(CInt(Row1("C_COUNT2")).ToString("#,##0"))
                ' Control percent is taken over tested patients, not targets: 30 below 7 out of 45
                ' tested gives 66.67.
                Listitem.SubItems.Add(CDbl((Row1("C_COUNT2") * 100) / Row1("C_COUNT")).ToString("#0.00"))
                ' Even-indexed rows get a light tint to stripe the list.
                If Listitem.Index Mod 2 = 0 Then
                    Listitem.BackColor = Color.MintCream
                End If
                ' Running totals: I1 counts targets, I2 tested and C2 controlled. C1 is recomputed
                ' each pass as the untested remainder and feeds the pie.
                I1 += CInt(Row1("TAGET1"))
                I2 += CInt(Row1("C_COUNT"))
                C1 = I1 - I2
                C2 += CInt(Row1("C_COUNT2"))
                ' Every report row repeats the unit name and date range. Label4 and Label5 are set
                ' by cmdProcess_Click just before ShowData.
                Row2("FIELD1") = ("หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล"))
                Row2("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                Row2("FIELD3") = Book3 'หมู่บ้าน
                Row2("FIELD4") = "แสดงความครอบคลุมการตรวจ HbA1C"
                Row2("FEILD5") = Row1("TAGET1") ' ยอดรวม
                Row2("FIELD6") = Row1("C_COUNT")
                Row2("FIELD7") = Row1("C_COUNT2")
                ' FIELD9 and FIELD10 are left empty in every row.
                Row2("FIELD8") = CDbl((Row1("C_COUNT") * 100) / Row1("TAGET1")).ToString("#0.00")
                dt.Rows.Add(Row2)


            Next

            dsRpt2.Tables.Add(dt)
            ' The totals row has blank code columns. Its percentages use the same formulas as the
            ' village rows, applied to the summed counts.
            Listitem = ListView1.Items.Add("")
            Listitem.SubItems.Add("")
            Listitem.SubItems.Add("รวม")
            Listitem.SubItems.Add(I1.ToString("#,##0"))
            Listitem.SubItems.Add(I2.ToString("#,##0"))
            Listitem.SubItems.Add(((I2 * 100) / I1).ToString("#0.00"))
            Listitem.SubItems.Add(C2.ToString("#,##0"))
            Listitem.SubItems.Add(((C2 * 100) / I2).ToString("#0.00"))

            ' For 100 targets and 70 tested, the pie gets 70 covered and 30 not covered.
            Chart2.Series("Series1").Points.AddXY("ครอบคลุม", I2)
            Chart2.Series("Series1").Points.AddXY("ไม่ครอบคลุม", C1)

        Catch ex As Exception
            ' Any exception stops the fill at that row and is shown in a message box. dt is only
            ' attached to dsRpt2 after the loop completes.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Optionally refreshes stored HbA1C results, stamps the range labels, then rebuilds the
    ''' summary.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor

        ' A new run forgets the village last picked in ListView1.
        tmpTambon = ""

        'ประมวสผล ครอบคลุม หมู่บ้าน
        If CheckBox1.Checked Then
            ' HB rewrites m_chronic for every diabetic patient, one patient at a time, so it runs
            ' only when CheckBox1 asks for it.
            HB()
        End If

        ' These labels must be set before ShowData because DisplayData copies them into the
        ' report's date-range text.
        Label4.Text = DateTimePicker1.Value.ToString("d MMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMM yyyy")

        ShowData()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' For each diabetic patient, resets the stored HbA1C to an empty date and 0.00, then writes
    ''' back the most recent lab result with test code 0531601 whose service date is in range. It
    ''' uses the same E10 to E14 and status filters as ShowData, but no unit or discharge filter.
    ''' Resetting first means a patient with no test in the current range does not keep a result
    ''' from an earlier range. Each patient costs one update, one select and possibly a second
    ''' update.
    ''' </summary>
    Private Sub HB()

        ' Recomputed here because the pickers may have changed since load.
        tmpDate1 = CType(CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543, String) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CType(CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543, String) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        '------------------------------------------------------------------------------------
        Dim ds2, ds3 As DataSet
        Dim pid As String
        Dim i As Integer
        '------------------------------------------------------------------------------------

        '--------------------------------------Start: Select List ------------------------
        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_chronic ", "WHERE STATUS_AF <> '8' AND TYPEDISCH = '03' AND (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC  LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') GROUP BY PID ")

        If ds2.Tables(0).Rows.Count > 0 Then
            For i = 0 To ds2.Tables(0).Rows.Count - 1
                pid = ds2.Tables(0).Rows(i).Item("PID")

                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", "DATE_HB = '',HB = '0.00'", " PID  = '" & pid & "'")


                ' Only non-empty results with STATUS_AF not '8' count. DATE_SERV is compared with
                ' quoted yyyyMMdd text and sorted descending, so LIMIT 1 returns the latest test
                ' in range.
                ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("DATE_SERV,IFNULL(LABRESULT,0) AS LABRESULT ", "m_labfu ", "WHERE PID = '" & pid & "' AND STATUS_AF <> '8' AND IFNULL(LABRESULT,'') <> '' AND LABTEST = '0531601' AND (DATE_SERV >= '" & tmpDate1 & "' AND DATE_SERV <= '" & tmpDate2 & "') " & " ORDER BY DATE_SERV DESC LIMIT 1 ")
                If ds3.Tables(0).Rows.Count > 0 Then
                    ' The lab value is written as text after doubling backslashes and single
                    ' quotes, so it stays inside the quoted SQL literal.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", "DATE_HB = '" & ds3.Tables(0).Rows(0).Item("DATE_SERV") & "',HB = '" & ds3.Tables(0).Rows(0).Item("LABRESULT").ToString.Replace("\", "\\").Replace("'", "''") & "' ", " PID  = '" & pid & "'")
                End If
            Next
        Else
        End If


    End Sub


    ''' <summary>
    ''' Remembers the clicked summary row: tmpTambon gets its tambon code joined to its village code
    ''' from the hidden columns, and Label8 shows its label. When several rows are selected, the
    ''' last one wins.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Dim lvi As ListViewItem

        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            lvi = ListView1.SelectedItems(i)
            tmpTambon = lvi.SubItems(0).Text & lvi.SubItems(1).Text
            Label8.Text = lvi.SubItems(2).Text
        Next
        cmdShow2.Enabled = True
    End Sub

    Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
        ShowData2()
    End Sub

    ''' <summary>
    ''' Lists individual diabetic patients under one of four view options, with optional village and
    ''' unit filters, then passes them to DisplayData2.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor
        Dim dSql As String = CType(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543, String) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        Dim selectvillage, selectvillage2 As String
        selectvillage = "" : selectvillage2 = ""
        If chkVill.Checked = True Then
            ' The TV value from the load query decides the filter. Longer than 8 characters means
            ' it ends with VILLANAME (a village '00' home), so the match is on the name; otherwise
            ' it is the 8-digit area code ending in the village number. Quotes and backslashes are
            ' escaped before embedding.
            If cboVillage.SelectedValue.ToString.Length > 8 Then
                selectvillage = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),C.VILLANAME) = '" & cboVillage.SelectedValue.ToString.Replace("\", "\\").Replace("'", "''") & "'"
            Else
                selectvillage = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),IFNULL(C.VILLAGE,'00')) = '" & cboVillage.SelectedValue.ToString.Replace("\", "\\").Replace("'", "''") & "'"

            End If

        Else : selectvillage = "" : selectvillage2 = ""
        End If
        'แสดงตารางรายชื่อ จำแนกตามเงื่อนไข
        Dim ds As DataSet
        Dim pDate_A As String = ""
        Dim pDate_B As String = ""

        ' optShow1 shows everyone. optShow2 shows only patients tested in range. optShow3 shows
        ' those with a stored date outside the range or none at all. optShow4 shows those tested
        ' in range with HB above 0 and below 7. Bounds are unquoted yyyyMMdd numbers, as in
        ' ShowData.
        If optShow1.Checked Then
            pDate_A = " "
        ElseIf optShow2.Checked Then
            pDate_A = " AND (DATE_HB >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_HB <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") "
        ElseIf optShow3.Checked Then
            pDate_A = " AND ((DATE_HB < " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " OR DATE_HB > " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") OR DATE_HB = '')  "
        ElseIf optShow4.Checked Then
            pDate_A = " AND (DATE_HB >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_HB <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND (IFNULL(HB,0) + 0 < 7 AND IFNULL(HB,0) + 0 > 0 )"
        End If

        Dim P_Service As String
        ' CheckBox2 restricts the list to patients treated at this unit; ShowData always applies
        ' that restriction.
        If CheckBox2.Checked Then
            P_Service = "AND HOSP_RX = '" & ModVariable.vHcode & "'"
        Else : P_Service = ""
        End If

        ' GROUP BY A.PID gives one row per patient, ordered by village, numeric house number, then
        ' name.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_HB,HB", "m_chronic A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) ", _
        "WHERE (A.STATUS_AF <> '8' AND TYPEDISCH = '03' AND " & _
        "(A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC  LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%')) " & pDate_B & pDate_A & _
        "  " & selectvillage & pDate_A & P_Service & " AND DISCHARGE = '9' GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
        ' Empty results clear the list and disable printing, so an older dsRpt is not printed
        ' against a new selection.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Fills ListView2 with one row per patient and builds the 21-column table that becomes dsRpt
    ''' for the patient-list report; only FIELD1 to FIELD10 get values.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim strAry() As String = Nothing
        Dim Listitem As ListViewItem
        Dim Col1, Col2, Col3, Col4, Col5, Col6, Col7, Col8, COL9, COL10, COL11, COL12, COL13, COL14, COL15, COL16, COL17, COL18, COL19, COL20, COL21 As DataColumn
        Dim Row1 As DataRow
        Dim Row2 As DataRow
        Dim dt As DataTable
        Dim strProv As String = ""
        Dim nI As Integer
        Dim sChwpart, sAmpur, sTambol, Amp, TamChw, TamBurm, sTI, nMABURI, nVmarg, sVill As String
        Dim sVname, sHno, sVilCodeFull, sVilCode7, cTumbon, sVillage, sHouse, sCCname As String

        '-------------------------------------
        sChwpart = "" : sAmpur = "" : sTambol = "" : Amp = "" : TamChw = "" : TamBurm = "" : nMABURI = "" : sTI = "" : nVmarg = "" : sVill = ""
        sVname = "" : sHno = "" : sVilCodeFull = "" : sVilCode7 = "" : cTumbon = "" : sVillage = "" : sHouse = "" : sCCname = ""
        '-------------------------------------
        Dim strHN As String = ""
        Dim strPID As String = ""
        Dim CID As String = ""
        Dim strAge As String = ""
        Dim strName As String = ""
        Dim strPreName As String = "" 'คำนำหน้าชื่อ
        Dim strAddress As String = ""

        Dim tmpBirth As String = ""
        Dim tmpDateBirth As Date
        Dim strBirth As String = ""
        Dim tmpHB As String = "" 'วันที่ตรวจ HbA1C
        Dim strHBDate As String = "" 'วันที่ตรวจ HbA1C สำหรับแสดงผล
        Dim tmpHB2 As String = "" 'ผลตรวจ HbA1C

        dt = New DataTable
        dt.Clear()
        Col1 = New DataColumn("FIELD1", Type.GetType("System.String")) 'หน่วยบริการ และช่วงวันที่ประมวลผล
        Col2 = New DataColumn("FIELD2", Type.GetType("System.String")) 'HN
        Col3 = New DataColumn("FIELD3", Type.GetType("System.String")) 'หัวข้อรายงาน
        Col4 = New DataColumn("FIELD4", Type.GetType("System.String")) 'ชื่อ-สกุล
        Col5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        Col6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        Col7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        Col8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        COL9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        COL10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        COL11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        COL12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        COL13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        COL14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        COL15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        COL16 = New DataColumn("FIELD16", Type.GetType("System.String"))
        COL17 = New DataColumn("FIELD17", Type.GetType("System.String"))
        COL18 = New DataColumn("FIELD18", Type.GetType("System.String"))
        COL19 = New DataColumn("FIELD19", Type.GetType("System.String"))
        COL20 = New DataColumn("FIELD20", Type.GetType("System.String"))
        COL21 = New DataColumn("FIELD21", Type.GetType("System.String"))

        dt.Columns.Add(Col1)
        dt.Columns.Add(Col2)
        dt.Columns.Add(Col3)
        dt.Columns.Add(Col4)
        dt.Columns.Add(Col5)
        dt.Columns.Add(Col6)
        dt.Columns.Add(Col7)
        dt.Columns.Add(Col8)
        dt.Columns.Add(COL9)
        dt.Columns.Add(COL10)
        dt.Columns.Add(COL11)
        dt.Columns.Add(COL12)
        dt.Columns.Add(COL13)
        dt.Columns.Add(COL14)
        dt.Columns.Add(COL15)
        dt.Columns.Add(COL16)
        dt.Columns.Add(COL17)
        dt.Columns.Add(COL18)
        dt.Columns.Add(COL19)
        dt.Columns.Add(COL20)
        dt.Columns.Add(COL21)
        strName = ""
        strPID = ""
        tmpHB = ""
        tmpHB2 = ""
        Try
            ListView2.Items.Clear()
            ' BeginUpdate suspends redraw during the loop; both the normal path and the catch call
            ' EndUpdate.
            ListView2.BeginUpdate()
            For nI = 0 To ds.Tables(0).Rows.Count - 1
                Row1 = ds.Tables(0).Rows(nI)

                dsRpt.Tables.Clear()
                Row2 = dt.NewRow
                ' Null columns show '-' or a blank cell rather than failing the Add.
                If Not IsDBNull(Row1("PID")) Then

                    Listitem = ListView2.Items.Add(Row1("PID"))
                Else
                    Listitem = ListView2.Items.Add("")

                End If


                If Not IsDBNull(Row1("HN")) Then
                    Listitem.SubItems.Add(Row1("HN"))
                Else
                    Listitem.SubItems.Add("-")
                End If


                If Not IsDBNull(Row1("CID")) Then
                    Try
                        ' CID, NAME and LNAME are stored encoded and are read through
                        ' ModEnCrypt.Decode. A decode failure shows ข้อมูลผิดพลาด for that cell
                        ' instead of aborting the whole list.
                        Listitem.SubItems.Add(ModEnCrypt.Decode(Row1("CID")))
                        CID = ModEnCrypt.Decode(Row1("CID"))
                    Catch ex As Exception
                        Listitem.SubItems.Add("ข้อมูลผิดพลาด")
                        CID = ""
                    End Try
                Else
                    Listitem.SubItems.Add("-")
                End If

                If Not IsDBNull(Row1("PRENAME")) Then
                    strPreName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(Row1("PRENAME"))
                Else
                    strPreName = ""
                End If

                Try
                    Listitem.SubItems.Add(strPreName & ModEnCrypt.Decode(Row1("NAME")) & " " & ModEnCrypt.Decode(Row1("LNAME")))
                    strName = strPreName & ModEnCrypt.Decode(Row1("NAME")) & " " & ModEnCrypt.Decode(Row1("LNAME"))
                Catch ex As Exception

                    Listitem.SubItems.Add("ข้อมูลผิดพลาด")
                    strName = ""
                End Try
                If IsDBNull(Row1("BIRTH")) Then
                    Listitem.SubItems.Add("")
                    Listitem.SubItems.Add("")

                Else

                    ' Adding 543 to the stored year is the inverse of the minus 543 used for the
                    ' filters, before parsing under the current culture. For example, 19800115
                    ' becomes 25230115.
                    tmpBirth = CType(Row1("BIRTH").ToString.Substring(0, 4) + 543, String) & Row1("BIRTH").ToString.Substring(4, 4)

                    '--------------------------------------------------
                    Dim sB As String = tmpBirth

                    Dim a8 As Date
                    a8 = CDate(Date.ParseExact(sB, "yyyyMMdd", CultureInfo.CurrentCulture))

                    ' CheckDate gets the parsed date as dd/MM/yyyy; if it rejects it, birth date
                    ' and age stay blank.
                    If ModEnCrypt.CheckDate(a8.ToString("dd/MM/yyyy")) = True Then
                        tmpDateBirth = CType(Date.ParseExact(sB, "yyyyMMdd", CultureInfo.CurrentCulture), Date)

                        Dim MDiff As Date
                        Dim YR, MTH, DY As Integer
                        Dim IsBirth As String = Nothing
                        YR = 0 : MTH = 0 : DY = 0
                        If tmpDateBirth < Date.Now Then
                            ' The TimeSpan's ticks become a Date counted from 1 January of year 1,
                            ' so Year-1, Month-1 and Day-1 read out elapsed years, months and
                            ' days. A span landing on year 41, month 4, day 6 shows 40 ปี 3 เดือน
                            ' 5 วัน. strAge keeps only the years for the report.
                            MDiff = New Date((Date.Now - tmpDateBirth).Ticks)
                            YR = MDiff.Year - 1
                            MTH = MDiff.Month - 1
                            DY = MDiff.Day - 1
                            IsBirth = CStr(YR) & " ปี " & CStr(MTH) & " เดือน " & CStr(DY) & " วัน "
                            strAge = CStr(YR)

                        Else
                            ' A birth date not before now cannot give an age, so a message
                            ' replaces both cells.
                            IsBirth = "วันเดือนปีเกิดไม่ถูกต้อง"
                            strAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        Listitem.SubItems.Add(CDate(Date.ParseExact(sB, "yyyyMMdd", CultureInfo.CurrentCulture)).ToString("d MMM yyyy"))
                        Listitem.SubItems.Add(IsBirth)
                    Else
                        Listitem.SubItems.Add("")
                        Listitem.SubItems.Add("")
                    End If
                End If

                strAddress = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(Row1("PID"))
                Listitem.SubItems.Add(strAddress)
                ' DATE_HB is empty when HB found no test in range. A stored date gets 543 added to
                ' its year and is shown as d MMM yy.
                tmpHB = Row1("DATE_HB")
                If Row1("DATE_HB") <> "" Then

                    Dim ta1 As Date = Date.ParseExact(tmpHB.ToString.Substring(0, 4) + 543 & tmpHB.ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)

                    strHBDate = ta1.ToString("d MMM yy")


                    Listitem.SubItems.Add(strHBDate)
                Else
                    Listitem.SubItems.Add("")
                    strHBDate = ""
                End If

                tmpHB2 = Row1("HB")
                Listitem.SubItems.Add(tmpHB2)

                If Listitem.Index Mod 2 = 0 Then
                    Listitem.BackColor = Color.MintCream
                End If

                ' The eight-digit texts compare as strings, which orders them like dates because
                ' all have the same length. Rows with no test, or a test outside the range, are
                ' painted orange over the stripe.
                If tmpHB < DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
           Or tmpHB > DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
           Or tmpHB = "" _
            Then
                    Listitem.BackColor = Color.Orange
                End If
                ' FIELD1 packs the unit name and date range on two lines. Label4 and Label5
                ' reflect the last cmdProcess run, not necessarily the current pickers.
                Row2("FIELD1") = "หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                Row2("FIELD2") = Row1("HN")
                Row2("FIELD3") = "รายชื่อและข้อมูลการตรวจ HbA1C ของผู้ป่วยเบาหวาน"
                Row2("FIELD4") = strName 'ชื่อ-สกุล
                Row2("FIELD5") = CID ' เลขบัตร ปชช
                Row2("FIELD6") = Row1("PID")
                Row2("FIELD7") = strAge ' อายุ
                Row2("FIELD8") = strAddress
                Row2("FIELD9") = strHBDate
                Row2("FIELD10") = tmpHB2

                dt.Rows.Add(Row2)

            Next


            ListView2.EndUpdate()
            ' dt is attached only after every row is added, since dsRpt was emptied inside the
            ' loop.
            dsRpt.Tables.Add(dt)

        Catch ex As Exception
            ListView2.EndUpdate()
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Shows the village summary from rptDm_HB.rdlc in the Reports folder under the start-up path.
    ''' The data source name DataSet10F must match the dataset name inside that report. dsRpt2 must
    ''' already hold a table, which is why this button is enabled only after ShowData finds rows.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim forms As New frmReportView
        Dim reportParameter As New ReportParameter("RateId")
        forms.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDm_HB.rdlc"
        forms.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.Value = dsRpt2.Tables(0)
        forms.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is '1', the report is set up but not shown.
        If ClsLicense.strForTest = "1" Then

        Else
            forms.ShowDialog()

        End If

    End Sub

    ''' <summary>
    ''' Same flow for the patient list: rpDm_HB_name.rdlc reads dsRpt under the name DataSet20F,
    ''' reusing the shared data source object renamed for this report.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim forms As New frmReportView
        Dim reportParameter As New ReportParameter("RateId")
        forms.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rpDm_HB_name.rdlc"
        forms.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        forms.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' As in the summary report, a strForTest value of '1' skips the dialog.
        If ClsLicense.strForTest = "1" Then

        Else
            forms.ShowDialog()

        End If

    End Sub
End Class
