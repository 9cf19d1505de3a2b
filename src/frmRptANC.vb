''' <summary>
''' Produces an antenatal-care (ANC) report from the m_anc table, in two levels. ANC1 numbers each
''' pregnancy's visits in order and tags quality and insurance fields, then records the run and the
''' chosen date range in row 9 of l_reports. ShowUpdate reads that row back into tmpStart/tmpStop,
''' which every later query uses. ShowData and DisplayData fill the monthly summary in ListView1,
''' and clicking a summary row drives ShowData2 and DisplayData2 to list the matching visits in
''' ListView2. Each display method also builds a string DataTable that the matching print button
''' passes to a ReportViewer.
''' </summary>
Public Class frmRptANC
    ''' <summary>
    ''' Holds the visit list table built by DisplayData2; cmdPrintReport2 reads its first table.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the summary table built by DisplayData; cmdPrintReport1 reads its first table.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared As Object, so the print handlers set Name and value late-bound; both handlers reuse
    ''' this one instance.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource
    Dim tmpUpdate As String = ""
    ''' <summary>
    ''' Raw stored DATE_START and DATE_END strings from l_reports, compared as text against
    ''' DATE_SERV in both queries; they stay empty until ShowUpdate finds a processed row.
    ''' </summary>
    Dim tmpStart As String = ""
    Dim tmpStop As String = ""
    ''' <summary>
    ''' Set by ListView1_Click from the hidden key column and the label column of the clicked
    ''' summary row; ShowData2 filters on tmpType and DisplayData2 puts tmpTypeName into report
    ''' titles.
    ''' </summary>
    Dim tmpType As String = ""
    Dim tmpTypeName As String = ""
    ''' <summary>
    ''' Builds the columns of both lists, then loads the last processing state through ShowUpdate,
    ''' which may fill the summary right away.
    ''' </summary>
    Private Sub frmRptANC_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Label4.Text = ""
        Label5.Text = ""
        Label1.Text = ""
        ' The print buttons stay disabled until a query returns rows, because they read the first
        ' table of dsRpt2 or dsRpt.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False

        With ListView1
            ' Zero width hides the FIRST_ANC key; ListView1_Click reads it back from SubItems(0).
            .Columns.Add("FIRST_ANC", 0, HorizontalAlignment.Center)
            .Columns.Add("กิจกรรมบริการ", 250, HorizontalAlignment.Left)
            .Columns.Add("จำนวนคน", 100, HorizontalAlignment.Center)
            ' The twelve month columns run from October to September, matching the M10…M09 order
            ' that ShowData selects and DisplayData adds.
            .Columns.Add("ต.ค.", 80, HorizontalAlignment.Right)
            .Columns.Add("พ.ย.", 80, HorizontalAlignment.Right)
            .Columns.Add("ธ.ค.", 80, HorizontalAlignment.Right)
            .Columns.Add("ม.ค.", 80, HorizontalAlignment.Right)
            .Columns.Add("ก.พ.", 80, HorizontalAlignment.Right)
            .Columns.Add("มี.ค.", 80, HorizontalAlignment.Right)
            .Columns.Add("เม.ย.", 80, HorizontalAlignment.Right)
            .Columns.Add("พ.ค.", 80, HorizontalAlignment.Right)
            .Columns.Add("มิ.ย.", 80, HorizontalAlignment.Right)
            .Columns.Add("ก.ค.", 80, HorizontalAlignment.Right)
            .Columns.Add("ส.ค.", 80, HorizontalAlignment.Right)
            .Columns.Add("ก.ย.", 80, HorizontalAlignment.Right)
            .Columns.Add("รวม (ครั้ง)", 100, HorizontalAlignment.Right)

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
            ' Hidden column holding the raw DATE_SERV string, next to the formatted date column.
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("อายุครรภ์", 80, HorizontalAlignment.Center)
            .Columns.Add("ANC ช่วง", 80, HorizontalAlignment.Center)
            .Columns.Add("ผลการตรวจ", 80, HorizontalAlignment.Center)
            .Columns.Add("สถานที่รับบริการ", 250, HorizontalAlignment.Left)
            .Columns.Add("ผู้ให้บริการ", 150, HorizontalAlignment.Left)
            .Columns.Add("ROW_ID", 0, HorizontalAlignment.Left)

        End With

        ListView2.View = View.Details
        ListView2.GridLines = True

        ShowUpdate()

    End Sub
    ''' <summary>
    ''' Reads the run record and, if one exists, sets the title, labels, pickers and range fields,
    ''' then shows the summary.
    ''' </summary>
    Private Sub ShowUpdate()  ''ปรับปรุงล่าสุด

        ' The title is reset on every call, so the suffix added below does not pile up when
        ' cmdProcess calls this again.
        Me.Text = "รายงานแสดงผลการรับบริการฝากครรภ์ในหน่วยบริการ"

        Dim dt As DataSet
        ' IFNULL turns NULL into an empty string, so the <> "" test below also covers a missing
        ' timestamp.
        dt = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '9' ")
        With dt.Tables(0)

            If .Rows.Count > 0 Then

                If .Rows(0).Item("D_UPDATE") <> "" Then

                    Dim tmpDate As String = .Rows(0).Item("D_UPDATE")
                    tmpStart = .Rows(0).Item("DATE_START")
                    tmpStop = .Rows(0).Item("DATE_END")
                    ' D_UPDATE holds 14 digits; VB adds 543 to the numeric value of the first four
                    ' characters before ParseExact, so a year part of 2000 becomes 2543 and is
                    ' joined to the remaining ten digits.
                    Me.Text &= " (ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact(((tmpDate.ToString.Substring(0, 4) + 543) & tmpDate.ToString.Substring(4, 10)), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
                    tmpUpdate = Date.ParseExact(((tmpDate.ToString.Substring(0, 4) + 543) & tmpDate.ToString.Substring(4, 10)), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")
                    ' Only the first eight characters of DATE_START are used, with the same +543
                    ' step on the year.
                    Label4.Text = Date.ParseExact(((.Rows(0).Item("DATE_START").ToString.Substring(0, 4) + 543) & .Rows(0).Item("DATE_START").ToString.Substring(4, 4)), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Label5.Text = Date.ParseExact(((.Rows(0).Item("DATE_END").ToString.Substring(0, 4) + 543) & .Rows(0).Item("DATE_END").ToString.Substring(4, 4)), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    ' The picker receives a dd/MM/yyyy string, which VB converts back to a Date
                    ' under the current culture.
                    DateTimePicker1.Value = Date.ParseExact(((.Rows(0).Item("DATE_START").ToString.Substring(0, 4) + 543) & .Rows(0).Item("DATE_START").ToString.Substring(4, 4)), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                    DateTimePicker2.Value = Date.ParseExact(((.Rows(0).Item("DATE_END").ToString.Substring(0, 4) + 543) & .Rows(0).Item("DATE_END").ToString.Substring(4, 4)), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                    ShowData()

                Else

                    Me.Text &= " (ยังไม่มีการประมวลผลข้อมูล)"

                End If

            End If

        End With

    End Sub
    ''' <summary>
    ''' Reprocesses, rereads the run record (which also calls ShowData when one exists), and then
    ''' refreshes the summary.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcess.Click

        Cursor.Current = Cursors.WaitCursor

        Call ANC1()
        Call ShowUpdate()
        Call ShowData()

        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Recomputes FIRST_ANC, ANC_QC and INSCL on m_anc, then stamps l_reports row 9; ShowUpdate and
    ''' the queries depend on the values written here.
    ''' </summary>
    Private Sub ANC1()

        ' Both fields are cleared first, because the numbering loop only touches rows whose
        ' FIRST_ANC is still empty.
        ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("m_anc", "FIRST_ANC = ''")
        ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("m_anc", "ANC_QC = ''")

        Dim dt As DataSet

        ' Finds the largest number of rows in any PID and GRAVIDA group, which sets how many
        ' numbering passes run.
        dt = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS C_COUNT ", "m_anc", " GROUP BY PID,GRAVIDA ORDER BY COUNT(*) DESC LIMIT 1")
        If dt.Tables(0).Rows.Count > 0 Then

            ' Example: a pregnancy with three eligible visits gets '1' on the earliest in pass
            ' one, '2' in pass two and '3' in pass three; later passes find nothing left for it.
            For i As Integer = 0 To dt.Tables(0).Rows(0).Item("C_COUNT") - 1

                ' Each pass joins every group's earliest still-unnumbered, non-'8' visit and
                ' numbers it i+1; two visits sharing that earliest date both get the same number
                ' in the same pass.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_anc A JOIN (SELECT PID,GRAVIDA,MIN(DATE_SERV) AS DATE_SERV FROM m_anc WHERE STATUS_AF <> '8' AND IFNULL(FIRST_ANC,'') = '' GROUP BY PID,GRAVIDA) B ON(A.PID = B.PID AND A.GRAVIDA = B.GRAVIDA AND A.DATE_SERV = B.DATE_SERV)", "FIRST_ANC = '" & (i + 1).ToString & "'", " IFNULL(FIRST_ANC,'') = '' AND A.STATUS_AF <> '8' ")

            Next

        End If

        ' A first visit with GA above 12 is relabeled '1-2', which DisplayData shows as a separate
        ' first-visit category.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_anc", "FIRST_ANC = '1-2'", "FIRST_ANC = '1' AND GA > 12")
        ' ANC_QC becomes '1' when the visit's GA falls inside the WEEK_START–WEEK_END range that
        ' l_ancno gives for its ANCNO; +0 forces a numeric comparison.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_anc A JOIN l_ancno B ON(A.ANCNO = B.ANCNO)", "ANC_QC = '1'", " A.GA+0 >= B.WEEK_START+0 AND A.GA+0 <= B.WEEK_END+0")
        ' Every non-'8' visit of a pregnancy that has at least five distinct ANCNO values marked
        ' '1' gets ANC_QC '5'.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_anc A JOIN (SELECT PID,GRAVIDA,COUNT(DISTINCT(ANCNO)) FROM m_anc WHERE ANC_QC = '1' GROUP BY PID,GRAVIDA HAVING COUNT(DISTINCT(ANCNO)) >= 5) B ON(A.PID = B.PID AND A.GRAVIDA = B.GRAVIDA)", "ANC_QC = '5'", " STATUS_AF <> '8'")
        ' INSCL is copied from the service record that matches on PID and SEQ.
        ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("m_anc A JOIN m_service B ON(A.PID = B.PID AND A.SEQ = B.SEQ)", "INSCL = INSTYPE")
        ' Visits still without INSCL fall back to the person's INSTYPE_NEW from m_card.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_anc A JOIN m_card B ON(A.PID = B.PID)", "INSCL = INSTYPE_NEW", " IFNULL(INSCL,'') = '' ")

        ' Subtracts 543 from the first four characters of the server time string and keeps the
        ' next ten, giving the 14-digit form that ShowUpdate adds 543 back to.
        Dim tmpDate As String = ((ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10))
        ' Records the run time, the user and the picker range in row 9, with each picker year
        ' lowered by 543 so that ShowUpdate's +543 restores it.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_reports", "D_UPDATE = '" & tmpDate & "',USER_REC = '" & vUSERID & "',DATE_END = '" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "',DATE_START = '" & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "'", "ROWID = '9'")

    End Sub
    ''' <summary>
    ''' Builds the filter clauses from the option controls and runs the grouped summary query over
    ''' the stored range.
    ''' </summary>
    Private Sub ShowData()
        Dim str3 As String = ""
        Dim tmpArea As String = ""
        ' The visit list is cleared here, so any filter change drops details that no longer match
        ' the summary.
        ListView2.Items.Clear()
        Dim str2 As String = ""
        ' optType1 means no insurance filter; otherwise only INSCL '0100' and '4200' are kept.
        If optType1.Checked = True Then
            str2 = ""
        Else
            str2 = " AND INSCL IN('0100','4200')"
        End If
        ' RadioButton2 limits the query to visits whose ANCPLACE equals vHcode.
        If RadioButton2.Checked = True Then
            str3 = " AND ANCPLACE = '" & vHcode & "'"
        ElseIf RadioButton1.Checked = True Then
            str3 = ""
        End If

        ' The four area options combine TYPEAREA and NATION; opt1 adds no condition.
        If opt1.Checked = True Then
            tmpArea = ""
        ElseIf opt2.Checked = True Then
            tmpArea = " AND TYPEAREA <> '4' AND NATION = '099' "
        ElseIf opt3.Checked = True Then
            tmpArea = " AND TYPEAREA = '4' AND NATION = '099' "
        ElseIf opt4.Checked = True Then
            tmpArea = " AND  NATION <> '099' "
        End If

        Dim dt As DataSet
        ' One row per FIRST_ANC value: m_COUNT counts distinct women, each M column counts visits
        ' whose DATE_SERV characters 5–6 hold that month, and C_COUNT counts all visits. ORDER BY
        ' FIRST_ANC+0 sorts numerically, so '1-2' is read as 1 and sorts with '1'.
        dt = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(FIRST_ANC,'') AS FIRST_ANC,COUNT(DISTINCT(A.PID)) AS m_COUNT" _
                                      & ",SUM(CASE WHEN SUBSTR(DATE_SERV,5,2) = 10 THEN 1 ELSE 0 END) M10" _
                                      & ",SUM(CASE WHEN SUBSTR(DATE_SERV,5,2) = 11 THEN 1 ELSE 0 END) M11" _
                                      & ",SUM(CASE WHEN SUBSTR(DATE_SERV,5,2) = 12 THEN 1 ELSE 0 END) M12" _
                                      & ",SUM(CASE WHEN SUBSTR(DATE_SERV,5,2) = 01 THEN 1 ELSE 0 END) M01" _
                                      & ",SUM(CASE WHEN SUBSTR(DATE_SERV,5,2) = 02 THEN 1 ELSE 0 END) M02" _
                                      & ",SUM(CASE WHEN SUBSTR(DATE_SERV,5,2) = 03 THEN 1 ELSE 0 END) M03" _
                                      & ",SUM(CASE WHEN SUBSTR(DATE_SERV,5,2) = 04 THEN 1 ELSE 0 END) M04" _
                                      & ",SUM(CASE WHEN SUBSTR(DATE_SERV,5,2) = 05 THEN 1 ELSE 0 END) M05" _
                                      & ",SUM(CASE WHEN SUBSTR(DATE_SERV,5,2) = 06 THEN 1 ELSE 0 END) M06" _
                                      & ",SUM(CASE WHEN SUBSTR(DATE_SERV,5,2) = 07 THEN 1 ELSE 0 END) M07" _
                                      & ",SUM(CASE WHEN SUBSTR(DATE_SERV,5,2) = 08 THEN 1 ELSE 0 END) M08" _
                                      & ",SUM(CASE WHEN SUBSTR(DATE_SERV,5,2) = 09 THEN 1 ELSE 0 END) M09" _
                                      & ",COUNT(A.PID) AS C_COUNT" _
                                      , "m_anc A LEFT JOIN m_person B ON(A.PID = B.PID) " _
                                      , "WHERE A.STATUS_AF = '1' AND (DATE_SERV >= '" & tmpStart & "' AND DATE_SERV <= '" & tmpStop & "') " _
                                      & str2 _
                                      & str3 _
                                      & tmpArea _
                                      & " AND DISCHARGE = '9' " _
                                      & " GROUP BY FIRST_ANC ORDER BY FIRST_ANC+0")

        ' With no rows the summary is emptied and printing turns off, leaving the earlier dsRpt2
        ' content unused.
        If dt.Tables(0).Rows.Count > 0 Then
            Call DisplayData(dt)
            cmdPrintReport1.Enabled = True

        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Copies each summary row into ListView1 and into a report row, keeping running totals for a
    ''' final total row.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim item As String() = Nothing
        Dim tmpCount10 As Integer = 0
        Dim tmpCount11 As Integer = 0
        Dim tmpCount12 As Integer = 0
        Dim tmpCount01 As Integer = 0
        Dim tmpCount02 As Integer = 0
        Dim tmpCount03 As Integer = 0
        Dim tmpCount04 As Integer = 0
        Dim tmpCount05 As Integer = 0
        Dim tmpCount06 As Integer = 0
        Dim tmpCount07 As Integer = 0
        Dim tmpCount08 As Integer = 0
        Dim tmpCount09 As Integer = 0
        Dim tmpC_COUNT As Integer = 0
        Dim tmpM_COUNT As Integer = 0
        Dim tmpStr As String = ""

        ' All 20 columns are strings; the variable names are out of order, but the columns are
        ' added as FIELD1 to FIELD20.
        Dim dt As New DataTable
        dt.Clear()
        Dim c1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim c19 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim c2 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim c20 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim c3 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim c4 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim c5 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim c6 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim c7 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim c8 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim c9 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim c10 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim c11 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim c12 As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim c13 As New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim c14 As New DataColumn("FIELD16", Type.GetType("System.String"))
        Dim c15 As New DataColumn("FIELD17", Type.GetType("System.String"))
        Dim c16 As New DataColumn("FIELD18", Type.GetType("System.String"))
        Dim c17 As New DataColumn("FIELD19", Type.GetType("System.String"))
        Dim c18 As New DataColumn("FIELD20", Type.GetType("System.String"))

        dt.Columns.Add(c1)
        dt.Columns.Add(c19)
        dt.Columns.Add(c2)
        dt.Columns.Add(c20)
        dt.Columns.Add(c3)
        dt.Columns.Add(c4)
        dt.Columns.Add(c5)
        dt.Columns.Add(c6)
        dt.Columns.Add(c7)
        dt.Columns.Add(c8)
        dt.Columns.Add(c9)
        dt.Columns.Add(c10)
        dt.Columns.Add(c11)
        dt.Columns.Add(c12)
        dt.Columns.Add(c13)
        dt.Columns.Add(c14)
        dt.Columns.Add(c15)
        dt.Columns.Add(c16)
        dt.Columns.Add(c17)
        dt.Columns.Add(c18)

        Try
            ListView1.Items.Clear()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                With ds.Tables(0).Rows(i)

                    ' Emptying dsRpt2 on each row means it holds only the table added after the
                    ' loop.
                    dsRpt2.Tables.Clear()
                    Dim dr As DataRow = dt.NewRow()

                    Dim lvi As ListViewItem = ListView1.Items.Add(.Item("FIRST_ANC"))
                    ' '1' and '1-2' get fixed first-visit labels; any other key is shown with its
                    ' number appended to the label text.
                    If .Item("FIRST_ANC") = "1" Then
                        lvi.SubItems.Add("ฝากครรภ์ครั้งแรกอายุครรภ์น้อยกว่า 12 สัปดาห์")
                    ElseIf .Item("FIRST_ANC") = "1-2" Then
                        lvi.SubItems.Add("ฝากครรภ์ครั้งแรกอายุครรภ์ 12 สัปดาห์ขึ้นไป")
                    Else
                        lvi.SubItems.Add("ฝากครรภ์ครั้งที่ " & .Item("FIRST_ANC"))
                    End If

                    ' CInt then "#,##0" adds thousands separators, so a count of 1234 shows as
                    ' 1,234.
                    lvi.SubItems.Add(CInt(.Item("M_COUNT")).ToString("#,##0"))
                    lvi.SubItems.Add(CInt(.Item("M10")).ToString("#,##0"))

                    lvi.SubItems.Add(CInt(.Item("M11")).ToString("#,##0"))

                    lvi.SubItems.Add(CInt(.Item("M12")).ToString("#,##0"))

                    lvi.SubItems.Add(CInt(.Item("M01")).ToString("#,##0"))

                    lvi.SubItems.Add(CInt(.Item("M02")).ToString("#,##0"))

                    lvi.SubItems.Add(CInt(.Item("M03")).ToString("#,##0"))

                    lvi.SubItems.Add(CInt(.Item("M04")).ToString("#,##0"))

                    lvi.SubItems.Add(CInt(.Item("M05")).ToString("#,##0"))

                    lvi.SubItems.Add(CInt(.Item("M06")).ToString("#,##0"))

                    lvi.SubItems.Add(CInt(.Item("M07")).ToString("#,##0"))

                    lvi.SubItems.Add(CInt(.Item("M08")).ToString("#,##0"))

                    lvi.SubItems.Add(CInt(.Item("M09")).ToString("#,##0"))

                    lvi.SubItems.Add(CInt(.Item("C_COUNT")).ToString("#,##0"))

                    tmpCount10 = tmpCount10 + CInt(.Item("M10"))
                    tmpCount11 = tmpCount11 + CInt(.Item("M11"))
                    tmpCount12 = tmpCount12 + CInt(.Item("M12"))

                    tmpCount01 = tmpCount01 + CInt(.Item("M01"))
                    tmpCount02 = tmpCount02 + CInt(.Item("M02"))
                    tmpCount03 = tmpCount03 + CInt(.Item("M03"))
                    tmpCount04 = tmpCount04 + CInt(.Item("M04"))
                    tmpCount05 = tmpCount05 + CInt(.Item("M05"))
                    tmpCount06 = tmpCount06 + CInt(.Item("M06"))
                    tmpCount07 = tmpCount07 + CInt(.Item("M07"))
                    tmpCount08 = tmpCount08 + CInt(.Item("M08"))
                    tmpCount09 = tmpCount09 + CInt(.Item("M09"))
                    ' Summing distinct-woman counts across categories counts a woman once in each
                    ' category she appears in, so this total can exceed the number of distinct
                    ' women.
                    tmpM_COUNT = tmpM_COUNT + CInt(.Item("M_COUNT"))
                    tmpC_COUNT = tmpC_COUNT + CInt(.Item("C_COUNT"))

                    ' Every other row gets a tint; the total row added later is never tinted.
                    If lvi.Index Mod 2 = 0 Then lvi.BackColor = Color.MintCream

                    ' Header text is repeated on every report row, and "รพ.สต." in vHname is
                    ' replaced with its long form.
                    dr("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    dr("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                    ' Only keys '1', '1-2', '2' and '3' set FIELD3; other keys leave it empty in
                    ' the report.
                    If .Item("FIRST_ANC") = "1" Then
                        dr("FIELD3") = "ฝากครรภ์ครั้งแรกอายุครรภ์น้อยกว่า 12 สัปดาห์"
                    ElseIf .Item("FIRST_ANC") = "1-2" Then
                        dr("FIELD3") = "ฝากครรภ์ครั้งแรกอายุครรภ์ 12 สัปดาห์ขึ้นไป"
                    ElseIf .Item("FIRST_ANC") = "2" Then
                        dr("FIELD3") = "ฝากครรภ์ครั้งที่ 2"
                    ElseIf .Item("FIRST_ANC") = "3" Then
                        dr("FIELD3") = "ฝากครรภ์ครั้งอื่นๆ"
                    End If
                    dr("FIELD4") = .Item("M_COUNT")
                    dr("FIELD5") = .Item("M10")
                    dr("FIELD6") = .Item("M11")
                    dr("FIELD7") = .Item("M12")
                    dr("FIELD8") = .Item("M01")
                    dr("FIELD9") = .Item("M02")
                    dr("FIELD10") = .Item("M03")
                    dr("FIELD11") = .Item("M04")
                    dr("FIELD12") = .Item("M05")
                    dr("FIELD13") = .Item("M06")
                    dr("FIELD14") = .Item("M07")
                    dr("FIELD15") = .Item("M08")
                    dr("FIELD16") = .Item("M09")
                    dr("FIELD17") = .Item("C_COUNT")
                    ' The report title follows the same insurance option as the query filter.
                    If optType1.Checked = True Then
                        dr("FIELD18") = "รายงานแสดงจำนวนผู้รับบริการฝากครรภ์จำแนกตามประเภทกิจกรรม"
                    Else
                        dr("FIELD18") = "รายงานแสดงจำนวนผู้รับบริการฝากครรภ์จำแนกตามประเภทกิจกรรม (เฉพาะสิทธิ UC และประกันสังคม)"
                    End If


                    dt.Rows.Add(dr)

                End With

            Next
            ' The table is attached only after every row succeeds; an exception skips this and
            ' leaves dsRpt2 empty.
            dsRpt2.Tables.Add(dt)

            ' The total row has an empty key, so clicking it asks ShowData2 for FIRST_ANC = ''.
            Dim lvi2 As ListViewItem = ListView1.Items.Add("")
            lvi2.SubItems.Add("รวม")
            lvi2.SubItems.Add(tmpM_COUNT.ToString("#,##0"))
            lvi2.SubItems.Add(tmpCount10.ToString("#,##0"))

            lvi2.SubItems.Add(tmpCount11.ToString("#,##0"))

            lvi2.SubItems.Add(tmpCount12.ToString("#,##0"))

            lvi2.SubItems.Add(tmpCount01.ToString("#,##0"))

            lvi2.SubItems.Add(tmpCount02.ToString("#,##0"))

            lvi2.SubItems.Add(tmpCount03.ToString("#,##0"))

            lvi2.SubItems.Add(tmpCount04.ToString("#,##0"))

            lvi2.SubItems.Add(tmpCount05.ToString("#,##0"))

            lvi2.SubItems.Add(tmpCount06.ToString("#,##0"))

            lvi2.SubItems.Add(tmpCount07.ToString("#,##0"))

            lvi2.SubItems.Add(tmpCount08.ToString("#,##0"))

            lvi2.SubItems.Add(tmpCount09.ToString("#,##0"))

            lvi2.SubItems.Add(tmpC_COUNT.ToString("#,##0"))


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Switching the insurance option reruns the summary with the new filter.
    ''' </summary>
    Private Sub optType1_Click(sender As System.Object, e As System.EventArgs) Handles optType1.Click
        Call ShowData()
    End Sub
    Private Sub optType2_Click(sender As System.Object, e As System.EventArgs) Handles optType2.Click
        Call ShowData()
    End Sub
    ''' <summary>
    ''' Loads rptANC1.rdlc from the Reports folder beside the executable and binds the summary
    ''' table.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim fReport As New frmReportView
        Dim RPRateId As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        fReport.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptANC1.rdlc"
        fReport.ReportViewer1.LocalReport.DataSources.Clear()
        ' ReportViewer matches data sources by name, so "DataSet20F" has to equal the dataset name
        ' inside the rdlc file.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        fReport.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When strForTest is "1" the report is prepared but not shown.
        If ClsLicense.strForTest = "1" Then
            Return
        End If
        fReport.ShowDialog()

    End Sub
    ''' <summary>
    ''' With several rows selected, the last one read sets the key and label.
    ''' </summary>
    Private Sub ListView1_Click(sender As System.Object, e As System.EventArgs) Handles ListView1.Click
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            With ListView1.SelectedItems.Item(i)
                tmpType = .SubItems(0).Text
                tmpTypeName = .SubItems(1).Text
            End With
        Next

        Call ShowData2()

    End Sub
    ''' <summary>
    ''' Lists every visit in the clicked FIRST_ANC category, using the same stored range and option
    ''' filters as ShowData.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor
        Dim dt As DataSet

        Dim tmpDate As String = ((ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4))

        Dim tmpType1 As String = ""
        Dim tmpType2 As String = ""
        Dim tmpGra As String = ""
        Dim tmpArea As String = ""

        ' These filters repeat ShowData's, so the list stays consistent with the summary row that
        ' was clicked.
        If optType1.Checked = True Then
            tmpType1 = " "
        Else
            tmpType1 = " AND INSCL IN('0100','4200') "
        End If

        If RadioButton2.Checked = True Then
            tmpType2 = " AND ANCPLACE = '" & vHcode & "'"
        ElseIf RadioButton1.Checked = True Then
            tmpType2 = ""
        End If

        If opt1.Checked = True Then
            tmpArea = ""
        ElseIf opt2.Checked = True Then
            tmpArea = " AND TYPEAREA <> '4' AND NATION = '099' "
        ElseIf opt3.Checked = True Then
            tmpArea = " AND TYPEAREA = '4' AND NATION = '099' "
        ElseIf opt4.Checked = True Then
            tmpArea = " AND  NATION <>  '099' "
        End If


        ' m_home is joined through the person's HID to get VILLAGE and HOUSE; rows are ordered by
        ' woman, then by visit date.
        dt = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,GRAVIDA,GA,ANCRESULT,ANCPLACE,ANCNO,PROVIDER,TYPEAREA,C.VILLAGE,C.HOUSE" _
                                               , "m_anc A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID)" _
                                               , "WHERE (A.STATUS_AF = '1') " _
                                               & " AND (DATE_SERV >= '" & tmpStart & "' AND DATE_SERV <= '" & tmpStop & "') " _
                                               & tmpType1 _
                                               & tmpArea _
                                               & tmpType2 _
                                               & " AND DISCHARGE = '9' AND FIRST_ANC = '" & tmpType & "' " _
                                               & " ORDER BY A.PID,DATE_SERV,C.VILLAGE,C.HOUSE+0,NAME,LNAME ")


        If dt.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(dt)
            ' The count label shows the number of returned visits, not the number of women.
            Label17.Text = "จำนวน " & dt.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Turns each visit row into a ListView2 line and a report row; the values built for display
    ''' are reused in the report fields.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim item As String() = Nothing

        Dim lvItem As ListViewItem
        Dim Get_Prename As String = ""
        Dim fullDate_Serv As String = ""

        Dim dt As New DataTable
        dt.Clear()
        Dim c1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim c19 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim c2 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim c20 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim c3 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim c4 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim c5 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim c6 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim c7 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim c8 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim c9 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim c10 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim c11 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim c12 As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim c13 As New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim c14 As New DataColumn("FIELD16", Type.GetType("System.String"))
        Dim c15 As New DataColumn("FIELD17", Type.GetType("System.String"))
        Dim c16 As New DataColumn("FIELD18", Type.GetType("System.String"))
        Dim c17 As New DataColumn("FIELD19", Type.GetType("System.String"))
        Dim c18 As New DataColumn("FIELD20", Type.GetType("System.String"))

        dt.Columns.Add(c1)
        dt.Columns.Add(c19)
        dt.Columns.Add(c2)
        dt.Columns.Add(c20)
        dt.Columns.Add(c3)
        dt.Columns.Add(c4)
        dt.Columns.Add(c5)
        dt.Columns.Add(c6)
        dt.Columns.Add(c7)
        dt.Columns.Add(c8)
        dt.Columns.Add(c9)
        dt.Columns.Add(c10)
        dt.Columns.Add(c11)
        dt.Columns.Add(c12)
        dt.Columns.Add(c13)
        dt.Columns.Add(c14)
        dt.Columns.Add(c15)
        dt.Columns.Add(c16)
        dt.Columns.Add(c17)
        dt.Columns.Add(c18)

        Dim Get_fullname As String
        Dim fullTAge As String
        Dim fullHome As String
        Dim Get_PID As String

        Get_fullname = ""
        fullTAge = ""
        fullHome = ""
        Get_PID = ""

        Try
            ListView2.Items.Clear()
            ' BeginUpdate holds off redrawing until EndUpdate, after all rows are added.
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(i)

                    dsRpt.Tables.Clear()
                    Dim dr As DataRow = dt.NewRow()

                    If Not IsDBNull(.Item("PID")) Then
                        lvItem = ListView2.Items.Add(.Item("PID"))
                    Else
                        lvItem = ListView2.Items.Add("")
                    End If
                    If Not IsDBNull(.Item("HN")) Then
                        lvItem.SubItems.Add(.Item("HN"))
                    Else
                        lvItem.SubItems.Add("-")
                    End If

                    ' CID passes through Decode inside a Try, so a failing value shows the error
                    ' text and leaves Get_PID empty.
                    If Not IsDBNull(.Item("CID")) Then
                        Try
                            lvItem.SubItems.Add(Decode(.Item("CID")))
                            Get_PID = Decode(.Item("CID"))
                        Catch ex As Exception
                            lvItem.SubItems.Add("ข้อมูลผิดพลาด")
                            Get_PID = ""
                        End Try

                    Else
                        lvItem.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Item("PRENAME")) Then
                        Get_Prename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(.Item("PRENAME"))
                    End If
                    Try
                        ' NAME and LNAME also pass through Decode; if either fails, the whole name
                        ' shows the error text.
                        lvItem.SubItems.Add(Get_Prename & Decode(.Item("NAME")) & " " & Decode(.Item("LNAME")))
                        Get_fullname = Get_Prename & Decode(.Item("NAME")) & " " & Decode(.Item("LNAME"))
                    Catch ex As Exception
                        lvItem.SubItems.Add("ข้อมูลผิดพลาด")
                        Get_fullname = ""
                    End Try

                    If IsDBNull(.Item("BIRTH")) Then
                        lvItem.SubItems.Add("")
                    Else
                        ' BIRTH gets the same +543 year step before ParseExact; CheckDate then
                        ' checks the dd/MM/yyyy form before the age is worked out.
                        Dim tmpDate As String = ((.Item("BIRTH").ToString.Substring(0, 4) + 543) & .Item("BIRTH").ToString.Substring(4, 4))
                        If ModEnCrypt.CheckDate(Date.ParseExact(tmpDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) Then
                            Dim Dobdate As Date = Date.ParseExact(tmpDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim y As Integer = 0
                            Dim m As Integer = 0
                            Dim d As Integer = 0
                            Dim age2 As String = Nothing
                            If Dobdate < DateTime.Now Then
                                Dim span As System.TimeSpan = DateTime.Now - Dobdate
                                ' New DateTime(span.Ticks) counts the elapsed time from 1 January
                                ' of year 1, so subtracting 1 from Year, Month and Day gives the
                                ' elapsed parts. Example: 400 days lands on 5 February of year 2,
                                ' which gives 1 year, 1 month, 4 days.
                                Dim span1 As New DateTime(span.Ticks)
                                y = span1.Year - 1
                                m = span1.Month - 1
                                d = span1.Day - 1

                                age2 = y.ToString & " ปี " & m.ToString & " เดือน " & d.ToString & " วัน "

                                fullTAge = y.ToString

                            Else
                                age2 = "วันเดือนปีเกิดไม่ถูกต้อง"
                                fullTAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If

                            lvItem.SubItems.Add(Date.ParseExact(tmpDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            lvItem.SubItems.Add(age2)
                        Else
                            lvItem.SubItems.Add("")
                            lvItem.SubItems.Add("")
                        End If
                    End If
                    ' A null HOUSE, meaning no matching home row, is shown as outside the area.
                    If Not IsDBNull(.Item("HOUSE")) Then
                        ' CInt with "0" drops leading zeros, so VILLAGE "03" prints as 3.
                        lvItem.SubItems.Add(.Item("HOUSE") & " หมู่ " & CInt(.Item("VILLAGE")).ToString("0"))
                        fullHome = .Item("HOUSE") & " หมู่ " & CInt(.Item("VILLAGE")).ToString("0")
                    Else
                        lvItem.SubItems.Add("นอกเขตฯ")
                        fullHome = "นอกเขตฯ"
                    End If
                    ' The raw DATE_SERV goes into the hidden column, and its formatted form, after
                    ' the +543 step, goes into the visible one.
                    If .Item("DATE_SERV") <> "" Then
                        lvItem.SubItems.Add(.Item("DATE_SERV"))
                        lvItem.SubItems.Add(Date.ParseExact((.Item("DATE_SERV").ToString.Substring(0, 4) + 543) & .Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        fullDate_Serv = Date.ParseExact((.Item("DATE_SERV").ToString.Substring(0, 4) + 543) & .Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Else
                        lvItem.SubItems.Add("")
                        lvItem.SubItems.Add("")
                        fullDate_Serv = ""
                    End If

                    If Not IsDBNull(.Item("GA")) Then
                        lvItem.SubItems.Add(.Item("GA"))
                    Else
                        lvItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(.Item("ANCNO")) Then
                        lvItem.SubItems.Add(.Item("ANCNO"))
                    Else
                        lvItem.SubItems.Add("")
                    End If

                    ' ANCRESULT codes 1, 2 and 9 map to Thai result labels, and an empty code
                    ' gives a blank.
                    If Not IsDBNull(.Item("ANCRESULT")) Then
                        If .Item("ANCRESULT") = "1" Then
                            lvItem.SubItems.Add("ปกติ")
                        ElseIf .Item("ANCRESULT") = "2" Then
                            lvItem.SubItems.Add("ผิดปกติ")
                        ElseIf .Item("ANCRESULT") = "9" Then
                            lvItem.SubItems.Add("ไม่ทราบ")
                        ElseIf .Item("ANCRESULT") = "" Then
                            lvItem.SubItems.Add("")
                        End If

                    Else
                        lvItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(.Item("ANCPLACE")) Then
                        ' The place code is shown with the hospital name that SELECT_NAME_HOSPITAL
                        ' looks up.
                        lvItem.SubItems.Add(.Item("ANCPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(.Item("ANCPLACE")))
                    Else
                        lvItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(.Item("PROVIDER")) Then
                        lvItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(.Item("PROVIDER")))
                    Else
                        lvItem.SubItems.Add("")
                    End If

                    If lvItem.Index Mod 2 = 0 Then lvItem.BackColor = Color.MintCream

                    ' FIELD1 puts the unit name and the processed range on two lines by using
                    ' vbCrLf.
                    dr("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                    dr("FIELD2") = .Item("HN")
                    If optType1.Checked = True Then
                        ' The list title adds the clicked category label and, when the insurance
                        ' filter is on, the filter note.
                        dr("FIELD3") = "รายชื่อผู้รับบริการฝากครรภ์" & tmpTypeName
                    Else
                        dr("FIELD3") = "รายชื่อผู้รับบริการฝากครรภ์" & tmpTypeName & " (เฉพาะสิทธิ UC และประกันสังคม)"
                    End If

                    dr("FIELD4") = Get_fullname
                    dr("FIELD5") = Get_PID
                    dr("FIELD6") = .Item("PID")
                    dr("FIELD7") = fullTAge
                    dr("FIELD8") = fullHome
                    dr("FIELD9") = fullDate_Serv

                    dr("FIELD10") = .Item("GA")
                    If Not IsDBNull(.Item("ANCRESULT")) Then
                        If .Item("ANCRESULT") = "1" Then
                            dr("FIELD11") = "ปกติ"
                        ElseIf .Item("ANCRESULT") = "2" Then
                            dr("FIELD11") = "ผิดปกติ"
                        ElseIf .Item("ANCRESULT") = "9" Then
                            dr("FIELD11") = "ไม่ทราบ"
                        ElseIf .Item("ANCRESULT") = "" Then
                            dr("FIELD11") = ""
                        End If

                    Else
                        dr("FIELD11") = ""
                    End If

                    dt.Rows.Add(dr)
                End With
            Next
            ListView2.EndUpdate()
            ' The visit table is attached to dsRpt only after the loop finishes without an
            ' exception.
            dsRpt.Tables.Add(dt)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same binding steps as cmdPrintReport1, but with rptANC1_name.rdlc and the visit list table.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim fReport As New frmReportView
        Dim RPRateId As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        fReport.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptANC1_name.rdlc"
        fReport.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        fReport.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
            Return
        End If
        fReport.ShowDialog()
    End Sub
    ''' <summary>
    ''' Changing the service-place option reruns the summary.
    ''' </summary>
    Private Sub RadioButton1_Click(sender As Object, e As EventArgs) Handles RadioButton1.Click
        Call ShowData()
    End Sub

    Private Sub RadioButton2_Click(sender As Object, e As EventArgs) Handles RadioButton2.Click
        Call ShowData()
    End Sub
End Class
