' Builds a report on first antenatal visits made at 12 weeks of gestation or earlier. On load, the
' form fills the village picker, sets up the grids and reads the saved processing state from
' l_reports row 17; if that row has been processed, Timer1 loads the summary once. cmdProcess
' first recomputes visit ordinals and quality flags on m_anc through ANC1, then saves the date
' range and timestamp and refreshes. ShowData and DisplayData fill the per-village summary, chart
' and dsRpt2. ShowData2 and DisplayData2 fill the per-person list and dsRpt, and the two print
' buttons pass these datasets to report definitions.
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.Image
Imports Microsoft.Reporting.WinForms

''' <summary>
''' Stored dates keep years 543 lower than the years this form parses and shows through the current
''' culture, so each read adds 543 and each write subtracts it; for example, a stored year of 2000
''' is shown as 2543.
''' </summary>
Public Class frmANC12Wks
    ''' <summary>
    ''' Reused by ANC1 for its visit-count query.
    ''' </summary>
    Dim ds As DataSet
    ''' <summary>
    ''' Per-person report table built by DisplayData2 and printed by cmdPrintReport2.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Per-village summary table built by DisplayData and printed by cmdPrintReport1.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' One shared data source object, renamed and rebound by each print button before use.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource()
    ''' <summary>
    ''' Holds the last-processed time as it is formatted in the title bar.
    ''' </summary>
    Dim tmpUpdate As String = ""
    ''' <summary>
    ''' The print buttons start disabled and are enabled only once a query returns rows, so the
    ''' report tables exist before they are bound.
    ''' </summary>
    Private Sub frmANC12Wks_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        Label4.Text = ""
        Label5.Text = ""

        ' Numbered villages are keyed by tambon id plus village code, and unnumbered ones (village
        ' '00') by tambon id plus village name. ShowData2 relies on this shape to pick which
        ' column to match.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        If ds.Tables(0).Rows.Count > 0 Then
            ' Bound only when there are rows, so an empty area table leaves the picker empty.
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If
        'List View
        With ListView1
            ' Width 0 hides the tambon and village code columns; they stay as subitems 0 and 1.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center) '0
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center) '1
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)   '2
            .Columns.Add("จำนวนหญิงที่ฝากครรภ์", 150, HorizontalAlignment.Right)   '3
            .Columns.Add("ฝากครรภ์ <= 12 wks", 150, HorizontalAlignment.Right)   '4
            .Columns.Add("คิดเป็นร้อยละ", 100, HorizontalAlignment.Right)   '5
            .Columns.Add("ให้บริการเอง", 100, HorizontalAlignment.Right)   '6
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        'List View
        With ListView2
            ' The column order here must match the subitem indexes that ListView2_DoubleClick
            ' reads: 0 for PID, 3 for name and 7 for gravida.
            .Columns.Add("PID", 100, HorizontalAlignment.Center) '0
            .Columns.Add("HN", 100, HorizontalAlignment.Center)   '1
            .Columns.Add("CID", 120, HorizontalAlignment.Center)   '2
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)   '3
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)   '4
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)   '5
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)   '6
            .Columns.Add("ครรภ์ที่", 100, HorizontalAlignment.Center)   '7
            .Columns.Add("อายุครรภ์ ฝากครรถ์ครั้งแรก", 150, HorizontalAlignment.Center)   '8
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        ' Must run after the grids have columns, because the timer it may enable fills ListView1.
        ShowUpdate()
    End Sub

    ''' <summary>
    ''' Doubles backslashes and single quotes so a value can sit inside a single-quoted SQL literal;
    ''' for example, O'Neil becomes O''Neil. Nothing and DBNull become an empty string through
    ''' Convert.ToString.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Reads report row 17 and resets the title each time, so the status suffix never piles up
    ''' across repeated calls.
    ''' </summary>
    Private Sub ShowUpdate()
        Me.Text = "รายงานการฝากครรภ์ครั้งแรกอายุน้อยกว่า 12 สัปดาห์"
        ' IFNULL turns missing values into empty strings, so the <> "" test below works on
        ' never-processed rows.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '17' ")
        If ds.Tables(0).Rows.Count > 0 Then
            ' D_UPDATE is 14 characters laid out as yyyyMMddHHmmss; the first four are the year,
            ' and Substring(4, 10) is the rest.
            If ds.Tables(0).Rows(0).Item("D_UPDATE") <> "" Then
                Dim updatedate As String = ds.Tables(0).Rows(0).Item("D_UPDATE")
                Me.Text = Me.Text & " (ประมวลผลครั้งล่าสุดเมือ " & DateTime.ParseExact((CDbl(updatedate.ToString.Substring(0, 4)) + 543) & updatedate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
                tmpUpdate = DateTime.ParseExact((CDbl(updatedate.ToString.Substring(0, 4)) + 543) & updatedate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")
                '************ แสดงวันที่ ส่งออกข้อมูลครั้งล่าสุด  ******************
                Label4.Text = DateTime.ParseExact((CDbl(ds.Tables(0).Rows(0).Item("DATE_START").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0).Item("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                ' DATE_START and DATE_END are eight characters, yyyyMMdd. These labels also feed
                ' the header text of both reports.
                Label5.Text = DateTime.ParseExact((CDbl(ds.Tables(0).Rows(0).Item("DATE_END").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0).Item("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                ' Restores the pickers to the saved range, so ShowData reruns with the same EDC
                ' window that was last processed.
                DateTimePicker1.Value = DateTime.ParseExact((CDbl(ds.Tables(0).Rows(0).Item("DATE_START").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0).Item("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                DateTimePicker2.Value = DateTime.ParseExact((CDbl(ds.Tables(0).Rows(0).Item("DATE_END").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0).Item("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")

                '*************************************************************************
                Timer1.Enabled = True
            Else
                ' Timer1 stays off in this branch, so no summary is loaded until the user
                ' processes.
                Me.Text = Me.Text & " (ยังไม่มีการประมวลผลข้อมูล)"
            End If
        End If
    End Sub

    ''' <summary>
    ''' A one-shot timer that runs ShowData after Load has returned and then turns itself off. The
    ''' interval set here matters only if the timer is enabled again.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        ShowData()
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Fills the village summary for pregnancies whose EDC falls within the picker range, converted
    ''' back to stored years.
    ''' </summary>
    Private Sub ShowData()
        ' Counts are per pregnancy, keyed as GRAVIDA-PID. TAGET1 counts every pregnancy that has
        ' any visit ordinal. WOMEN1 counts those whose first visit had GA <= 12; after ANC1 only
        ' such visits keep FIRST_ANC '1'. WOMEN2 is WOMEN1 restricted to visits where ANCPLACE
        ' equals vHcode. Homes with no location group under tambon '000000'.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,IFNULL(C.VILLAGE,'') AS VILLAGE,C.VILLANAME,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON),'000000') AS TAMBON,COUNT(DISTINCT(CASE WHEN IFNULL(FIRST_ANC,'') <> '' THEN CONCAT(E.GRAVIDA,'-',E.PID) END))  AS TAGET1,COUNT(DISTINCT(CASE WHEN GA <= 12 AND FIRST_ANC = '1' THEN CONCAT(A.GRAVIDA,'-',A.PID) END)) AS WOMEN1,COUNT(DISTINCT(CASE WHEN GA <= 12 AND FIRST_ANC = '1'  AND ANCPLACE = '" & SqlText(vHcode) & "'  THEN CONCAT(A.GRAVIDA,'-',A.PID) END)) AS WOMEN2", "m_prenatal E LEFT JOIN m_anc A ON(E.PID = A.PID AND E.GRAVIDA = A.GRAVIDA) JOIN m_person B ON(E.PID = B.PID) JOIN m_home C ON(B.HID = C.HID) ", "WHERE (B.STATUS_AF <> '8' AND (IFNULL(A.STATUS_AF,'') <> '8' AND IFNULL(A.STATUS_AF,'') <> '0')) AND DISCHARGE = '9' AND (EDC >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND EDC <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") GROUP BY E.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")

        ' An empty result clears the grid and disables printing, but it leaves the chart and
        ' dsRpt2 from the last successful run.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            cmdPrintReport1.Enabled = True
        Else 'ไม่พบข้อมูล ใน Serialno ดังกล่าว
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Writes one grid row and one report row per village and adds a totals row and a two-slice
    ''' chart. Only FIELD1 to FIELD7 of the 15 string columns are filled.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim t As String() = Nothing

        Dim count1 As Integer = 0
        Dim count2 As Integer = 0
        Dim count3 As Integer = 0
        Dim count4 As Integer = 0
        Dim VAddress As String = ""

        Dim dtt As DataTable = New DataTable
        Dim drr As DataRow
        Dim dc As DataColumn
        Dim objListData As ListViewItem

        dtt.Clear()


        dc = New DataColumn("FIELD1", Type.GetType("System.String"))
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

        dtt.Columns.Add(dc)
        dtt.Columns.Add(dc2)
        dtt.Columns.Add(dc3)
        dtt.Columns.Add(dc4)
        dtt.Columns.Add(dc5)
        dtt.Columns.Add(dc6)
        dtt.Columns.Add(dc7)
        dtt.Columns.Add(dc8)
        dtt.Columns.Add(dc9)

        dtt.Columns.Add(dc10)
        dtt.Columns.Add(dc11)
        dtt.Columns.Add(dc12)
        dtt.Columns.Add(dc13)
        dtt.Columns.Add(dc14)
        dtt.Columns.Add(dc15)
        ' Any exception stops the loop and shows a message, so a partial grid can remain.
        Try

            ListView1.Items.Clear()
            Chart2.Series("Series1").Points.Clear()

            For i = 0 To ds.Tables(0).Rows.Count - 1

                Dim o As DataRow = ds.Tables(0).Rows(i)

                ' dsRpt2 is emptied before the table is added after the loop, so it holds only
                ' this run's table.
                dsRpt2.Tables.Clear()
                drr = dtt.NewRow()

                objListData = ListView1.Items.Add(o.Item("TAMBON"))
                objListData.SubItems.Add(o.Item("VILLAGE"))

                ' Tambon '000000' is the placeholder from the query for homes outside the area.
                If o.Item("TAMBON") <> "000000" Then
                    If o.Item("VILLAGE") = "00" Then
                        VAddress = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(o.Item("TAMBON")) & " " & o.Item("VILLANAME")
                        objListData.SubItems.Add(VAddress)
                    Else
                        ' CInt drops leading zeros from the village code, so "05" is shown as หมู่
                        ' 5.
                        VAddress = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(o.Item("TAMBON")) & " หมู่ " & CInt(o.Item("VILLAGE")).ToString("0")
                        objListData.SubItems.Add(VAddress)
                    End If
                Else
                    VAddress = "นอกเขตฯ"
                    objListData.SubItems.Add(VAddress)
                End If

                objListData.SubItems.Add(CInt(o.Item("TAGET1")).ToString("#,##0"))
                objListData.SubItems.Add(CInt(o.Item("WOMEN1")).ToString("#,##0"))
                ' The percentage is computed in Double; for example, WOMEN1 6 and TAGET1 8 give 6
                ' × 100 / 8 = 75.00.
                objListData.SubItems.Add((CDbl((o.Item("WOMEN1") * 100) / o.Item("TAGET1"))).ToString("#0.00"))
                objListData.SubItems.Add(CInt(o.Item("WOMEN2")).ToString("#,##0"))

                ' Shades every other row by its list index.
                If objListData.Index Mod 2 = 0 Then
                    objListData.BackColor = Color.MintCream
                End If

                count1 = count1 + CInt(o.Item("TAGET1"))
                count2 = count2 + CInt(o.Item("WOMEN1"))
                ' count3 is the number of pregnancies not first seen by week 12 (TAGET1 − WOMEN1);
                ' it feeds the '> 12' chart slice.
                count3 = count3 + CInt(o.Item("TAGET1") - o.Item("WOMEN1"))
                count4 = count4 + CInt(o.Item("WOMEN2"))

                ' The header fields repeat on every row; the unit name has its short prefix
                ' expanded to the full wording.
                drr.Item("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                drr.Item("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                drr.Item("FIELD4") = "แสดงข้อมูลหญิงตั้งครรภ์ที่ฝากครรภ์ครั้งแรกอายุครรภ์น้อยกว่าหรือเท่ากับ 12 สัปดาห์"
                drr.Item("FIELD3") = VAddress
                drr.Item("FIELD5") = o.Item("TAGET1")
                drr.Item("FIELD6") = o.Item("WOMEN1")
                drr.Item("FIELD7") = o.Item("WOMEN2")

                dtt.Rows.Add(drr)

            Next
            ' Added only after every row is built; cmdPrintReport1 binds Tables(0).
            dsRpt2.Tables.Add(dtt)

            ' The totals row is not added to dsRpt2, so the printed report receives only the
            ' village rows.
            objListData = ListView1.Items.Add("")
            objListData.SubItems.Add("")
            objListData.SubItems.Add("รวม")
            objListData.SubItems.Add(count1.ToString("#,##0"))
            objListData.SubItems.Add(count2.ToString("#,##0"))
            ' The overall percentage comes from the summed counts, not from averaging the village
            ' percentages; for example, 6 of 8 and 1 of 2 give 7 × 100 / 10 = 70.00.
            objListData.SubItems.Add((CDbl((count2 * 100) / count1)).ToString("#0.00"))
            objListData.SubItems.Add(count4.ToString("#,##0"))

            Chart2.Series("Series1").Points.AddXY("<= 12 สัปดาห์", count2)
            Chart2.Series("Series1").Points.AddXY("> 12 สัปดาห์", count3)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Recomputes, redisplays, saves the state and then refreshes the title and labels. ShowUpdate
    ''' turns Timer1 back on, so ShowData runs once more with the updated Label4 and Label5 in the
    ''' report header.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        ANC1()
        ShowData()
        ' MySQL_Sysdate is read with years 543 higher than stored, so 543 is subtracted and the
        ' remaining 10 characters (MMddHHmmss) are appended unchanged.
        Dim updatedate As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' Rows 17 and 18 receive identical values: the timestamp, the user and the picker range in
        ' stored years.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_reports", "D_UPDATE = '" & updatedate & "',USER_REC = '" & SqlText(vUSERID) & "',DATE_END = '" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "',DATE_START = '" & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "'", "ROWID = '17'")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_reports", "D_UPDATE = '" & updatedate & "',USER_REC = '" & SqlText(vUSERID) & "',DATE_END = '" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "',DATE_START = '" & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "'", "ROWID = '18'")
        ShowUpdate()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds the visit ordinals in FIRST_ANC and the quality flags in ANC_QC across the whole
    ''' m_anc table. ShowData and ShowData2 depend on these values.
    ''' </summary>
    Private Sub ANC1()
        ' Clearing every row first is required, because the numbering below fills only rows whose
        ' FIRST_ANC is empty.
        ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("m_anc", "FIRST_ANC = ''")
        ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("m_anc", "ANC_QC = ''")
        ' Finds the largest number of visits in any single pregnancy; that number sets how many
        ' numbering passes run.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS C_COUNT ", "m_anc", " GROUP BY PID,GRAVIDA ORDER BY COUNT(*) DESC LIMIT 1")
        If ds.Tables(0).Rows.Count > 0 Then

            For i = 0 To (CInt(ds.Tables(0).Rows(0).Item("C_COUNT")) - 1)
                ' Each pass gives ordinal i + 1 to the earliest still-unnumbered visit of every
                ' pregnancy, excluding status '8'. For example, visits on three dates get '1', '2'
                ' and '3' over three passes, and later passes skip that pregnancy. Visits that
                ' share the earliest date get the same ordinal.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_anc A JOIN (SELECT PID,GRAVIDA,MIN(DATE_SERV) AS DATE_SERV FROM m_anc WHERE STATUS_AF <> '8' AND IFNULL(FIRST_ANC,'') = '' GROUP BY PID,GRAVIDA) B ON(A.PID = B.PID AND A.GRAVIDA = B.GRAVIDA AND A.DATE_SERV = B.DATE_SERV)", "FIRST_ANC = '" & CInt(i + 1).ToString & "'", " IFNULL(FIRST_ANC,'') = '' AND A.STATUS_AF <> '8' ")
            Next
        End If

        ' Relabels late first visits, so FIRST_ANC '1' from here on means a first visit at GA <=
        ' 12, and '1-2' means a first visit later than that.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_anc", "FIRST_ANC = '1-2'", "FIRST_ANC = '1' AND GA > 12")
        ' Flags each visit whose GA lies within the week window that l_ancno gives for its ANCNO.
        ' The +0 forces a numeric comparison.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_anc A JOIN l_ancno B ON(A.ANCNO = B.ANCNO)", "ANC_QC = '1'", " A.GA+0 >= B.WEEK_START+0 AND A.GA+0 <= B.WEEK_END+0")
        ' Pregnancies with at least five distinct in-window ANCNOs get ANC_QC '5' on every row not
        ' in status '8', overwriting the '1' flags counted here.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_anc A JOIN (SELECT PID,GRAVIDA,COUNT(DISTINCT(ANCNO)) FROM m_anc WHERE ANC_QC = '1' GROUP BY PID,GRAVIDA HAVING COUNT(DISTINCT(ANCNO)) >= 5) B ON(A.PID = B.PID AND A.GRAVIDA = B.GRAVIDA)", "ANC_QC = '5'", " STATUS_AF <> '8'")
        Dim updatedate As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' Records this run under report row 9, in the same format as rows 17 and 18.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_reports", "D_UPDATE = '" & updatedate & "',USER_REC = '" & SqlText(vUSERID) & "',DATE_END = '" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "',DATE_START = '" & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "'", "ROWID = '9'")

    End Sub

    Private Sub cmdShow2_Click(sender As System.Object, e As System.EventArgs) Handles cmdShow2.Click
        ShowData2()
    End Sub

    ''' <summary>
    ''' Lists pregnancies one row each, filtered by the optional village and by the option button
    ''' selected.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor
        Dim pYear As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim ds As DataSet
        Dim mSQL As String
        Dim mWhere As String = ""
        Dim secondFilter As String = ""
        Dim secondWhere As String = ""

        Dim Mm = ""
        mSQL = ""

        ' The combo value ends in either a village code or a village name, as built in the Load
        ' query. A value longer than four characters is treated as tambon plus name.
        If chkVill.Checked Then
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                mWhere = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & SqlText(cboVillage.SelectedValue) & "'"
                secondWhere = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & SqlText(cboVillage.SelectedValue) & "'"
            Else
                mWhere = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & SqlText(cboVillage.SelectedValue) & "'"
                secondWhere = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & SqlText(cboVillage.SelectedValue) & "'"
            End If
        Else
            mWhere = ""
            secondWhere = ""
        End If

        ' optShow2 and optShow3 keep the EDC window and add the early or late first-visit test set
        ' by ANC1. If no option is checked, no EDC filter is applied.
        If optShow1.Checked Then
            mSQL = "AND  (EDC >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND EDC <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")   "

        ElseIf optShow2.Checked Then
            mSQL = " AND GA <= 12 AND FIRST_ANC = '1' AND EDC >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND EDC <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " "

        ElseIf optShow3.Checked Then
            mSQL = " AND GA > 12 AND FIRST_ANC = '1-2' AND EDC >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND EDC <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ""

        End If

        secondFilter = ""
        ' GROUP BY E.PID, E.GRAVIDA collapses the joined visit rows to one per pregnancy. HOUSE+0
        ' sorts house numbers numerically.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("E.PID,C.VILLANAME,HN,CID,PRENAME,NAME,LNAME,BIRTH,FIRST_ANC,E.GRAVIDA,C.HOUSE,C.VILLAGE", "m_prenatal E LEFT JOIN m_anc A ON(E.PID = A.PID AND E.GRAVIDA = A.GRAVIDA) JOIN m_person B ON(E.PID = B.PID) JOIN m_home C ON(B.HID = C.HID)", "WHERE (E.STATUS_AF = '1') " & Mm & mSQL & " AND DISCHARGE = '9'  " & mWhere & " AND IFNULL(FIRST_ANC,'') <> ''  GROUP BY E.PID,E.GRAVIDA ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else 'ไม่พบข้อมูล ใน Serialno ดังกล่าว
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills ListView2 and a 20-column report table; FIELD1 to FIELD10 are set per row.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim t As String() = Nothing

        Dim dtt As DataTable = New DataTable
        Dim drr As DataRow
        Dim dc As DataColumn

        dtt.Clear()

        Dim pName As String = ""
        dc = New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim dc2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim dc3 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim dc4 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim dc5 As DataColumn = New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim dc6 As DataColumn = New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim dc7 As DataColumn = New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim dc73 As DataColumn = New DataColumn("FIELD8", Type.GetType("System.String"))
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
        Dim dc20 As DataColumn = New DataColumn("FIELD20", Type.GetType("System.String"))

        dtt.Columns.Add(dc)
        dtt.Columns.Add(dc2)
        dtt.Columns.Add(dc3)
        dtt.Columns.Add(dc4)
        dtt.Columns.Add(dc5)
        dtt.Columns.Add(dc6)
        dtt.Columns.Add(dc7)
        dtt.Columns.Add(dc73)
        dtt.Columns.Add(dc9)
        dtt.Columns.Add(dc10)

        dtt.Columns.Add(dc11)
        dtt.Columns.Add(dc12)
        dtt.Columns.Add(dc13)
        dtt.Columns.Add(dc14)
        dtt.Columns.Add(dc15)

        dtt.Columns.Add(dc16)
        dtt.Columns.Add(dc17)
        dtt.Columns.Add(dc18)
        dtt.Columns.Add(dc19)
        dtt.Columns.Add(dc20)
        Dim vAddress As String = ""
        Dim vCID As String = ""
        Dim vAge As String = ""
        Dim vName As String = ""
        Dim vGA As String = ""
        Dim vPID As String = ""
        Try

            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1

                Dim o As DataRow = ds.Tables(0).Rows(i)
                ' dsRpt is emptied on each pass and receives dtt once after the loop, so it ends
                ' up holding only this run's table.
                dsRpt.Tables.Clear()
                drr = dtt.NewRow()

                Dim objListData As ListViewItem
                If Not IsDBNull(o.Item("PID")) Then
                    objListData = ListView2.Items.Add(o.Item("PID"))
                    vPID = ds.Tables(0).Rows(i).Item("PID")
                Else
                    objListData = ListView2.Items.Add("")
                End If

                If Not IsDBNull(o.Item("HN")) Then
                    objListData.SubItems.Add(o.Item("HN"))
                Else
                    objListData.SubItems.Add("-")
                End If

                If Not IsDBNull(o.Item("CID")) Then
                    ' A CID that fails to decode shows an error text and leaves the report CID
                    ' empty, and the row is still listed.
                    Try
                        objListData.SubItems.Add(ModEnCrypt.Decode(o.Item("CID")))
                        vCID = ModEnCrypt.Decode(o.Item("CID"))
                    Catch ex As Exception
                        objListData.SubItems.Add("ข้อมูลผิดพลาด")
                        vCID = ""
                    End Try

                Else
                    objListData.SubItems.Add("-")
                End If
                If Not IsDBNull(o.Item("PRENAME")) Then
                    pName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(o.Item("PRENAME"))
                End If
                Try
                    objListData.SubItems.Add(pName & ModEnCrypt.Decode(o.Item("NAME")) & " " & ModEnCrypt.Decode(o.Item("LNAME")))
                    vName = pName & ModEnCrypt.Decode(o.Item("NAME")) & " " & ModEnCrypt.Decode(o.Item("LNAME"))
                Catch ex As Exception
                    objListData.SubItems.Add("ข้อมูลผิดพลาด")
                    vName = ""
                End Try


                '***** วันเด่อนปีเกิด   ************************************
                If IsDBNull(o.Item("BIRTH")) Then
                    objListData.SubItems.Add("")
                Else
                    ' BIRTH is stored as yyyyMMdd; 543 is added to its year before parsing with
                    ' the current culture, as for the other stored dates.
                    Dim vBDate As String = (CDbl(o.Item("BIRTH").ToString.Substring(0, 4)) + 543) & o.Item("BIRTH").ToString.Substring(4, 4)
                    If ModEnCrypt.CheckDate(Date.ParseExact(vBDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then

                        Dim d As Date = Date.ParseExact(vBDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim years As Integer = 0
                        Dim Months As Integer = 0
                        Dim Days As Integer = 0
                        Dim myDate As String = Nothing
                        ' A birth date that is not in the past gets an error text instead of an
                        ' age.
                        If d < Date.Now Then
                            Dim ts As TimeSpan = Date.Now - d
                            ' Turns the elapsed ticks into a date counted from 1 January of year
                            ' 1, so subtracting 1 from year, month and day gives an approximate
                            ' age. For example, 400 days becomes 5 February of year 2, which reads
                            ' as 1 year, 1 month and 4 days.
                            Dim span As Date = New DateTime(ts.Ticks)
                            years = span.Year - 1
                            Months = span.Month - 1
                            Days = span.Day - 1

                            myDate = CStr(years) & " ปี " & CStr(Months) & " เดือน " & CStr(Days) & " วัน "
                            vAge = years.ToString
                        Else
                            myDate = "วันเดือนปีเกิดไม่ถูกต้อง"
                            vAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If


                        objListData.SubItems.Add(Date.ParseExact(vBDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        objListData.SubItems.Add(myDate)
                    Else
                        objListData.SubItems.Add("")
                        objListData.SubItems.Add("")
                    End If
                End If
                ' Village '00' has no number, so its name is shown instead of หมู่ with a number.
                If Not IsDBNull(o.Item("HOUSE")) Then
                    If o.Item("VILLAGE") = "00" Then
                        objListData.SubItems.Add(o.Item("HOUSE") & " " & o.Item("VILLANAME"))
                        vAddress = o.Item("HOUSE") & " หมู่ " & o.Item("VILLANAME")
                    Else
                        objListData.SubItems.Add(o.Item("HOUSE") & " หมู่ " & CInt(o.Item("VILLAGE")).ToString("0"))
                        vAddress = o.Item("HOUSE") & " หมู่ " & CInt(o.Item("VILLAGE")).ToString("0")
                    End If
                Else
                    objListData.SubItems.Add("ไม่บันทึก")
                    vAddress = ""
                End If


                If o.Item("GRAVIDA") <> "" Then
                    objListData.SubItems.Add(o.Item("GRAVIDA"))
                Else
                    objListData.SubItems.Add("")
                End If

                ' One extra query per listed row takes the smallest GA of the pregnancy, using +0
                ' so the minimum is numeric.
                Dim dsAnc1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("MIN(GA+0) AS GA", "m_anc", " WHERE PID = '" & SqlText(o.Item("PID")) & "' AND GRAVIDA = '" & SqlText(o.Item("GRAVIDA")) & "'")
                If dsAnc1.Tables(0).Rows.Count > 0 Then
                    objListData.SubItems.Add(dsAnc1.Tables(0).Rows(0).Item("GA"))
                    vGA = dsAnc1.Tables(0).Rows(0).Item("GA")
                Else
                    objListData.SubItems.Add("")
                    vGA = ""
                End If

                If objListData.Index Mod 2 = 0 Then
                    objListData.BackColor = Color.MintCream
                End If

                ' The report title in FIELD3 follows the same option buttons that chose the filter
                ' in ShowData2.
                drr.Item("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                drr.Item("FIELD2") = o.Item("HN")
                If optShow1.Checked Then
                    drr.Item("FIELD3") = "รายชื่อและข้อมูลหญิงตั้งครรภ์ที่ฝากครรภ์ครั้งแรก"
                ElseIf optShow2.Checked Then
                    drr.Item("FIELD3") = "รายชื่อและข้อมูลหญิงตั้งครรภ์ที่ฝากครรภ์ครั้งแรก อายุครรภ์น้อยกว่าหรือเท่ากับ 12 สัปดาห์"
                ElseIf optShow3.Checked Then
                    drr.Item("FIELD3") = "รายชื่อและข้อมูลหญิงตั้งครรภ์ที่ฝากครรภ์ครั้งแรก อายุครรภ์มากกว่า 12 สัปดาห์"

                End If


                drr.Item("FIELD4") = vName
                drr.Item("FIELD5") = vCID
                drr.Item("FIELD6") = o.Item("PID")
                drr.Item("FIELD7") = vAge
                drr.Item("FIELD8") = vAddress
                drr.Item("FIELD9") = o.Item("GRAVIDA")
                drr.Item("FIELD10") = vGA
                dtt.Rows.Add(drr)

            Next
            ListView2.EndUpdate()
            dsRpt.Tables.Add(dtt)

        Catch ex As Exception
            ' vPID names the last row that had a PID, to help find the record that failed.
            MessageBox.Show(ex.Message & "-" & vPID, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the selected row's PID, name and gravida into the shared variables before opening
    ''' frmANCShow modally. If several rows are selected, the last one wins.
    ''' </summary>
    Private Sub ListView2_DoubleClick(sender As System.Object, e As System.EventArgs) Handles ListView2.DoubleClick
        For i = 0 To ListView2.SelectedItems.Count - 1
            Dim objListItem As ListViewItem = ListView2.SelectedItems(i)
            sGRAVIDA = objListItem.SubItems(7).Text
            pPID = objListItem.SubItems(0).Text
            sName = objListItem.SubItems(3).Text
        Next
        If pPID <> "" Then
            Dim frmANCShow As New frmANCShow
            frmANCShow.ShowDialog()
        End If
        ' Cleared after the dialog closes, so later opens depend only on a fresh selection.
        pPID = ""
    End Sub

    ''' <summary>
    ''' The data source name DataSet20F must match the dataset name inside the .rdlc file, or
    ''' ReportViewer cannot bind the table.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim frmReportView As New frmReportView
        Dim paramRateId As New ReportParameter("RateId")
        frmReportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptANC_First.rdlc"
        frmReportView.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt2.Tables(0)
        frmReportView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When strForTest is "1", the viewer is prepared but never shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If
        frmReportView.ShowDialog()
    End Sub

    ''' <summary>
    ''' Uses the same data source name as the summary report, bound to the per-person table in
    ''' dsRpt.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim frmReportView As New frmReportView
        Dim paramRateId As New ReportParameter("RateId")
        frmReportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptANC_FirstName.rdlc"
        frmReportView.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        frmReportView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If
        frmReportView.ShowDialog()
    End Sub

End Class
