' Shows and prints nutrition-surveillance coverage for one age band of persons, as a per-village
' summary of targets against those with a nutrition record in the date range, and as a per-person
' list. Pressing process first flags each person's latest in-range nutrition row with REMARK '1',
' then rebuilds the summary, saves the range and run time in l_reports row 11, and reloads them
' into the labels and pickers. ShowData and DisplayData fill ListView1, Chart2 and dsRpt2, while
' ShowData2 and DisplayData2 fill ListView2 and dsRpt. The two print buttons hand those tables to
' a report viewer. The database holds Gregorian yyyyMMdd values, but the pickers and labels run
' 543 years ahead, so the code adds or subtracts 543 from the year each time a date crosses
' between them.
Imports Microsoft.Reporting.WinForms

Public Class frmRptNutri0_5
    ''' <summary>
    ''' Lower and upper age bounds, in completed years, for the selected band. ShowData, ShowData2
    ''' and UpdateNUTRI_OLD each reset them from the optType buttons before pasting them as bare
    ''' numbers into their SQL.
    ''' </summary>
    Dim tmpAge1 As String = ""
    Dim tmpAge2 As String = ""
    Dim ds As DataSet
    ''' <summary>
    ''' Holds the per-person table built by DisplayData2. cmdPrintReport2 reads Tables(0) from it,
    ''' and that button stays disabled until ShowData2 has returned rows.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the per-village summary table built by DisplayData. cmdPrintReport1 reads Tables(0)
    ''' from it.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is late bound. Both print handlers reuse this one instance,
    ''' overwriting its Name and Value before adding it to a fresh viewer.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource ' ReportDataSource object
    ''' <summary>
    ''' Receives the formatted last-process time in ShowUpdate, the same text that is appended to
    ''' the window title.
    ''' </summary>
    Dim tmpUpdate As String = ""

    ''' <summary>
    ''' Both print buttons start disabled because dsRpt and dsRpt2 are still empty. The date labels
    ''' start blank so the check at the end can tell whether a processed range exists.
    ''' </summary>
    Private Sub frmRptNutri0_5_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        Label4.Text = ""
        Label5.Text = ""


        ' Builds the village picker list as a union. For villages other than '00', the key TV
        ' joins TAMBOL_ID with VILLAGE. For VILLAGE '00' rows, TV joins TAMBOL_ID with VILLANAME,
        ' which ShowData2 depends on when it picks the column to compare. VILLANAME+0 makes MySQL
        ' sort that column numerically.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME " & _
                        "FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') " & _
                    "UNION " & _
                        "(SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME " & _
                        "FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') " & _
                        "ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")

        ' With no rows the combo is left unbound. ShowData2 then reads SelectedValue only if
        ' chkVill is checked.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        ' The TAMBON and VILLAGE columns have width 0, so they stay hidden while holding the keys.
        ' DisplayData fills every row in this exact column order.
        With ListView1
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("ดำเนินการ", 100, HorizontalAlignment.Right)
            .Columns.Add("ยังไม่ดำเนินการ", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' ROWID and DATE_SERV are zero-width hidden columns. DisplayData2 adds sub-items in this
        ' order, so any change here must be mirrored there.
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
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("น้ำหนัก", 80, HorizontalAlignment.Center)
            .Columns.Add("ส่วนสูง", 80, HorizontalAlignment.Center)
            .Columns.Add("รอบศีรษะ", 80, HorizontalAlignment.Center)
            .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left)
            .Columns.Add("สถานบริการ", 250, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        'Show updated date in Text
        ShowUpdate()
        ' Label4 is filled only when l_reports records a previous processing run, so the summary
        ' loads automatically only when a stored range exists.
        If Label4.Text <> "" Then ShowData()

    End Sub

    ''' <summary>
    ''' Doubles backslashes and single quotes so the text can sit inside a quoted MySQL literal. For
    ''' example, O'Dea becomes O''Dea. Convert.ToString turns Nothing into an empty string.
    ''' </summary>
    Private Function EscapeSql(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Reads row 11 of l_reports, which stores this report's last run time and date range. It
    ''' rewrites the window title and, when a run exists, also fills Label4, Label5 and both
    ''' pickers. The title is reset first so repeated calls do not keep appending.
    ''' </summary>
    Private Sub ShowUpdate()
        Me.Text = "รายงานความครอบคลุมการดำเนินงานเกี่ยวกับภาวะโภชนาการ "
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", _
                                                     "l_reports", _
                                                     " WHERE ROWID = '11' ")

        If ds.Tables(0).Rows.Count > 0 Then
            ' IFNULL in the query turns a null into '', so this comparison tells apart a report
            ' that was never processed from one that was.
            If ds.Tables(0).Rows(0).Item("D_UPDATE") <> "" Then
                Dim tmp1 As String = ds.Tables(0).Rows(0).Item("D_UPDATE")

                ' D_UPDATE is 14 characters, yyyyMMddHHmmss, in Gregorian years. The first four
                ' are lifted by 543 and the other ten are kept. For example, 20240115093000
                ' becomes 25670115093000, which is parsed with the current culture and shown as
                ' day, month name, year and time.
                Me.Text &= " (ประมวลผลครั้งล่าสุดเมือ " & DateTime.ParseExact(((tmp1.ToString.Substring(0, 4) + 543) & tmp1.ToString.Substring(4, 10)), _
                                "yyyyMMddHHmmss", _
                                System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
                tmpUpdate = DateTime.ParseExact(((tmp1.ToString.Substring(0, 4) + 543) & tmp1.ToString.Substring(4, 10)), _
                            "yyyyMMddHHmmss", _
                            System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")
                ' DATE_START and DATE_END are 8-character yyyyMMdd values. Only their year is
                ' shifted, so 20240101 is parsed as 25670101.
                Label4.Text = DateTime.ParseExact(((ds.Tables(0).Rows(0).Item("DATE_START").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0).Item("DATE_START").ToString.Substring(4, 4)), _
                                        "yyyyMMdd", _
                        System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Label5.Text = DateTime.ParseExact(((ds.Tables(0).Rows(0).Item("DATE_END").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0).Item("DATE_END").ToString.Substring(4, 4)), _
                                        "yyyyMMdd", _
                        System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                ' The formatted dd/MM/yyyy string is converted back to a Date by VB's implicit
                ' conversion when it is assigned to Value. This restores the stored range into the
                ' pickers that the next query reads.
                DateTimePicker1.Value = DateTime.ParseExact(((ds.Tables(0).Rows(0).Item("DATE_START").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0).Item("DATE_START").ToString.Substring(4, 4)), _
                                                            "yyyyMMdd", _
                                        System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                DateTimePicker2.Value = DateTime.ParseExact(((ds.Tables(0).Rows(0).Item("DATE_END").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0).Item("DATE_END").ToString.Substring(4, 4)), _
                                                            "yyyyMMdd", _
                                        System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            Else
                ' Reached when D_UPDATE is empty. The labels and pickers keep their current
                ' values.
                Me.Text &= " (ยังไม่มีการประมวลผลข้อมูล)"

            End If
        End If

    End Sub

    ''' <summary>
    ''' Queries the per-village target and covered counts for the band chosen in the optType buttons
    ''' and the picker range, then passes the result to DisplayData. The first print button is
    ''' enabled only when there is data.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' If no band button is checked, tmpAge1 and tmpAge2 keep whatever values the previous call
        ' left.
        If optType1.Checked Then
            'อายุ < 5 ปี
            tmpAge1 = "0"
            tmpAge2 = "5"
        ElseIf optType2.Checked Then
            'อายุ 6-14 ปี
            tmpAge1 = "6"
            tmpAge2 = "14"
        ElseIf optType3.Checked Then
            tmpAge1 = "6"
            tmpAge2 = "18"
        End If

        ' The age is in completed years on DateTimePicker2's date: year difference minus 1 when
        ' the end month-day falls before the birth month-day. For example, birth 20190820 and end
        ' 20240715 give 5 - 1 = 4. TAGET1 counts distinct persons in the band. NUTRI1 counts those
        ' among them with a left-joined nutrition row dated in the range. The picker dates go in
        ' as unquoted numbers, such as 20240715. Results are grouped per hospital code, tambon and
        ' village.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON," & _
                                    "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                        ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                        ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND " & _
                                        "(DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                        ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                        ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) THEN A.PID END)) AS TAGET1," & _
                                    "COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                        ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                        ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND " & _
                                        "(DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                        ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                        ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                        " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") THEN A.PID END)) " & _
                                        " AS NUTRI1", _
                                    "m_person A LEFT JOIN m_nutrition B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", _
                                   "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0')) AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')  AND C.STATUS_AF <> '8' " & _
                                    "GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")


        ' On an empty result the list is cleared, but Chart2 and dsRpt2 keep their previous
        ' contents. Printing is blocked only because the button is disabled.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Writes one ListView1 row and one print row per village, then adds a totals row and two chart
    ''' points. Everything runs inside one Try, so an exception stops the loop and leaves the list
    ''' partly filled.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)

        Dim field As String() = Nothing
        Dim FIELD1 As DataColumn
        Dim FIELD2 As DataColumn
        Dim FIELD3 As DataColumn
        Dim FIELD4 As DataColumn
        Dim FIELD5 As DataColumn
        Dim FIELD6 As DataColumn
        Dim FIELD7 As DataColumn
        Dim FIELD8 As DataColumn
        Dim FIELD9 As DataColumn
        Dim FIELD10 As DataColumn
        Dim dr As DataRow
        Dim dr2 As DataRow
        Dim dt As DataTable
        Dim lvi As ListViewItem

        Dim total1 As Integer = 0
        Dim total2 As Integer = 0
        Dim total3 As Integer = 0
        Dim total8 As Integer = 0
        Dim total9 As Integer = 0
        Dim total10 As Integer = 0
        Dim total11 As Integer = 0
        Dim total12 As Integer = 0
        Dim strVill As String = ""

        ' A new table is built on each call, so any earlier table in dsRpt2 is left out of the
        ' next report. All ten columns are strings, and the report reads them by these exact
        ' names.
        dt = New DataTable   'อ้างถึง namespace System.Data
        dt.Clear()

        'Set Table for report
        FIELD1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        FIELD2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        FIELD3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        FIELD4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        FIELD5 = New DataColumn("FEILD5", Type.GetType("System.String"))
        FIELD6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        FIELD7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        FIELD8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        FIELD9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        FIELD10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        dt.Columns.Add(FIELD1)
        dt.Columns.Add(FIELD2)
        dt.Columns.Add(FIELD3)
        dt.Columns.Add(FIELD4)
        dt.Columns.Add(FIELD5)
        dt.Columns.Add(FIELD6)
        dt.Columns.Add(FIELD7)
        dt.Columns.Add(FIELD8)
        dt.Columns.Add(FIELD9)
        dt.Columns.Add(FIELD10)

        Try
            ' Create main table by first column is criteria in the report
            ' ---------------------------------------------------------------------
            ListView1.Items.Clear()
            Chart2.Series.Item("Series1").Points.Clear()

            ' The first two cells copy the hidden TAMBON and VILLAGE keys. The visible cells
            ' follow in ListView1's column order.
            For col As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(col) 'DataRow from DATASET
                ' dsRpt2 is emptied each time through the loop, while the new table is added only
                ' after the loop. As a result, Tables(0) ends up being this run's table.
                dsRpt2.Tables.Clear()
                dr2 = dt.NewRow

                '---------------------- Data in preview----------------------------------
                lvi = ListView1.Items.Add(dr("TAMBON"))     'ListViewItem
                lvi.SubItems.Add(dr("VILLAGE"))

                ' TAMBON '000000' is labelled as outside the area. Village '00' uses the tambon
                ' name plus VILLANAME. Any other village uses the tambon name plus a village
                ' number.
                If dr.Item("TAMBON") <> "000000" Then
                    If dr.Item("VILLAGE") = "00" Then
                        strVill = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr.Item("TAMBON")) & " " & dr.Item("VILLANAME")
                        lvi.SubItems.Add(strVill)
                    Else
                        ' CInt strips leading zeros from the village code, so '03' prints as 3.
                        strVill = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr.Item("TAMBON")) & " หมู่ " & CInt(dr.Item("VILLAGE")).ToString("0")
                        lvi.SubItems.Add(strVill)
                    End If
                Else
                    strVill = "นอกเขตฯ"
                    lvi.SubItems.Add(strVill)
                End If


                ' The four numeric cells are target, done, not done and coverage percent. For
                ' example, target 40 and done 30 give 40, 30, 10 and 75.00.
                lvi.SubItems.Add(CInt(dr.Item("TAGET1")).ToString("#,##0"))

                lvi.SubItems.Add(CInt(dr.Item("NUTRI1")).ToString("#,##0"))

                lvi.SubItems.Add(CInt(dr.Item("TAGET1") - dr.Item("NUTRI1")).ToString("#,##0"))

                ' VB's / always divides in floating point, so 30*100/40 gives 75 rather than an
                ' integer quotient. The format then shows 75.00.
                lvi.SubItems.Add(CDbl((dr.Item("NUTRI1") * 100) / dr.Item("TAGET1")).ToString("#0.00"))

                ' Even rows get a pale tint so the grid reads as alternating bands.
                If lvi.Index Mod 2 = 0 Then lvi.BackColor = Color.MintCream

                ' The running sums feed the totals row and Chart2 after the loop.
                total1 += CInt(dr.Item("TAGET1"))
                total2 += CInt(dr.Item("NUTRI1"))
                total3 += CInt(dr.Item("TAGET1") - dr.Item("NUTRI1"))

                '------------------------------DATA FOR PRINT--------------------------------

                dr2.Item("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                ' FIELD1 and FIELD2 repeat the same header on every print row: the unit name with
                ' its abbreviation spelled out, and the range from Label4 to Label5. The report
                ' takes its header text from the data rows.
                dr2.Item("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                dr2.Item("FIELD3") = strVill

                ' The report title follows the band buttons, matching the ages set in ShowData.
                If optType1.Checked Then
                    dr2.Item("FIELD4") = "แสดงผลการดำเนินงานการบันทึกข้อมูลการเฝ้าระวังทางโภชนาการ เด็กอายุ 0 - 5 ปี"
                ElseIf optType2.Checked Then
                    dr2.Item("FIELD4") = "แสดงผลการดำเนินงานการบันทึกข้อมูลการเฝ้าระวังทางโภชนาการ เด็กอายุ 6 - 14 ปี"
                ElseIf optType3.Checked Then
                    dr2.Item("FIELD4") = "แสดงผลการดำเนินงานการบันทึกข้อมูลการเฝ้าระวังทางโภชนาการ เด็กอายุ 6 - 18 ปี"
                End If

                ' The column was created under the name FEILD5, so this lookup has to use the same
                ' spelling.
                dr2.Item("FEILD5") = dr.Item("TAGET1")
                dr2.Item("FIELD6") = dr.Item("NUTRI1")
                dr2.Item("FIELD7") = CInt(dr.Item("TAGET1")) - CInt(dr.Item("NUTRI1"))
                dr2.Item("FIELD8") = CDbl((dr.Item("NUTRI1") * 100) / dr.Item("TAGET1")).ToString("#0.00")

                ' The row is added only after all its fields are set, so a failure partway through
                ' a village leaves that village out of the print table.
                dt.Rows.Add(dr2)

            Next col

            'Add Table to Dataset for report
            dsRpt2.Tables.Add(dt)

            'Add Sum Row-----------------------------------------------------
            lvi = ListView1.Items.Add("")
            ' The totals row leaves the two hidden key cells empty and labels the name cell as the
            ' sum.
            lvi.SubItems.Add("")
            lvi.SubItems.Add("รวม")
            lvi.SubItems.Add(total1.ToString("#,##0"))
            lvi.SubItems.Add(total2.ToString("#,##0"))
            lvi.SubItems.Add(total3.ToString("#,##0"))
            ' The overall percent comes from the totals, not from averaging village percents. For
            ' example, 30 of 40 and 10 of 10 give 40*100/50 = 80.00.
            lvi.SubItems.Add(((total2 * 100) / total1).ToString("#0.00"))
            ' Chart2 gets two points, the total done and the total not done, added after
            ' Points.Clear at the start of the method.
            Chart2.Series.Item("Series1").Points.AddXY("ดำเนินการ", total2)
            Chart2.Series.Item("Series1").Points.AddXY("ไม่ดำเนินการ", total3)


        Catch ex As Exception
            ' Any failure here appears as a message box titled Error002, and the form stays open.
            MessageBox.Show(ex.Message, _
                            "Error002", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs a full processing pass for the current pickers and band. The wait cursor is set
    ''' directly, so it reverts once the UI processes messages.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The order matters. First REMARK is re-flagged so ShowData2's all-targets view reads this
        ' range's latest rows. Then the summary is rebuilt from the pickers. Then l_reports row 11
        ' is updated with the MySQL system time less 543 years, the user, and the picker range
        ' converted to Gregorian. Finally ShowUpdate reloads the labels and pickers from that row.
        UpdateNUTRI_OLD()

        ' Display data
        ShowData()

        'Update D_UPDATE in l_reports
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_reports", _
                                        "D_UPDATE = '" & (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & _
                                            ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10) & _
                                            "',USER_REC = '" & EscapeSql(vUSERID) & _
                                            "',DATE_END = '" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)) & _
                                            "',DATE_START = '" & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)) & "'", _
                                        "ROWID = '11'")

        'Show updated date in Text
        ShowUpdate()

        ' By this point the title, Label4, Label5 and the pickers all reflect the range that was
        ' just stored.
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Rewrites the REMARK flag in m_nutrition for the chosen age band and picker range. It is only
    ''' reached through cmdProcess_Click.
    ''' </summary>
    Private Sub UpdateNUTRI_OLD()
        ' The band is set again here because this runs before ShowData has set tmpAge1 and
        ' tmpAge2.
        If optType1.Checked Then
            'อายุ < 5 ปี
            tmpAge1 = "0"
            tmpAge2 = "5"
        ElseIf optType2.Checked Then
            'อายุ 6-14 ปี
            tmpAge1 = "6"
            tmpAge2 = "14"
        ElseIf optType3.Checked Then
            tmpAge1 = "6"
            tmpAge2 = "18"

        End If
        ' Clears all current flags by setting every REMARK '1' row to '0', so only rows re-flagged
        ' by the next call keep a '1'.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition", _
                                        " REMARK = '0'", _
                                        " REMARK = '1'")
        ' A subquery finds, for each PID, the latest DATE_SERV among non-deleted rows inside the
        ' range. Rows matching that PID and date are then set to REMARK '1' when the person's age
        ' at DateTimePicker2's date is within the band. For example, a child measured on 20240110
        ' and 20240305 in a January to March range gets only the 20240305 row flagged.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition A JOIN m_person B ON(A.PID = B.PID) " & _
                                        "INNER JOIN (SELECT PID, MAX(DATE_SERV) AS DATE_SERV FROM m_nutrition WHERE STATUS_AF <> '8'  AND " & _
                                        "(DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                        " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " )  " & _
                                        "GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.DATE_SERV)", _
                                        "REMARK = '1'", _
                                        " ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                        ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                        ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " AND (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                        ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                        ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                        " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) ")

    End Sub

    ''' <summary>
    ''' Switching to the 0-5 band redraws the summary at once, using the pickers' current range.
    ''' </summary>
    Private Sub optType1_Click(sender As Object, e As EventArgs) Handles optType1.Click
        ShowData()
    End Sub

    ''' <summary>
    ''' Same as optType1_Click, for the 6-14 band.
    ''' </summary>
    Private Sub optType2_Click(sender As Object, e As EventArgs) Handles optType2.Click
        ShowData()
    End Sub

    ''' <summary>
    ''' The person list is built only on demand, because it runs per-row lookups.
    ''' </summary>
    Private Sub cmdShow2_Click(sender As Object, e As EventArgs) Handles cmdShow2.Click
        ShowData2()
    End Sub

    ''' <summary>
    ''' Builds the per-person list for the band, the optional village, and the optShow mode (all
    ''' targets, done, or not yet done). DisplayData2 then fills ListView2 and dsRpt.
    ''' </summary>
    Private Sub ShowData2()
        Dim ds As DataSet
        Dim strCriteria As String
        Dim tmpDateCritria As String
        Dim strCriteriaVill As String
        Dim strCriteriaFromTo As String
        Dim strCriteriaShow As String
        Dim strCriteriaNutritionProcess As String

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Sets the same age bounds as ShowData, so the list and the summary use matching bands.
        If optType1.Checked Then
            'เด็กอายุ 0-5 ปี
            tmpAge1 = "0"
            tmpAge2 = "5"
        ElseIf optType2.Checked Then
            'เด็กอายุ 6-14 ปี
            tmpAge1 = "6"
            tmpAge2 = "14"
        ElseIf optType3.Checked Then
            tmpAge1 = "6"
            tmpAge2 = "18"
        End If

        tmpDateCritria = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & _
                        ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        strCriteria = ""
        strCriteriaVill = ""
        strCriteriaFromTo = ""
        strCriteriaShow = ""
        strCriteriaNutritionProcess = ""

        ' The village filter is added only when chkVill is checked. The value comes from the
        ' combo's TV key.
        If chkVill.Checked Then
            ' A key of four characters or fewer is compared with TAMBON+VILLAGE, and a longer one
            ' with TAMBON+VILLANAME. This mirrors the two halves of the combo's union query.
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                strCriteriaVill = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & EscapeSql(cboVillage.SelectedValue) & "'"
                strCriteria = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & EscapeSql(cboVillage.SelectedValue) & "'"

            Else
                strCriteriaVill = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & EscapeSql(cboVillage.SelectedValue) & "'"
                strCriteria = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & EscapeSql(cboVillage.SelectedValue) & "'"

            End If

        Else
            strCriteriaVill = ""
        End If

        ' All-targets mode keeps persons in the band who either have a DATE_SERV in range, have no
        ' non-deleted nutrition row in range, or have no nutrition row at all. SQL evaluates AND
        ' before OR, so the two date bounds pair up before the ORs are applied.
        If optShow1.Checked Then
            strCriteriaShow = " "
            ' Show all
            strCriteriaFromTo = " AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                        ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                        ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " AND  (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                        ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                        ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & ") AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                        " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                        " OR A.PID NOT IN(SELECT PID FROM m_nutrition WHERE DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                        " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND STATUS_AF <> '8') " & _
                                        "OR DATE_SERV IS NULL) "


        ElseIf optShow2.Checked Then
            ' Done mode keeps only persons in the band whose joined nutrition row falls inside the
            ' picker range.
            strCriteriaShow = " "
            'bring
            strCriteriaFromTo = " AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                    ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                    ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " AND  (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                    ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                    ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & ") AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                    " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")"

        ElseIf optShow3.Checked Then
            ' Not-done mode keeps persons in the band with no non-deleted nutrition row in the
            ' range, or with no nutrition row at all.
            strCriteriaShow = " "
            'not bring
            strCriteriaFromTo = " AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                    ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                    ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " AND  (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                    ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                    ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & ") AND (A.PID NOT IN(SELECT PID FROM m_nutrition WHERE DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                    " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND STATUS_AF <> '8') " & _
                                    "OR DATE_SERV IS NULL)"


        End If


        ' Grouping by A.PID gives one row per person, with MAX(DATE_SERV) as the latest joined
        ' service date. The chosen mode's filter and the village filter are appended to the fixed
        ' status, DISCHARGE and TYPEAREA conditions.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,A.CID,PRENAME,NAME,LNAME,BIRTH,MAX(DATE_SERV) AS DATE_SERV,NUTRITIONPLACE,WEIGHT,HEIGHT,HEADCIRCUM,PROVIDER,C.HOUSE,C.VILLAGE,C.VILLANAME", _
                                  "m_person A LEFT JOIN m_nutrition B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID)", _
                                  "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0'))  AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') " & _
                                  strCriteriaFromTo & strCriteriaShow & "   " & strCriteriaVill & "  " & _
                                  "GROUP BY A.PID,A.HOSPCODE,C.TAMBON,C.VILLAGE ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

        ' The count label shows the number of persons returned. With none, the list is cleared and
        ' printing is blocked.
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
    ''' Turns each person row into a ListView2 line and a print row. It also runs extra lookups for
    ''' the prefix, provider, hospital name and, in all-targets mode, the flagged nutrition row.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim field As String() = Nothing
        Dim FIELD1 As DataColumn
        Dim FIELD2 As DataColumn
        Dim FIELD3 As DataColumn
        Dim FIELD4 As DataColumn
        Dim FIELD5 As DataColumn
        Dim FIELD6 As DataColumn
        Dim FIELD7 As DataColumn
        Dim FIELD8 As DataColumn
        Dim FIELD9 As DataColumn
        Dim FIELD10 As DataColumn
        Dim FIELD11 As DataColumn
        Dim FIELD12 As DataColumn
        Dim FIELD13 As DataColumn
        Dim FIELD14 As DataColumn
        Dim dr As DataRow
        Dim dr2 As DataRow
        Dim dt As DataTable
        Dim lvi As ListViewItem

        Dim tmpName As String = ""
        Dim tmpNamePrename As String = ""
        Dim tmpNamePrename2 As String = ""
        Dim tmpAge As String = ""
        Dim tmpCID As String = ""
        Dim tmpBday As String = ""
        Dim tmpAddress As String = ""
        Dim tmpDateServ As String = ""
        Dim tmpWeight As String = ""
        Dim tmpHeight As String = ""
        Dim tmpHeadcircum As String = ""

        ' Builds a fresh 14-column string table for the name report, which is placed in dsRpt
        ' after the loop.
        dt = New DataTable
        dt.Clear()
        'Set Table for report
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
        dt.Columns.Add(FIELD1)
        dt.Columns.Add(FIELD2)
        dt.Columns.Add(FIELD3)
        dt.Columns.Add(FIELD4)
        dt.Columns.Add(FIELD5)
        dt.Columns.Add(FIELD6)
        dt.Columns.Add(FIELD7)
        dt.Columns.Add(FIELD8)
        dt.Columns.Add(FIELD9)
        dt.Columns.Add(FIELD10)
        dt.Columns.Add(FIELD11)
        dt.Columns.Add(FIELD12)
        dt.Columns.Add(FIELD13)
        dt.Columns.Add(FIELD14)

        ' Create main table by first column is criteria in the report
        ' ---------------------------------------------------------------------
        tmpNamePrename = ""
        tmpNamePrename2 = ""
        tmpAddress = ""
        tmpCID = ""
        tmpName = ""
        tmpAge = ""
        tmpBday = ""
        tmpWeight = ""
        tmpHeight = ""
        tmpHeadcircum = ""

        Try

            ' BeginUpdate stops ListView2 from redrawing while rows are added. EndUpdate after the
            ' loop repaints it once.
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For col As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(col) 'DataRow from DATASET
                ' As in DisplayData, dsRpt is emptied and refilled only after the loop, so
                ' Tables(0) ends up being this run's table.
                dsRpt.Tables.Clear()
                dr2 = dt.NewRow

                '-------------------------- Data in preview---------------------------------
                If Not IsDBNull(dr("ROWID")) Then
                    ' The first, hidden column holds the nutrition ROWID, which is empty for
                    ' persons with no joined nutrition row.
                    lvi = ListView2.Items.Add(dr("ROWID"))
                Else
                    lvi = ListView2.Items.Add("")
                End If

                If Not IsDBNull(dr("PID")) Then
                    lvi.SubItems.Add(dr("PID"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("HN")) Then
                    lvi.SubItems.Add(dr("HN"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("CID")) Then
                    ' Decode runs once for the cell and once for the print field. If it throws,
                    ' the cell shows an error text and the printed CID is blank.
                    Try
                        lvi.SubItems.Add(Decode(dr("CID")))
                        tmpCID = Decode(dr("CID"))
                    Catch ex As Exception
                        lvi.SubItems.Add("ข้อมูลผิดพลาด")
                        tmpCID = ""
                    End Try
                Else
                    lvi.SubItems.Add("-")
                End If

                ' The prefix name is looked up only when PRENAME has a value, and tmpNamePrename
                ' is not cleared between rows.
                If Not IsDBNull(dr("PRENAME")) Then
                    tmpNamePrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If
                ' The name is decoded in two parts joined by a space. A failure in either part
                ' puts the error text in the cell and blanks the printed name.
                Try
                    lvi.SubItems.Add(tmpNamePrename & Decode(dr("NAME")) & " " & Decode(dr("LNAME")))
                    tmpName = tmpNamePrename & Decode(dr("NAME")) & " " & Decode(dr("LNAME"))
                Catch ex As Exception
                    lvi.SubItems.Add("ข้อมูลผิดพลาด")
                    tmpName = ""
                End Try


                'Day of Birth
                If IsDBNull(dr("BIRTH")) Then
                    lvi.SubItems.Add("")
                Else
                    Dim tmpBirth As String
                    ' BIRTH is Gregorian yyyyMMdd. Its year is raised by 543 before parsing, so
                    ' 20190820 becomes 25690820.
                    tmpBirth = (dr("BIRTH").ToString.Substring(0, 4) + 543) & _
                                       dr("BIRTH").ToString.Substring(4, 4)
                    ' CheckDate receives the dd/MM/yyyy form. Only when it passes are the birth
                    ' date and age cells filled, and otherwise both cells are left empty.
                    If CheckDate(DateTime.ParseExact(tmpBirth, _
                                                   "yyyyMMdd", _
                                                   System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) Then

                        Dim Bday As DateTime
                        Bday = DateTime.ParseExact(tmpBirth, _
                                                       "yyyyMMdd", _
                                                       System.Globalization.CultureInfo.CurrentCulture)

                        Dim result As DateTime
                        Dim strAge As String = Nothing
                        Dim parseAge As Integer = 0
                        Dim parseMonth As Integer = 0
                        Dim parseDay As Integer = 0

                        ' The age is found by treating the elapsed ticks as a date counted from 1
                        ' January of year 1, then subtracting one from each part. For example, 400
                        ' days gives 5 February of year 2, which displays as 1 year 1 month 4
                        ' days.
                        If Bday < DateTime.Now Then
                            result = New DateTime((DateTime.Now - Bday).Ticks)
                            parseAge = result.Year - 1
                            parseMonth = result.Month - 1
                            parseDay = result.Day - 1
                            strAge = parseAge.ToString & " ปี " & parseMonth.ToString & " เดือน " & parseDay.ToString & " วัน "
                            tmpAge = parseAge.ToString

                        Else
                            ' A birth date on or after the current time gives an
                            ' invalid-birth-date text in both the cell and the printed age.
                            strAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                            tmpAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        lvi.SubItems.Add(DateTime.ParseExact(tmpBirth, _
                                                   "yyyyMMdd", _
                                                   System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        lvi.SubItems.Add(strAge)
                    Else
                        lvi.SubItems.Add("")
                        lvi.SubItems.Add("")
                    End If

                End If

                ' For village '00' the list shows the house number plus VILLANAME, while the
                ' printed address also inserts the village word. Other villages show the number
                ' without leading zeros.
                If Not IsDBNull(dr("HOUSE")) Then
                    If dr.Item("VILLAGE") = "00" Then
                        lvi.SubItems.Add(dr("HOUSE") & " " & dr("VILLANAME"))
                        tmpAddress = dr("HOUSE") & " หมู่ " & dr("VILLANAME")
                    Else
                        lvi.SubItems.Add(dr("HOUSE") & " หมู่ " & CInt(dr.Item("VILLAGE")).ToString("0"))
                        tmpAddress = dr("HOUSE") & " หมู่ " & CInt(dr.Item("VILLAGE")).ToString("0")
                    End If
                Else
                    lvi.SubItems.Add("ไม่บันทึก")
                    tmpAddress = ""
                End If

                ' In all-targets mode, the measurements come from the row flagged REMARK '1' by
                ' the last processing pass, not from the grouped query row. These values therefore
                ' depend on having processed the current range.
                If optShow1.Checked Then
                    Dim DS_NUTRI As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_nutrition", _
                                                                       "WHERE STATUS_AF <> '8' AND REMARK = '1' AND PID = '" & EscapeSql(dr("PID")) & "'")

                    If DS_NUTRI.Tables(0).Rows.Count > 0 Then

                        If Not IsDBNull(DS_NUTRI.Tables(0).Rows(0)("DATE_SERV")) Then
                            ' The raw yyyyMMdd value goes into the hidden DATE_SERV column, and
                            ' the year-shifted form goes into the visible date column.
                            lvi.SubItems.Add(DS_NUTRI.Tables(0).Rows(0)("DATE_SERV"))
                            lvi.SubItems.Add(DateTime.ParseExact(((DS_NUTRI.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4) + 543) & DS_NUTRI.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4)), _
                                                                 "yyyyMMdd", _
                                                                 System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            tmpDateServ = DateTime.ParseExact(((DS_NUTRI.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4) + 543) & DS_NUTRI.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4)), _
                                                                 "yyyyMMdd", _
                                                                 System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                        Else
                            lvi.SubItems.Add("")
                            lvi.SubItems.Add("")
                        End If


                        'Weight
                        If Not IsDBNull(DS_NUTRI.Tables(0).Rows(0)("WEIGHT")) Then
                            lvi.SubItems.Add(DS_NUTRI.Tables(0).Rows(0)("WEIGHT"))
                            tmpWeight = DS_NUTRI.Tables(0).Rows(0)("WEIGHT")
                        Else
                            lvi.SubItems.Add("ไม่บันทึก")
                            tmpWeight = ""
                        End If

                        'Height
                        If Not IsDBNull(DS_NUTRI.Tables(0).Rows(0)("HEIGHT")) Then
                            lvi.SubItems.Add(DS_NUTRI.Tables(0).Rows(0)("HEIGHT"))
                            tmpHeight = DS_NUTRI.Tables(0).Rows(0)("HEIGHT")
                        Else
                            lvi.SubItems.Add("ไม่บันทึก")
                            tmpHeight = ""
                        End If

                        'Head Circum
                        If Not IsDBNull(DS_NUTRI.Tables(0).Rows(0)("HEADCIRCUM")) Then
                            lvi.SubItems.Add(DS_NUTRI.Tables(0).Rows(0)("HEADCIRCUM"))
                            tmpHeadcircum = DS_NUTRI.Tables(0).Rows(0)("HEADCIRCUM")
                        Else
                            lvi.SubItems.Add("ไม่บันทึก")
                            tmpHeadcircum = ""
                        End If

                    Else
                        ' With no flagged row, five empty cells keep the provider and place cells
                        ' aligned under their headers.
                        tmpDateServ = ""
                        tmpWeight = ""
                        tmpHeight = ""
                        tmpHeadcircum = ""
                        lvi.SubItems.Add("")
                        lvi.SubItems.Add("")
                        lvi.SubItems.Add("")
                        lvi.SubItems.Add("")
                        lvi.SubItems.Add("")
                    End If
                Else
                    ' The other modes take the service date and measurements straight from the
                    ' grouped row, with the date converted the same way as above.
                    If Not IsDBNull(dr("DATE_SERV")) Then
                        lvi.SubItems.Add(dr("DATE_SERV"))
                        lvi.SubItems.Add(DateTime.ParseExact((dr("DATE_SERV").ToString.Substring(0, 4) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), _
                                                                     "yyyyMMdd", _
                                                                     System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        tmpDateServ = DateTime.ParseExact((dr("DATE_SERV").ToString.Substring(0, 4) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), _
                                                                     "yyyyMMdd", _
                                                                     System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Else
                        lvi.SubItems.Add("")
                        lvi.SubItems.Add("")
                    End If


                    'Weight
                    If Not IsDBNull(dr("WEIGHT")) Then
                        lvi.SubItems.Add(dr("WEIGHT"))
                        tmpWeight = dr("WEIGHT")
                    Else
                        lvi.SubItems.Add("ไม่บันทึก")
                        tmpWeight = ""
                    End If

                    'Height
                    If Not IsDBNull(dr("HEIGHT")) Then
                        lvi.SubItems.Add(dr("HEIGHT"))
                        tmpHeight = dr("HEIGHT")
                    Else
                        lvi.SubItems.Add("ไม่บันทึก")
                        tmpHeight = ""
                    End If

                    'Head Circum
                    If Not IsDBNull(dr("HEADCIRCUM")) Then
                        lvi.SubItems.Add(dr("HEADCIRCUM"))
                        tmpHeadcircum = dr("HEADCIRCUM")
                    Else
                        lvi.SubItems.Add("ไม่บันทึก")
                        tmpHeadcircum = ""
                    End If

                End If

                'Provider
                If Not IsDBNull(dr("PROVIDER")) Then
                    lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dr("PROVIDER")))
                Else
                    lvi.SubItems.Add("ไม่บันทึก")
                End If

                'Place
                If Not IsDBNull(dr("NUTRITIONPLACE")) Then
                    lvi.SubItems.Add(dr("NUTRITIONPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dr("NUTRITIONPLACE")))
                Else
                    lvi.SubItems.Add("ไม่บันทึก")
                End If

                ' The later color rules override the alternating tint. A row is pink when there is
                ' no nutrition ROWID and yellow-green when there is one.
                If lvi.Index Mod 2 = 0 Then lvi.BackColor = Color.MintCream
                If IsDBNull(dr.Item("ROWID")) Then lvi.BackColor = Color.LightPink
                If Not IsDBNull(dr.Item("ROWID")) Then lvi.BackColor = Color.GreenYellow

                ' No service date, or one outside the picker range, turns the row pink and blanks
                ' the printed measurements and date. The list cells keep their values.
                If IsDBNull(dr.Item("DATE_SERV")) Then
                    lvi.BackColor = Color.LightPink
                    tmpWeight = ""
                    tmpHeight = ""
                    tmpHeadcircum = ""
                    tmpDateServ = ""
                Else
                    ' The bounds are rebuilt as Gregorian yyyyMMdd. For example, with a range of
                    ' 20240101 to 20240331, a DATE_SERV of 20231215 is flagged pink.
                    If dr.Item("DATE_SERV") < (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)) Or dr.Item("DATE_SERV") > (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)) Then
                        lvi.BackColor = Color.LightPink
                        tmpWeight = ""
                        tmpHeight = ""
                        tmpHeadcircum = ""
                        tmpDateServ = ""
                    End If
                End If


                '------------------------------DATA FOR PRINT--------------------------------


                dr2.Item("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & _
                                     "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text

                ' FIELD1, set just above, packs the unit name and the processed range on two
                ' lines. FIELD2 and FIELD4 to FIELD12 carry each person's details in the order the
                ' report expects.
                dr2.Item("FIELD2") = dr.Item("HN")
                dr2.Item("FIELD4") = tmpName
                dr2.Item("FIELD5") = tmpCID
                dr2.Item("FIELD6") = dr.Item("PID")

                dr2.Item("FIELD7") = tmpAge
                dr2.Item("FIELD8") = tmpAddress
                dr2.Item("FIELD9") = tmpDateServ
                dr2.Item("FIELD10") = tmpWeight
                dr2.Item("FIELD11") = tmpHeight
                dr2.Item("FIELD12") = tmpHeadcircum


                ' FIELD3 is the report title, chosen from the show mode and the age band. The
                ' three modes add no suffix, a done suffix, or a not-yet-done suffix.
                If optShow1.Checked Then

                    If optType1.Checked Then
                        dr2.Item("FIELD3") = "รายชื่อกลุ่มเป้าหมายทั้งหมดในการเฝ้าระวังทางโภชนาการ เด็กอายุ 0 - 5 ปี"
                    ElseIf optType2.Checked Then
                        dr2.Item("FIELD3") = "รายชื่อกลุ่มเป้าหมายทั้งหมดในการเฝ้าระวังทางโภชนาการ เด็กอายุ 6 - 14 ปี"
                    ElseIf optType3.Checked Then
                        dr2.Item("FIELD3") = "รายชื่อกลุ่มเป้าหมายทั้งหมดในการเฝ้าระวังทางโภชนาการ เด็กอายุ 6 - 18 ปี"
                    End If

                ElseIf optShow2.Checked Then

                    If optType1.Checked Then
                        dr2.Item("FIELD3") = "รายชื่อกลุ่มเป้าหมายทั้งหมดในการเฝ้าระวังทางโภชนาการ เด็กอายุ 0 - 5 ปี ที่ดำเนินการแล้ว"
                    ElseIf optType2.Checked Then
                        dr2.Item("FIELD3") = "รายชื่อกลุ่มเป้าหมายทั้งหมดในการเฝ้าระวังทางโภชนาการ เด็กอายุ 6 - 14 ปี ที่ดำเนินการแล้ว"
                    ElseIf optType3.Checked Then
                        dr2.Item("FIELD3") = "รายชื่อกลุ่มเป้าหมายทั้งหมดในการเฝ้าระวังทางโภชนาการ เด็กอายุ 6 - 18 ปี ที่ดำเนินการแล้ว"
                    End If

                ElseIf optShow3.Checked Then

                    If optType1.Checked Then
                        dr2.Item("FIELD3") = "รายชื่อกลุ่มเป้าหมายทั้งหมดในการเฝ้าระวังทางโภชนาการ เด็กอายุ 0 - 5 ปี ที่ยังไม่ดำเนินการ"
                    ElseIf optType2.Checked Then
                        dr2.Item("FIELD3") = "รายชื่อกลุ่มเป้าหมายทั้งหมดในการเฝ้าระวังทางโภชนาการ เด็กอายุ 6 - 14 ปี ที่ยังไม่ดำเนินการ"
                    ElseIf optType3.Checked Then
                        dr2.Item("FIELD3") = "รายชื่อกลุ่มเป้าหมายทั้งหมดในการเฝ้าระวังทางโภชนาการ เด็กอายุ 6 - 18 ปี ที่ยังไม่ดำเนินการ"

                    End If

                End If

                ' The row is added only after all its fields are set, so a person whose row throws
                ' is left out of the print table.
                dt.Rows.Add(dr2)

            Next col
            ' EndUpdate repaints the list once with all rows. The table is then attached to dsRpt
            ' for cmdPrintReport2.
            ListView2.EndUpdate()

            'Add Table to Dataset for report
            dsRpt.Tables.Add(dt)

        Catch ex As Exception
            ' Any failure appears as a message box titled Error002. Rows added up to that point
            ' stay in ListView2.
            MessageBox.Show(ex.Message, _
                            "Error002", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the summary report over dsRpt2's table, which DisplayData built.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim frmView As New frmReportView
        Dim RateIdParam = New ReportParameter("RateId")

        ' The report definition is loaded from the Reports folder under the application's startup
        ' directory.
        frmView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNutri_1.rdlc"
        frmView.ReportViewer1.LocalReport.DataSources.Clear()

        ' Clearing DataSources first means the viewer gets exactly one source, this run's summary
        ' table.
        CurrentReportDataSource.Name = "DataSet10F"  ' Name of the DataSet we set in .rdlc
        CurrentReportDataSource.Value = dsRpt2.Tables(0)
        frmView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When strForTest is "1", the viewer is built but not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frmView.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Opens the person-list report over dsRpt's table, which DisplayData2 built.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim frmView As New frmReportView
        Dim RateIdParam = New ReportParameter("RateId")

        ' Uses a separate report definition from the summary, in the same Reports folder.
        frmView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNutri_1Name.rdlc"
        frmView.ReportViewer1.LocalReport.DataSources.Clear()

        ' The shared data source object is renamed and pointed at the person table. The earlier
        ' summary viewer, which is already closed, no longer uses it.
        CurrentReportDataSource.Name = "DataSet20F"  ' Name of the DataSet we set in .rdlc
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        frmView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' As in the summary print, the dialog is skipped when strForTest is "1".
        If ClsLicense.strForTest = "1" Then
        Else
            frmView.ShowDialog()
        End If

    End Sub

End Class
