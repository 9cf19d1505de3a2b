''' <summary>
''' Windows form that reports fasting blood sugar follow-up for patients with a chronic row
''' containing I10 and none containing E10–E14, both as a per-village summary and as a patient list.
''' cmdProcess_Click first runs BP, which writes each patient's latest in-range lab result and date
''' back into m_chronic. ShowData then groups those stored values into ListView1, a pie chart in
''' Chart2 and the dsRpt2 report table. cmdShow2_Click only converts the dates and runs ShowData2,
''' so the list shows whatever FBS values the last BP run stored. Each print button binds its report
''' table to an RDLC report through one shared ReportDataSource and stays disabled until its query
''' returns rows.
''' </summary>
Public Class frmFBSinHT

    ''' <summary>
    ''' Date bounds as yyyyMMdd strings in the database's year numbering, set by BP or
    ''' cmdShow2_Click and compared as text against DATE_SERV and FBS_DATE in every query here.
    ''' </summary>
    Dim tmpDate1 As String = ""
    Dim tmpDate2 As String = ""
    Dim ds As DataSet
    ''' <summary>
    ''' Report table filled by DisplayData2 and read by cmdPrintReport2_Click; it holds one table
    ''' because DisplayData2 clears it before adding.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Report table filled by DisplayData and read by cmdPrintReport1_Click, kept to one table the
    ''' same way.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' One ReportDataSource shared by both print buttons; each click renames it and points it at
    ''' its own table before adding it to a new viewer.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
    Dim tmpUpdate As String = ""
    ''' <summary>
    ''' Reset at the start of each cmdProcess_Click run.
    ''' </summary>
    Dim tmpTambon As String = ""
    '-----------------------------------------------------------------------------
    Private Shared Function SqlText(ByVal value As Object) As String
        ' Escapes the text with MySqlHelper so it can sit inside single quotes in the concatenated
        ' SQL; values from rows and controls pass through here, while tmpDate1 and tmpDate2 are
        ' built from digits.
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(Convert.ToString(value))
    End Function
    '-----------------------------------------------------------------------------
    Private Sub frmFBSinHT_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Print buttons stay off until a query has filled the matching report table, since the
        ' print handlers read Tables(0) of it.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        Label8.Text = "รวมทั้งหมด"
        With ListView1
            ' The two zero-width columns keep the raw tambon and village codes on each line
            ' without showing them.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("ดำเนินการ", 120, HorizontalAlignment.Right)
            .Columns.Add("คิดเป็นร้อยละ", 100, HorizontalAlignment.Right)
            .Columns.Add("น้อยกว่า 100 mg%", 120, HorizontalAlignment.Right)
            .Columns.Add("คิดเป็นร้อยละ", 100, HorizontalAlignment.Right)
            .Columns.Add("100 mg% ขึ้นไป", 120, HorizontalAlignment.Right)
            .Columns.Add("คิดเป็นร้อยละ", 100, HorizontalAlignment.Right)

        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        '-----------
        With ListView2
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("วันที่ตรวจ", 100, HorizontalAlignment.Center)
            .Columns.Add("FBS", 100, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        Dim strSQL As String = ""
        Dim DtSet1 As DataSet
        ' Village choices for cboVillage come from a union. Numbered villages are keyed by the
        ' 8-character changwat+ampur+tambon+village code, and village '00' rows by
        ' changwat+ampur+tambon+VILLANAME, which ShowData2 tells apart by key length. Patients
        ' without a home record fall into the first branch with key '00000000', and REPLACE
        ' shortens their label to just the out-of-area text. VILLANAME+0 makes MySQL sort that
        ' column numerically.
        strSQL = "(SELECT REPLACE(CONCAT('ต.',IFNULL(D.TAMBOL_NAME,'นอกเขตฯ'),' ม.', IFNULL(C.VILLAGE,'00')),'ต.นอกเขตฯ ม.00','นอกเขตฯ') AS VILLNAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLAGE),'00000000') AS TV,TAMBOL_ID,C.VILLAGE,VILLANAME " & _
                "FROM m_chronic A " & _
                "LEFT JOIN m_person B ON(A.PID = B.PID) " & _
                "LEFT JOIN m_home C ON(B.HID = C.HID) " & _
                "LEFT JOIN l_cat D ON(C.TAMBON = TAMBOL_ID AND C.AMPUR = D.AMPHUR_ID AND C.CHANGWAT = D.PROVINCE_ID) " & _
                "WHERE IFNULL(C.VILLAGE,'') <> '00' " & _
                "GROUP BY C.TAMBON,C.VILLAGE) " & _
                "UNION (SELECT CONCAT('ต.',IFNULL(D.TAMBOL_NAME,'นอกเขตฯ'),' ', VILLANAME) AS VILLNAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLANAME),'00000000') AS TV,TAMBOL_ID,C.VILLAGE,VILLANAME " & _
                "FROM m_chronic A " & _
                "LEFT JOIN m_person B ON(A.PID = B.PID) " & _
                "LEFT JOIN m_home C ON(B.HID = C.HID) " & _
                "LEFT JOIN l_cat D ON(C.TAMBON = TAMBOL_ID AND C.AMPUR = D.AMPHUR_ID AND C.CHANGWAT = D.PROVINCE_ID) " & _
                "WHERE IFNULL(C.VILLAGE,'') = '00' " & _
                "GROUP BY C.TAMBON,C.VILLANAME) " & _
                "ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0"
        DtSet1 = ClsBusiness.Lc_Business.SELECT_SQL(strSQL)
        If DtSet1.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = DtSet1.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                ' Set only when rows exist; with no rows the combo stays empty and its
                ' SelectedValue is Nothing.
                .SelectedIndex = 0
            End With
        End If
    End Sub

    Private Sub cmdProcess_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcess.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        tmpTambon = ""
        ' BP must run before ShowData, because it sets tmpDate1 and tmpDate2 and writes the FBS
        ' values that ShowData counts.
        Call BP()
        Call ShowData()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub BP()
        ' The picker's year is 543 ahead of the stored year, so 543 is subtracted and the month
        ' and day are kept. For example, picker text "25670115" gives 2567-543 = 2024 and
        ' "20240115".
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        Dim ds As DataSet
        ' Target patients are PIDs with a non-cancelled (STATUS_AF not 8), TYPEDISCH '03' row
        ' containing I10 and no such row containing any of E10–E14. GROUP BY PID lists each
        ' patient once.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_chronic ", "WHERE STATUS_AF <> '8' AND TYPEDISCH = '03' AND (CHRONIC LIKE '%I10%') AND PID NOT IN(SELECT PID FROM m_chronic WHERE (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC  LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND STATUS_AF <> '8' AND TYPEDISCH = '03' ) GROUP BY PID ")
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim AD1 As String = SqlText(ds.Tables(0).Rows(i).Item("PID"))
                ' Clears the stored result first, so a patient with no lab in the new range ends
                ' blank instead of keeping an earlier run's value. The update matches on PID, so
                ' every m_chronic row of that patient changes.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", "FBS = '',FBS_DATE = '' ", " PID  = '" & AD1 & "'")
                Dim ds1 As DataSet
                ' Latest result of either test code inside the range, with NULL or empty results
                ' filtered out. Because of ORDER BY DATE_SERV DESC with LIMIT 1, the loop below
                ' runs at most once.
                ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(LABRESULT,0) AS LABRESULT,DATE_SERV ", "m_labfu ", "WHERE PID = '" & AD1 & "' AND STATUS_AF <> '8' AND IFNULL(LABRESULT,'') <> '' AND LABTEST IN('0531002','0531101') AND (DATE_SERV >= '" & tmpDate1 & "' AND DATE_SERV <= '" & tmpDate2 & "') ORDER BY DATE_SERV DESC LIMIT 1 ")
                If ds1.Tables(0).Rows.Count > 0 Then
                    For o As Integer = 0 To ds1.Tables(0).Rows.Count - 1
                        ' Stores the result as text in FBS and its service date in FBS_DATE;
                        ' ShowData and ShowData2 later pick patients by this FBS_DATE.
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", "FBS = '" & SqlText(ds1.Tables(0).Rows(o).Item("LABRESULT")) & "',FBS_DATE = '" & SqlText(ds1.Tables(0).Rows(o).Item("DATE_SERV")) & "' ", " PID  = '" & AD1 & "'")
                    Next
                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_chronic", "FBS = '',FBS_DATE = ''  ", " PID  = '" & AD1 & "'")
                End If
            Next
        Else

        End If
    End Sub

    Private Sub ShowData()
        Dim STRCOND As String = ""
        Dim ds As DataSet
        ListView2.Items.Clear()
        If CheckBox2.Checked = True Then
            ' Counts only patients whose HOSP_RX equals this unit's code vHcode.
            STRCOND = "AND HOSP_RX = '" & SqlText(vHcode) & "'"
        Else
            STRCOND = ""
        End If
        ' Returns one row per HOSPCODE, tambon and village or village name. TAGET1 counts distinct
        ' patients, C_COUNT those with an FBS_DATE, and C_COUNT2 and C_COUNT3 those whose text
        ' FBS, cast with +0, is under 100 or at least 100. Only patients with FBS_DATE in
        ' tmpDate1..tmpDate2 and DISCHARGE '9' are counted. TAMBON becomes '000000' without a home
        ' record.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,IFNULL(C.VILLAGE,'') AS VILLAGE,C.VILLANAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON),'000000') AS TAMBON,COUNT(DISTINCT(A.PID))  AS TAGET1,COUNT(DISTINCT(CASE WHEN FBS_DATE <> '' THEN A.PID END))  AS C_COUNT,COUNT(DISTINCT(CASE WHEN FBS+0 < 100 THEN A.PID END))  AS C_COUNT2,COUNT(DISTINCT(CASE WHEN FBS+0 >= 100 THEN A.PID END))  AS C_COUNT3", "m_chronic A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) ", " WHERE (A.STATUS_AF <> '8' AND TYPEDISCH = '03' AND (A.CHRONIC LIKE '%I10%' )) AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC  LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND STATUS_AF <> '8' AND TYPEDISCH = '03' ) " & STRCOND & " AND (FBS_DATE >= '" & tmpDate1 & "' AND FBS_DATE <= '" & tmpDate2 & "') AND DISCHARGE = '9' GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            cmdPrintReport1.Enabled = True
        Else
            ' With nothing to show the summary list is emptied, but Chart2 and dsRpt2 keep what
            ' the previous run left.
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Turns the grouped rows into ListView1 lines plus a totals line, a covered/not-covered pie in
    ''' Chart2, and dtResult for the summary report; ShowData calls it only when there is at least
    ''' one row.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strField() As String = Nothing
        Dim dblCol1 As DataColumn
        Dim dblCol2 As DataColumn
        Dim dblCol3 As DataColumn
        Dim dblCol4 As DataColumn
        Dim dblCol5 As DataColumn
        Dim dblCol6 As DataColumn
        Dim dblCol7 As DataColumn
        Dim dblCol8 As DataColumn
        Dim dblCol9 As DataColumn
        Dim dblCol10 As DataColumn
        Dim Row As DataRow
        Dim RowSum As DataRow

        Dim lvwItem As ListViewItem

        Dim TAGET As Integer = 0
        Dim C_COUNT As Integer = 0
        Dim TOTAL As Integer = 0
        Dim C_COUNT2 As Integer = 0
        Dim C_COUNT3 As Integer = 0
        Dim C_COUNT4 As Integer = 0
        Dim C_COUNT5 As Integer = 0
        Dim Porcen As Integer = 0
        Dim tmpVill As String = ""

        ' Report table with ten string columns. The fifth is spelled FEILD5 both here and where it
        ' is filled, so the report's field must use that spelling. FIELD7 is never filled.
        Dim dtResult As System.Data.DataTable = New System.Data.DataTable()
        dtResult.Clear()
        dblCol1 = New System.Data.DataColumn("FIELD1", System.Type.GetType("System.String"))
        dblCol2 = New System.Data.DataColumn("FIELD2", System.Type.GetType("System.String"))
        dblCol3 = New System.Data.DataColumn("FIELD3", System.Type.GetType("System.String"))
        dblCol4 = New System.Data.DataColumn("FIELD4", System.Type.GetType("System.String"))
        dblCol5 = New System.Data.DataColumn("FEILD5", System.Type.GetType("System.String"))
        dblCol6 = New System.Data.DataColumn("FIELD6", System.Type.GetType("System.String"))
        dblCol7 = New System.Data.DataColumn("FIELD7", System.Type.GetType("System.String"))
        dblCol8 = New System.Data.DataColumn("FIELD8", System.Type.GetType("System.String"))
        dblCol9 = New System.Data.DataColumn("FIELD9", System.Type.GetType("System.String"))
        dblCol10 = New System.Data.DataColumn("FIELD10", System.Type.GetType("System.String"))
        dtResult.Columns.Add(dblCol1)
        dtResult.Columns.Add(dblCol2)
        dtResult.Columns.Add(dblCol3)
        dtResult.Columns.Add(dblCol4)
        dtResult.Columns.Add(dblCol5)
        dtResult.Columns.Add(dblCol6)
        dtResult.Columns.Add(dblCol7)
        dtResult.Columns.Add(dblCol8)
        dtResult.Columns.Add(dblCol9)
        dtResult.Columns.Add(dblCol10)

        Try
            ListView1.Items.Clear()
            Chart2.Series("Series1").Points.Clear()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Row = ds.Tables(0).Rows(i)
                ' Clearing inside the loop leaves dsRpt2 empty until dtResult is added after the
                ' loop, so it ends with exactly one table.
                dsRpt2.Tables.Clear()

                RowSum = dtResult.NewRow    ' RowSum  เอาไว้ เก็บข้อมูลลง DataTable(Dt)
                lvwItem = ListView1.Items.Add(Row.Item("TAMBON"))
                lvwItem.SubItems.Add(Row.Item("VILLAGE"))

                ' Out-of-area text for code '000000'. For village '00' the name is the tambon name
                ' plus VILLANAME; otherwise it is the village number with leading zeros dropped by
                ' CInt, e.g. '03' gives "หมู่ 3".
                If Row.Item("TAMBON") <> "000000" Then
                    If Row.Item("VILLAGE") = "00" Then
                        tmpVill = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(Row.Item("TAMBON")) & " " & Row.Item("VILLANAME")
                        lvwItem.SubItems.Add(tmpVill)
                    Else
                        tmpVill = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(Row.Item("TAMBON")) & " หมู่ " & CInt(Row.Item("VILLAGE")).ToString("0")
                        lvwItem.SubItems.Add(tmpVill)
                    End If
                Else
                    tmpVill = "นอกเขตฯ"
                    lvwItem.SubItems.Add(tmpVill)
                End If

                lvwItem.SubItems.Add(CInt(Row.Item("TAGET1")).ToString("#,##0"))
                lvwItem.SubItems.Add(CInt(Row.Item("C_COUNT")).ToString("#,##0"))
                ' Coverage percent of the row, e.g. C_COUNT 45 of TAGET1 60 gives 45*100/60 =
                ' 75.00. In VB / always yields a Double, so nothing is truncated. The two later
                ' percents are taken of C_COUNT, not of TAGET1.
                lvwItem.SubItems.Add(CDbl(Row.Item("C_COUNT") * 100 / Row.Item("TAGET1")).ToString("#0.00"))
                lvwItem.SubItems.Add(CInt(Row.Item("C_COUNT2")).ToString("#,##0"))
                lvwItem.SubItems.Add(CDbl(Row.Item("C_COUNT2") * 100 / Row.Item("C_COUNT")).ToString("#0.00"))
                lvwItem.SubItems.Add(CInt(Row.Item("C_COUNT3")).ToString("#,##0"))
                lvwItem.SubItems.Add(CDbl(Row.Item("C_COUNT3") * 100 / Row.Item("C_COUNT")).ToString("#0.00"))
                ' Even-indexed lines get a tinted background for striping.
                If lvwItem.Index Mod 2 = 0 Then lvwItem.BackColor = Color.MintCream

                TAGET = TAGET + CInt(Row.Item("TAGET1"))
                C_COUNT = C_COUNT + CInt(Row.Item("C_COUNT"))

                ' Recomputed on every pass, so after the loop it holds the final not-covered
                ' count; TAGET 60 and C_COUNT 45 give 15.
                TOTAL = TAGET - C_COUNT
                C_COUNT2 = C_COUNT2 + CInt(Row.Item("C_COUNT2"))
                C_COUNT3 = C_COUNT3 + CInt(Row.Item("C_COUNT3"))

                ' Header texts repeat on every report row, and the unit name has its short
                ' "รพ.สต." prefix replaced by the full wording.
                RowSum("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                RowSum("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy")
                RowSum("FIELD3") = tmpVill
                RowSum("FIELD4") = "แสดงข้อมูลการติดตามระดับน้ำตาลในผู้ป่วยความดันโลหิตสูง"
                ' Counts are assigned as the row's objects; the string columns store them as text.
                RowSum("FEILD5") = Row.Item("TAGET1")
                RowSum("FIELD6") = Row.Item("C_COUNT")
                RowSum("FIELD8") = CDbl(Row.Item("C_COUNT") * 100 / Row.Item("TAGET1")).ToString("#0.00")
                RowSum("FIELD9") = Row.Item("C_COUNT2")
                RowSum("FIELD10") = Row.Item("C_COUNT3")
                dtResult.Rows.Add(RowSum)

            Next

            dsRpt2.Tables.Add(dtResult)

            ' Totals line; each group counts at least one distinct patient, so TAGET is at least 1
            ' here.
            lvwItem = ListView1.Items.Add("")
            lvwItem.SubItems.Add("")
            lvwItem.SubItems.Add("รวม")
            lvwItem.SubItems.Add(TAGET.ToString("#,##0"))
            lvwItem.SubItems.Add(CInt(C_COUNT).ToString("#,##0"))
            lvwItem.SubItems.Add((C_COUNT * 100 / TAGET).ToString("#0.00"))
            lvwItem.SubItems.Add(CInt(C_COUNT2).ToString("#,##0"))
            lvwItem.SubItems.Add((C_COUNT2 * 100 / C_COUNT).ToString("#0.00"))
            lvwItem.SubItems.Add(CInt(C_COUNT3).ToString("#,##0"))
            lvwItem.SubItems.Add((C_COUNT3 * 100 / C_COUNT).ToString("#0.00"))

            ' Pie data: covered patients against TOTAL, the rest of the target.
            Chart2.Series("Series1").Points.AddXY("ครอบคลุม", C_COUNT)
            Chart2.Series("Series1").Points.AddXY("ไม่ครอบคลุม", TOTAL)

        Catch ex As Exception
            ' Any failure in the fill, such as a cast on a NULL column, stops it and is shown in a
            ' message box; lines added before it stay in the list.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdShow2_Click(sender As System.Object, e As System.EventArgs) Handles cmdShow2.Click
        ' Same year conversion as BP, but BP does not run, so the list reflects the FBS values
        ' stored by the last processing run.
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        Call ShowData2()
    End Sub
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim ToDate As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim STRCOND1 As String = ""
        Dim STRCOND2 As String = ""
        Dim STRCOND3 As String = ""
        Dim STRCOND4 As String = ""
        '
        If chkVill.Checked = True Then
            ' Keys longer than the 8-character village code come from the VILLANAME branch of the
            ' combo query, so they are matched against the name-based concatenation; shorter keys
            ' are matched against the village number. Each part falls back to '00', so a patient
            ' without a home record matches the '00000000' key.
            If cboVillage.SelectedValue.ToString.Length > 8 Then
                STRCOND1 = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),C.VILLANAME) = '" & SqlText(cboVillage.SelectedValue) & "'"
            Else
                STRCOND1 = " AND CONCAT(IFNULL(C.CHANGWAT,'00'),IFNULL(C.AMPUR,'00'),IFNULL(C.TAMBON,'00'),IFNULL(C.VILLAGE,'00')) = '" & SqlText(cboVillage.SelectedValue) & "'"
            End If
        Else
            STRCOND1 = ""
            STRCOND2 = ""
        End If
        '
        If optShow1.Checked = True Then
            STRCOND3 = " "
        ElseIf optShow2.Checked = True Then
            ' FBS holds text; MySQL compares it with 100 as a number.
            STRCOND3 = " AND (FBS < 100) "
        ElseIf optShow3.Checked = True Then
            STRCOND3 = " AND (FBS >= 100) "
        End If
        '------------------------------------------------------------------------------------------------------------------------------------------------
        Dim STRWHERE As String = ""
        '
        If CheckBox2.Checked = True Then
            ' Same HOSP_RX restriction as in ShowData.
            STRWHERE = " AND HOSP_RX = '" & SqlText(vHcode) & "'"
        Else
            STRWHERE = ""
        End If
        '
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,C.VILLANAME,HN,CID,PRENAME,NAME,LNAME,BIRTH,FBS_DATE,IFNULL(FBS,'') AS FBS", "m_chronic A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID)", "WHERE (A.STATUS_AF <> '8' AND TYPEDISCH = '03' AND (A.CHRONIC LIKE '%I10%' )) AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC  LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') " & _
                                                                                                  "AND STATUS_AF <> '8' AND TYPEDISCH = '03' ) " & STRCOND4 & STRCOND3 & "  " & STRCOND1 & STRCOND3 & STRWHERE & " AND (FBS_DATE >= '" & tmpDate1 & "' AND FBS_DATE <= '" & tmpDate2 & "') AND DISCHARGE = '9'  GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")
        ' The query returns one row per patient (GROUP BY PID), ordered by village, house number
        ' as a number, then name. An empty result clears the list and disables printing.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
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
    ''' Fills ListView2 and dtResult from one row per patient, decoding CID and names with
    ''' ModEnCrypt.Decode. Of the 21 string columns, FIELD1 to FIELD10 are written.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim strField() As String = Nothing
        Dim lvwItem As ListViewItem
        Dim Row As DataRow
        Dim RowSum As DataRow
        Dim Layer1 As String = ""
        '
        Dim dtResult As System.Data.DataTable = New System.Data.DataTable()
        dtResult.Clear()
        Dim dblCol1 As DataColumn
        Dim dblCol2 As DataColumn
        Dim dblCol3 As DataColumn
        Dim dblCol4 As DataColumn
        Dim dblCol5 As DataColumn
        Dim dblCol6 As DataColumn
        Dim dblCol7 As DataColumn
        Dim dblCol8 As DataColumn
        Dim dblCol9 As DataColumn
        Dim dblCol10 As DataColumn
        Dim dblCol11 As DataColumn
        Dim dblCol12 As DataColumn
        Dim dblCol13 As DataColumn
        Dim dblCol14 As DataColumn
        Dim dblCol15 As DataColumn
        Dim dblCol16 As DataColumn
        Dim dblCol17 As DataColumn
        Dim dblCol18 As DataColumn
        Dim dblCol19 As DataColumn
        Dim dblCol20 As DataColumn
        Dim dblCol21 As DataColumn
        dblCol1 = New System.Data.DataColumn("FIELD1", System.Type.GetType("System.String"))
        dblCol2 = New System.Data.DataColumn("FIELD2", System.Type.GetType("System.String"))
        dblCol3 = New System.Data.DataColumn("FIELD3", System.Type.GetType("System.String"))
        dblCol4 = New System.Data.DataColumn("FIELD4", System.Type.GetType("System.String"))
        dblCol5 = New System.Data.DataColumn("FIELD5", System.Type.GetType("System.String"))
        dblCol6 = New System.Data.DataColumn("FIELD6", System.Type.GetType("System.String"))
        dblCol7 = New System.Data.DataColumn("FIELD7", System.Type.GetType("System.String"))
        dblCol8 = New System.Data.DataColumn("FIELD8", System.Type.GetType("System.String"))
        dblCol9 = New System.Data.DataColumn("FIELD9", System.Type.GetType("System.String"))
        dblCol10 = New System.Data.DataColumn("FIELD10", System.Type.GetType("System.String"))
        dblCol11 = New System.Data.DataColumn("FIELD11", System.Type.GetType("System.String"))
        dblCol12 = New System.Data.DataColumn("FIELD12", System.Type.GetType("System.String"))
        dblCol13 = New System.Data.DataColumn("FIELD13", System.Type.GetType("System.String"))
        dblCol14 = New System.Data.DataColumn("FIELD14", System.Type.GetType("System.String"))
        dblCol15 = New System.Data.DataColumn("FIELD15", System.Type.GetType("System.String"))
        dblCol16 = New System.Data.DataColumn("FIELD16", System.Type.GetType("System.String"))
        dblCol17 = New System.Data.DataColumn("FIELD17", System.Type.GetType("System.String"))
        dblCol18 = New System.Data.DataColumn("FIELD18", System.Type.GetType("System.String"))
        dblCol19 = New System.Data.DataColumn("FIELD19", System.Type.GetType("System.String"))
        dblCol20 = New System.Data.DataColumn("FIELD20", System.Type.GetType("System.String"))
        dblCol21 = New System.Data.DataColumn("FIELD21", System.Type.GetType("System.String"))
        dtResult.Columns.Add(dblCol1)
        dtResult.Columns.Add(dblCol2)
        dtResult.Columns.Add(dblCol3)
        dtResult.Columns.Add(dblCol4)
        dtResult.Columns.Add(dblCol5)
        dtResult.Columns.Add(dblCol6)
        dtResult.Columns.Add(dblCol7)
        dtResult.Columns.Add(dblCol8)
        dtResult.Columns.Add(dblCol9)
        dtResult.Columns.Add(dblCol10)
        dtResult.Columns.Add(dblCol11)
        dtResult.Columns.Add(dblCol12)
        dtResult.Columns.Add(dblCol13)
        dtResult.Columns.Add(dblCol14)
        dtResult.Columns.Add(dblCol15)
        dtResult.Columns.Add(dblCol16)
        dtResult.Columns.Add(dblCol17)
        dtResult.Columns.Add(dblCol18)
        dtResult.Columns.Add(dblCol19)
        dtResult.Columns.Add(dblCol20)
        dtResult.Columns.Add(dblCol21)
        '-----------------------------
        Dim tmpName As String = ""
        Dim tmpAge As String = ""
        Dim tmpAddress As String = ""
        Dim tmpCID As String = ""
        Dim tmpPID As String = ""
        Try
            ListView2.Items.Clear()
            ' BeginUpdate stops the list redrawing while rows are added; EndUpdate follows the
            ' loop.
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Row = ds.Tables(0).Rows(i)
                ' Cleared on each pass so only the dtResult added after the loop remains in dsRpt.
                dsRpt.Tables.Clear()
                RowSum = dtResult.NewRow
                If IsDBNull(Row.Item("PID")) = False Then
                    lvwItem = ListView2.Items.Add(Row.Item("PID"))
                    tmpPID = Row.Item("PID")
                Else
                    lvwItem = ListView2.Items.Add("")
                End If
                If IsDBNull(Row.Item("HN")) = False Then
                    lvwItem.SubItems.Add(Row.Item("HN"))
                Else
                    lvwItem.SubItems.Add("-")
                End If
                If IsDBNull(Row.Item("CID")) = False Then
                    Try
                        ' CID is stored encoded; if decoding throws, an error text is shown and
                        ' the report row gets an empty CID.
                        lvwItem.SubItems.Add(ModEnCrypt.Decode(Row.Item("CID")))
                        tmpCID = ModEnCrypt.Decode(Row.Item("CID"))
                    Catch ex As Exception
                        lvwItem.SubItems.Add("ข้อมูลผิดพลาด")
                        tmpCID = ""
                    End Try
                Else
                    lvwItem.SubItems.Add("-")
                End If

                If IsDBNull(Row.Item("PRENAME")) = False Then
                    ' Turns the title code into its text; Layer1 is assigned only when PRENAME is
                    ' present.
                    Layer1 = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(Row.Item("PRENAME"))
                End If
                Try
                    lvwItem.SubItems.Add(Layer1 & ModEnCrypt.Decode(Row.Item("NAME")) & " " & ModEnCrypt.Decode(Row.Item("LNAME")))
                    tmpName = Layer1 & ModEnCrypt.Decode(Row.Item("NAME")) & " " & ModEnCrypt.Decode(Row.Item("LNAME"))
                Catch ex As Exception
                    lvwItem.SubItems.Add("ข้อมูลผิดพลาด")
                    tmpName = ""
                End Try
                If IsDBNull(Row.Item("BIRTH")) = True Then
                    lvwItem.SubItems.Add("")
                Else
                    ' BIRTH is a yyyyMMdd string in the database's numbering. Adding 543 gives the
                    ' year form the pickers show, which ParseExact reads under the current
                    ' culture, e.g. "19910512" becomes "25340512".
                    Dim DateConn As String = CDbl(Row.Item("BIRTH").ToString.Substring(0, 4)) + 543 & Row.Item("BIRTH").ToString.Substring(4, 4)
                    Dim BDate As Date = DateTime.ParseExact(DateConn, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Dim CheckDateBirth As Boolean
                    ' Dates that ModEnCrypt.CheckDate rejects get empty birth date and age cells.
                    CheckDateBirth = ModEnCrypt.CheckDate(BDate.ToString("dd/MM/yyyy"))

                    If CheckDateBirth = True Then

                        Dim dtmThai As Date = DateTime.ParseExact(DateConn, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                        ' Calculate the time between the two dates. 
                        Dim intYears As Integer = 0
                        Dim intMonths As Integer = 0
                        Dim intDays As Integer = 0
                        Dim StrAge1 As String = Nothing
                        If dtmThai < DateTime.Now Then
                            ' Age is read off a Date built from the elapsed ticks, which counts
                            ' from 1 January of year 1. Subtracting 1 from its year, month and day
                            ' gives elapsed years, months and days; for example, a Date of year
                            ' 34, month 3 reads as 33 years 2 months. Months follow year 1's
                            ' calendar, not the birth date's.
                            Dim tsp As TimeSpan = DateTime.Now - dtmThai
                            Dim dt As Date = New Date(tsp.Ticks)
                            intYears = dt.Year - 1
                            intMonths = dt.Month - 1
                            intDays = dt.Day - 1
                            StrAge1 = intYears.ToString() & " ปี " & intMonths.ToString() & " เดือน " & intDays.ToString() & " วัน "
                            ' The report gets whole years only, while the list shows years, months
                            ' and days.
                            tmpAge = intYears.ToString()
                        Else
                            StrAge1 = "วันเดือนปีเกิดไม่ถูกต้อง"
                            tmpAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        lvwItem.SubItems.Add(DateTime.ParseExact(DateConn, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        lvwItem.SubItems.Add(StrAge1)
                    Else
                        lvwItem.SubItems.Add("")
                        lvwItem.SubItems.Add("")
                    End If
                End If
                ' Address text is looked up with one extra query per patient.
                tmpAddress = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(Row.Item("PID"))
                lvwItem.SubItems.Add(tmpAddress)
                ' FBS_DATE gets the same +543 conversion as BIRTH before display.
                lvwItem.SubItems.Add(DateTime.ParseExact(CDbl(Row.Item("FBS_DATE").ToString.Substring(0, 4)) + 543 & Row.Item("FBS_DATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                If IsDBNull(Row.Item("FBS")) = False Then
                    lvwItem.SubItems.Add(Row.Item("FBS"))
                Else
                    lvwItem.SubItems.Add("")
                End If

                ' Header and range text repeat on every report row, joined by a line break.
                RowSum("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy")
                RowSum("FIELD2") = Row.Item("HN")
                RowSum("FIELD3") = "รายชื่อและข้อมูลผู้ป่วยความดันโลหิตสูงที่ได้รับการติดตามระดับน้ำตาล"
                RowSum("FIELD4") = tmpName
                RowSum("FIELD5") = tmpCID
                RowSum("FIELD6") = Row.Item("PID")
                RowSum("FIELD7") = tmpAge
                RowSum("FIELD8") = tmpAddress
                RowSum("FIELD9") = DateTime.ParseExact(CDbl(Row.Item("FBS_DATE").ToString.Substring(0, 4)) + 543 & Row.Item("FBS_DATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                RowSum("FIELD10") = Row.Item("FBS")
                dtResult.Rows.Add(RowSum)
            Next
            ListView2.EndUpdate()
            dsRpt.Tables.Add(dtResult)
        Catch ex As Exception
            ' tmpPID holds the PID of the last row whose PID was not NULL, usually the row that
            ' failed.
            MessageBox.Show(ex.Message, "Error002 --" & tmpPID, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Binds dsRpt2.Tables(0) from DisplayData to rptHT_FBS.rdlc in the Reports folder under the
    ''' start-up path. The button is enabled only after ShowData found rows.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim ReportForm As New frmReportView
        Dim rparam As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        ReportForm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptHT_FBS.rdlc"
        'ผูก datasource
        ReportForm.ReportViewer1.LocalReport.DataSources.Clear()
        ' This name must match the dataset name declared inside the .rdlc file for the report to
        ' receive the rows.
        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        ReportForm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1", the viewer is prepared but never shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            ReportForm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Same binding as the summary print, for dsRpt from DisplayData2 and rptHT_FBS_Name.rdlc under
    ''' the data source name DataSet20F.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim ReportForm As New frmReportView
        Dim rparam As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        ReportForm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptHT_FBS_Name.rdlc"
        'ผูก datasource
        ReportForm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        ReportForm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            ReportForm.ShowDialog()
        End If
    End Sub
End Class
