' Windows form that rebuilds the per-person vaccination table r_epi_3 for children picked by an
' age rule over a chosen date range, then shows a village coverage summary and a per-person list,
' each printable through ReportViewer. EPI1 must run first: it empties and refills r_epi_3, sets
' each person's STATUS, and stamps l_reports row 12. ShowData and ShowData2 inner-join m_person to
' that table, so they show only what the last EPI1 wrote. The date pickers feed tmpDate1 and
' tmpDate2, which all three queries paste into the same age predicate. DisplayData and
' DisplayData2 fill the list views and also build the DataTables in dsRpt2 and dsRpt that the
' print buttons pass to the reports.
Imports Microsoft.Reporting.WinForms
Imports System.Globalization

Public Class frmEpiCover612Yrs
    Dim ds As DataSet
    ''' <summary>
    ''' Holds the single table built by DisplayData2 for the person report; cmdPrintReport2_Click
    ''' reads Tables(0), and that button is enabled only when ShowData2 finds rows.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the village-summary table built by DisplayData; cmdPrintReport1_Click reads its
    ''' Tables(0).
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' One ReportDataSource shared by both print buttons; it is declared As Object, so Name and
    ''' value are set late-bound, and each click overwrites both before adding it to a new viewer.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource
    Dim tmpUpdate As String = ""
    ''' <summary>
    ''' Start and end of the range as eight-digit yyyyMMdd strings with the picker year lowered by
    ''' 543; EPI1, ShowData and ShowData2 paste them unquoted into SQL, so ShowData relies on the
    ''' values left by Load or by the last EPI1.
    ''' </summary>
    Dim tmpDate2 As String = ""
    Dim tmpDate1 As String = ""

    Private Sub frmEpiCover612Yrs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The print and GIS buttons stay off until a query has produced rows for them.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        cmdGIS.Enabled = False

        ' Combo rows are numbered villages keyed by TAMBOL_ID+VILLAGE, plus village '00' rows
        ' keyed by TAMBOL_ID+VILLANAME, so ShowData2 has to tell which kind of key is selected.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        ' The combo is bound only when rows come back; SelectedIndex 0 preselects the first
        ' village in TAMBOL_ID, VILLAGE order.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        With ListView1
            ' The first two columns have width 0, so the tambon and village codes travel with each
            ' item without being seen.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("ได้รับครอบคลุม", 100, HorizontalAlignment.Right)
            .Columns.Add("ยังไม่ครอบคลุม", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' Column order matches the order in which DisplayData2 adds subitems: identifiers,
            ' name, birth date, age, address, then the eight vaccine dates.
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("BCGs", 100, HorizontalAlignment.Center)
            .Columns.Add("dTs1", 100, HorizontalAlignment.Center)
            .Columns.Add("dTs2", 100, HorizontalAlignment.Center)
            .Columns.Add("dTs3", 100, HorizontalAlignment.Center)
            .Columns.Add("MMRs", 100, HorizontalAlignment.Center)
            .Columns.Add("OPVs1", 100, HorizontalAlignment.Center)
            .Columns.Add("OPVs2", 100, HorizontalAlignment.Center)
            .Columns.Add("OPVs3", 100, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' AutoDate sets the pickers first and the range strings come from them. If a picker
        ' formats as 25661001, the result is 2566-543 = 2023 joined to 1001, giving 20231001; the
        ' subtraction binds before the &.
        Call AutoDate()
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
    End Sub

    ''' <summary>
    ''' Sets the pickers to the 1 October to 30 September span that holds the server date. Example:
    ''' a MySQL_Sysdate starting 256703 has month 3 &lt; 10, so the range is 01/10/2566 to
    ''' 30/09/2567; month 11 would give 01/10/2567 to 30/09/2568.
    ''' </summary>
    Private Sub AutoDate()
        Dim y As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)
        Dim m As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 2)

        If CInt(m) < 10 Then
            'ถ้าเดือนปัจจุบัน น้อยกว่า 10 ให้ ปี ลบ 1 สำหรับ วัน1
            DateTimePicker1.Value = "01/10/" & y - 1
            DateTimePicker2.Value = "30/09/" & y
        Else
            DateTimePicker1.Value = "01/10/" & y
            DateTimePicker2.Value = "30/09/" & y + 1
        End If
    End Sub

    ''' <summary>
    ''' Shows in the title the stamp EPI1 writes to l_reports row 12, undoing EPI1's -543 with +543
    ''' before parsing. Example: D_UPDATE 20240115093000 becomes 2567 joined to 0115093000 and is
    ''' parsed as yyyyMMddHHmmss. ListView2_DoubleClick calls it after rebuilding r_epi_3.
    ''' </summary>
    Private Sub ShowUpdate()
        Text = "รายงานแสดงความครอบคลุมการได้รับวัคซีนของเด็กอายุ 6 - 12 ปี"
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '12' ")
        If ds.Tables(0).Rows.Count > 0 Then
            ' IFNULL in the query turns a missing stamp into '', which chooses the
            ' not-yet-processed title; DATE_START and DATE_END are read only when a stamp exists.
            If ds.Tables(0).Rows(0)("D_UPDATE") <> "" Then
                Dim s As String = ds.Tables(0).Rows(0)("D_UPDATE")
                Text &= " (ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact(((s.ToString.Substring(0, 4) + 543) & s.ToString.Substring(4, 10)), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
                tmpUpdate = Date.ParseExact(((s.ToString.Substring(0, 4) + 543) & s.ToString.Substring(4, 10)), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")

                Label4.Text = Date.ParseExact(((ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4)), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Label5.Text = Date.ParseExact(((ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(4, 4)), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                ' Moves the start picker to the stored start date; the end picker is left as it
                ' is.
                DateTimePicker1.Value = (Date.ParseExact(((ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4)), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy"))
            Else
                Text &= " (ยังไม่มีการประมวลผลข้อมูล)"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Village summary: counts the people per village in r_epi_3 (TAGET1) and sums STATUS (EPI1).
    ''' STATUS holds '0' or '1', so the sum is the number of people with all eight vaccine dates.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        Dim con As String = ""
        ListView2.Items.Clear()
        ' Age predicate: completed years at tmpDate2 must be at least 12 and at tmpDate1 at most
        ' 12. The '00-%m-%d' comparison is 1 when the birthday is still ahead in that year.
        ' Example: birth 2011-05-10, range 20231001 to 20240930: 2024-2011-0 = 13 >= 12 and
        ' 2023-2011-0 = 12 <= 12, so the child is included.
        con &= " AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 12 AND  (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 12)"

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON,BIRTH,COUNT(A.PID) AS TAGET1,SUM(B.STATUS)  AS EPI1", "m_person A JOIN r_epi_3 B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", "WHERE (A.STATUS_AF <> '8') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') " & con & "  GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")
        ' DisplayData runs only when rows exist, so with an empty result Chart2 keeps its earlier
        ' points while the table is cleared.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Writes one ListView1 item and one report row per village, then a total row and two chart
    ''' points. The rows go into a new table that becomes dsRpt2's content. An exception stops the
    ''' loop and shows Error002, leaving the items added so far.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        ' This method displays the results of the query.  
        Dim row As DataRow
        Dim lvItem As ListViewItem

        Dim x1 As Integer = 0
        Dim x2 As Integer = 0
        Dim x3 As Integer = 0
        Dim tmpV As String = ""

        Dim dt As New DataTable
        dt.Clear()

        Dim Col1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim Col2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim Col3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim Col4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        ' This column is named FEILD5 and the row assignment below uses that same name; indexing a
        ' DataRow by a name the table lacks throws, so both must change together.
        Dim Col5 As New DataColumn("FEILD5", Type.GetType("System.String"))
        Dim Col6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim Col7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim Col8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim Col9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim Col10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        dt.Columns.Add(Col1)
        dt.Columns.Add(Col2)
        dt.Columns.Add(Col3)
        dt.Columns.Add(Col4)
        dt.Columns.Add(Col5)
        dt.Columns.Add(Col6)
        dt.Columns.Add(Col7)
        dt.Columns.Add(Col8)
        dt.Columns.Add(Col9)
        dt.Columns.Add(Col10)

        Try
            ListView1.Items.Clear()
            Chart2.Series("Series1").Points.Clear()
            For n1 = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(n1)

                ' Clearing dsRpt2 on each pass leaves it empty until the finished table is added
                ' after the loop.
                dsRpt2.Tables.Clear()
                Dim myRow As DataRow = dt.NewRow

                lvItem = ListView1.Items.Add(row("TAMBON"))
                lvItem.SubItems.Add(row("VILLAGE"))
                ' TAMBON '000000' is shown as outside the area; village '00' shows the tambon name
                ' plus VILLANAME; other villages show the number without leading zeros, for
                ' example CInt("03").ToString("0") gives 3.
                If row("TAMBON") <> "000000" Then
                    If row("VILLAGE") = "00" Then
                        tmpV = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(row("TAMBON")) & " " & row("VILLANAME")
                        lvItem.SubItems.Add(tmpV)
                    Else
                        tmpV = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(row("TAMBON")) & " หมู่ " & CInt(row("VILLAGE")).ToString("0")
                        lvItem.SubItems.Add(tmpV)
                    End If
                Else
                    tmpV = "นอกเขตฯ"
                    lvItem.SubItems.Add(tmpV)
                End If
                ' Target, covered, not covered and percent. Example: TAGET1 60 and EPI1 45 give 15
                ' not covered and 45*100/60 = 75.00. Each group comes from inner-joined rows with
                ' a PID, so TAGET1 is at least 1.
                lvItem.SubItems.Add(CInt(row("TAGET1")).ToString("#,##0"))
                lvItem.SubItems.Add(CInt(row("EPI1")).ToString("#,##0"))
                lvItem.SubItems.Add(CInt(row("TAGET1") - row("EPI1")).ToString("#,##0"))
                lvItem.SubItems.Add(CDbl(row("EPI1") * 100 / row("TAGET1")).ToString("#0.00"))
                ' Items at index 0, 2, 4 and so on get the stripe, which is the first, third and
                ' fifth rows.
                If (lvItem.Index Mod 2 = 0) Then
                    'ใส่สีแบ็คกร้าวนด์ ให้แถวคู่ (เริ่มนับแถวแรก)
                    lvItem.BackColor = Color.MintCream
                End If

                ' Running totals for the summary row; x3 always equals x1 - x2.
                x1 += CInt(row("TAGET1"))
                x2 += CInt(row("EPI1"))
                x3 += CInt(row("TAGET1") - row("EPI1"))

                ' Every report row repeats the same headers: the unit name with the abbreviation
                ' expanded and the Label4/Label5 range. cmdProcess_Click therefore sets those
                ' labels before ShowData runs.
                myRow("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                myRow("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                myRow("FIELD3") = tmpV
                myRow("FIELD4") = "แสดงความครอบคลุมการได้รับวัคซีนในเด็กอายุ 6 - 12 ปี"
                myRow("FEILD5") = row("TAGET1")
                myRow("FIELD6") = row("EPI1")
                myRow("FIELD7") = CInt(row("TAGET1")) - CInt(row("EPI1"))
                myRow("FIELD8") = CDbl(row("EPI1") * 100 / row("TAGET1")).ToString("#0.00")

                dt.Rows.Add(myRow)
            Next

            dsRpt2.Tables.Add(dt)
            lvItem = ListView1.Items.Add("")
            lvItem.SubItems.Add("")
            lvItem.SubItems.Add("รวม")
            lvItem.SubItems.Add(x1.ToString("#,##0"))
            lvItem.SubItems.Add(x2.ToString("#,##0"))
            lvItem.SubItems.Add(x3.ToString("#,##0"))
            ' The total percentage uses the sums, not an average of row percentages: rows 45/60
            ' and 10/40 give 55*100/100 = 55.00. x1 is positive because at least one row was
            ' added.
            lvItem.SubItems.Add((CDbl(x2 * 100 / x1)).ToString("#0.00"))
            ' Series1 gets two points, covered and not covered, after being cleared at the start
            ' of this method.
            Chart2.Series("Series1").Points.AddXY("ครอบคลุม", x2)
            Chart2.Series("Series1").Points.AddXY("ไม่ครอบคลุม", x3)
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds r_epi_3 for the picker range, sets the range labels that DisplayData copies into
    ''' the report headers, then refreshes the summary. The person list is not refreshed here, so
    ''' GIS stays off until ShowData2 runs again.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        Call EPI1()

        Label4.Text = DateTimePicker1.Value.ToString("d MMMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMMM yyyy")

        Call ShowData()
        cmdGIS.Enabled = False
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds r_epi_3: empties it, recomputes tmpDate1 and tmpDate2 from the pickers, and inserts
    ''' one row per qualifying person holding the latest service date for each of eight VACCINETYPE
    ''' codes. The pivot uses MAX(CASE ...) per code, and IFNULL turns a missing code into ''. m_epi
    ''' is left-joined, so a person with no vaccination record still gets a row with every date
    ''' empty.
    ''' </summary>
    Private Sub EPI1()
        Dim ds As New DataSet
        Dim s1 As String
        Dim hc As String
        Dim pid As String
        Dim BCG1 As String
        Dim DPT1 As String
        Dim DPT2 As String
        Dim DPT3 As String
        Dim dupdate As String
        Dim MMR1 As String
        Dim OPV1 As String
        Dim OPV2 As String
        Dim OPV3 As String

        ' Runs before the select, which uses D.PID IS NULL to skip persons already present in
        ' r_epi_3.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("r_epi_3")

        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        ' Grouping is by PID alone, so each person gives one row; D_UPDATE is the latest m_epi
        ' stamp, or '0' when the person has none. The person filters and the age predicate match
        ' ShowData and ShowData2.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,A.PID,IFNULL(MAX(CASE WHEN VACCINETYPE = '011' THEN DATE_SERV END),'') AS BCGs,IFNULL(MAX(CASE WHEN VACCINETYPE = '021' THEN DATE_SERV END),'') AS dTs1,IFNULL(MAX(CASE WHEN VACCINETYPE = '022' THEN DATE_SERV END),'') AS dTs2,IFNULL(MAX(CASE WHEN VACCINETYPE = '023' THEN DATE_SERV END),'') AS dTs3,IFNULL(MAX(CASE WHEN VACCINETYPE = '072' THEN DATE_SERV END),'') AS MMRs,IFNULL(MAX(CASE WHEN VACCINETYPE = '085' THEN DATE_SERV END),'') AS OPVs1,IFNULL(MAX(CASE WHEN VACCINETYPE = '086' THEN DATE_SERV END),'') AS OPVs2,IFNULL(MAX(CASE WHEN VACCINETYPE = '087' THEN DATE_SERV END),'') AS OPVs3,MAX(IFNULL(B.D_UPDATE,'0')) D_UPDATE", " m_person A LEFT JOIN m_epi B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) LEFT JOIN r_epi_3 D ON(A.PID = D.PID)", " WHERE D.PID IS NULL AND (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 12 AND  (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 12)  GROUP BY PID ORDER BY PID ")

        If ds.Tables(0).Rows.Count > 0 Then
            For i = 0 To ds.Tables(0).Rows.Count - 1
                hc = ds.Tables(0).Rows(i)("HOSPCODE")
                pid = ds.Tables(0).Rows(i)("PID")
                BCG1 = ds.Tables(0).Rows(i)("BCGs")
                DPT1 = ds.Tables(0).Rows(i)("dTs1")
                DPT2 = ds.Tables(0).Rows(i)("dTs2")
                DPT3 = ds.Tables(0).Rows(i)("dTs3")
                MMR1 = ds.Tables(0).Rows(i)("MMRs")
                OPV1 = ds.Tables(0).Rows(i)("OPVs1")
                OPV2 = ds.Tables(0).Rows(i)("OPVs2")
                OPV3 = ds.Tables(0).Rows(i)("OPVs3")
                dupdate = ds.Tables(0).Rows(i)("D_UPDATE")

                ' Each value goes through SqlText, so quotes in data are escaped and every column,
                ' empty dates included, is sent as a quoted string.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("r_epi_3 (HCODE,PID,BCGs,dTs1,dTs2,dTs3,MMRs,OPVs1,OPVs2,OPVs3,D_UPDATE)", SqlText(hc) & "," & SqlText(pid) & "," & SqlText(BCG1) & "," & SqlText(DPT1) & "," & SqlText(DPT2) & "," & SqlText(DPT3) & "," & SqlText(MMR1) & "," & SqlText(OPV1) & "," & SqlText(OPV2) & "," & SqlText(OPV3) & "," & SqlText(dupdate))
            Next
        End If

        ' After these two updates each inserted row holds '0' or '1', with '1' only when all eight
        ' dates are non-empty; ShowData sums this value and ShowData2 filters on it.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_epi_3", "STATUS = '0'", " IFNULL(STATUS,'') = ''")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_epi_3", "STATUS = '1'", " BCGs <> '' AND dTs1 <> '' AND dTs2 <> '' AND dTs3 <> '' AND MMRs <> '' AND OPVs1 <> ''  AND OPVs2 <> ''  AND OPVs3 <> ''  ")

        ' Server time string: the year lowered by 543, followed by the next ten characters
        ' (MMddHHmmss). Example: 25670115093000 becomes 2024 joined to 0115093000, the 14-digit
        ' stamp ShowUpdate reverses.
        s1 = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' Records the stamp, the user and the range in l_reports row 12, with both dates shifted
        ' the same way as tmpDate1 and tmpDate2.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_reports", "D_UPDATE = '" & s1 & "',USER_REC = " & SqlText(vUSERID) & ",DATE_END = '" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)) & "',DATE_START = '" & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)) & "'", "ROWID = '12'")
    End Sub

    ''' <summary>
    ''' Builds a quoted MySQL string literal: Nothing becomes '', and MySqlHelper.EscapeString
    ''' backslash-escapes quotes and backslashes, so ab'c is sent as 'ab\'c'.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return "'" & Global.MySql.Data.MySqlClient.MySqlHelper.EscapeString(If(value, "")) & "'"
    End Function

    Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
        Call ShowData2()
    End Sub

    ''' <summary>
    ''' Person list: filters r_epi_3 joined to m_person and m_home by the optional village, the
    ''' chosen status option and the age predicate, then passes the rows to DisplayData2. Rows are
    ''' ordered by village, by house as a number (HOUSE+0), then by name.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor

        ' Recomputed from the pickers here as well, so the age filter follows the pickers as they
        ' currently stand.
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        Dim ds As DataSet
        Dim D1 As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim str As String = ""
        Dim str1 As String = ""
        Dim orderby As String = ""
        Dim orderby1 As String = ""

        If chkVill.Checked Then
            ' The combo key is tambon plus village number or tambon plus village name, as built by
            ' the Load query. Values longer than four characters are matched against VILLANAME,
            ' all others against VILLAGE.
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                str = " AND CONCAT(C.TAMBON,C.VILLANAME) = " & SqlText(cboVillage.SelectedValue.ToString)
                str1 = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = " & SqlText(cboVillage.SelectedValue.ToString)
            Else
                str = " AND CONCAT(C.TAMBON,C.VILLAGE) = " & SqlText(cboVillage.SelectedValue.ToString)
                str1 = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = " & SqlText(cboVillage.SelectedValue.ToString)
            End If
        End If

        ' The options are all people, only STATUS '1' (all eight dates present) and only STATUS
        ' '0'; when none is checked, no status filter is added.
        If optShow1.Checked Then
            orderby = " "
        ElseIf optShow2.Checked Then
            orderby = " AND B.STATUS = '1'"
        ElseIf optShow3.Checked Then
            orderby = " AND B.STATUS = '0'"
        End If

        Dim OrderSort As String = ""
        OrderSort &= " AND ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 12 AND  (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 12) "

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,HN,CID,PRENAME,NAME,LNAME,BIRTH,BCGs,dTs1,dTs2,dTs3,MMRs,OPVs1,OPVs2,OPVs3,TYPEAREA,B.STATUS,C.HOUSE,C.VILLAGE,C.VILLANAME", "m_person A JOIN r_epi_3 B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID)", "WHERE (A.STATUS_AF <> '8') " & orderby1 & " AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5')   " & str & orderby & OrderSort & "   GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

        ' The count label, the print button and the GIS button all follow the row count.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
            cmdGIS.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
            cmdGIS.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills ListView2 with one item per person and builds a string table for the person report,
    ''' which becomes dsRpt's content. BeginUpdate and EndUpdate bracket the loop so the list is not
    ''' redrawn for each item. An exception shows Error002 and ends the loop.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        ' This method displays the results of the query.  
        Dim row As DataRow
        Dim lvItem As ListViewItem
        Dim vTEL As String = ""

        Dim dt As New DataTable
        dt.Clear()

        Dim Col1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim Col2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim Col3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim Col4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim Col5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim Col6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim Col7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim Col8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim Col9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim Col10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim Col11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim Col12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim Col13 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim Col14 As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim Col15 As New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim Col16 As New DataColumn("FIELD16", Type.GetType("System.String"))
        Dim Col17 As New DataColumn("FIELD17", Type.GetType("System.String"))
        Dim Col18 As New DataColumn("FIELD18", Type.GetType("System.String"))
        Dim Col19 As New DataColumn("FIELD19", Type.GetType("System.String"))
        Dim Col20 As New DataColumn("FIELD20", Type.GetType("System.String"))
        dt.Columns.Add(Col1)
        dt.Columns.Add(Col2)
        dt.Columns.Add(Col3)
        dt.Columns.Add(Col4)
        dt.Columns.Add(Col5)
        dt.Columns.Add(Col6)
        dt.Columns.Add(Col7)
        dt.Columns.Add(Col8)
        dt.Columns.Add(Col9)
        dt.Columns.Add(Col10)
        dt.Columns.Add(Col11)
        dt.Columns.Add(Col12)
        dt.Columns.Add(Col13)
        dt.Columns.Add(Col14)
        dt.Columns.Add(Col15)
        dt.Columns.Add(Col16)
        dt.Columns.Add(Col17)
        dt.Columns.Add(Col18)
        dt.Columns.Add(Col19)
        dt.Columns.Add(Col20)
        ' as1 to as16 carry each person's display text into report fields FIELD4 to FIELD16.
        Dim as1 As String = ""
        Dim as2 As String = ""
        Dim as3 As String = ""
        Dim as5 As String = ""
        Dim as7 As String = ""
        Dim as9 As String = ""
        Dim as10 As String = ""
        Dim as11 As String = ""
        Dim as12 As String = ""
        Dim as13 As String = ""
        Dim as14 As String = ""
        Dim as15 As String = ""
        Dim as16 As String = ""

        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For n1 = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(n1)

                dsRpt.Tables.Clear()

                Dim myRow As DataRow = dt.NewRow
                If Not IsDBNull(row("PID")) Then
                    lvItem = ListView2.Items.Add(row("PID"))
                Else
                    lvItem = ListView2.Items.Add("")
                End If

                If Not IsDBNull(row("HN")) Then
                    lvItem.SubItems.Add(row("HN"))
                Else
                    lvItem.SubItems.Add("-")
                End If

                ' CID, NAME and LNAME pass through Decode; a failure puts an error marker in the
                ' list and an empty report value, and the loop goes on.
                If Not IsDBNull(row("CID")) Then
                    Try
                        lvItem.SubItems.Add(Decode(row("CID")))
                        as2 = Decode(row("CID"))
                    Catch xErr1 As Exception
                        lvItem.SubItems.Add("ข้อมูลผิดพลาด")
                        as2 = ""
                    End Try
                Else
                    lvItem.SubItems.Add("-")
                End If

                ' The PRENAME code is turned into its title text, which is prefixed directly to
                ' the decoded first name.
                If Not IsDBNull(row("PRENAME")) Then
                    vTEL = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(row("PRENAME"))
                End If
                Try
                    lvItem.SubItems.Add(vTEL & Decode(row("NAME")) & " " & Decode(row("LNAME")))
                    as1 = vTEL & Decode(row("NAME")) & " " & Decode(row("LNAME"))
                Catch xErr1 As Exception
                    lvItem.SubItems.Add("ข้อมูลผิดพลาด")
                    as1 = ""
                End Try

                If IsDBNull(row("BIRTH")) Then
                    lvItem.SubItems.Add("")
                Else
                    ' BIRTH is yyyyMMdd with the year lowered; adding 543 reverses this before
                    ' parsing, e.g. 20110510 becomes 2554 joined to 0510, giving 25540510.
                    Dim aaa As String = row("BIRTH").ToString.Substring(0, 4) + 543 & row("BIRTH").ToString.Substring(4, 4)
                    Dim sD2 As Date = Date.ParseExact(aaa, "yyyyMMdd", CultureInfo.CurrentCulture)
                    ' CheckDate validates the dd/MM/yyyy text; when it rejects the date, the birth
                    ' and age cells stay blank.
                    Dim vCheck2 As Boolean = CheckDate(sD2.ToString("dd/MM/yyyy"))
                    If vCheck2 Then
                        Dim myDate2 As Date = Date.ParseExact(aaa, "yyyyMMdd", CultureInfo.CurrentCulture)
                        Dim Age1 As Integer = 0
                        Dim Age2 As Integer = 0
                        Dim Age3 As Integer = 0
                        Dim tmpAge As String = Nothing

                        If (myDate2 < Date.Now) Then
                            ' The age is read from a DateTime built from the elapsed ticks, which
                            ' counts from 1 January of year 1, hence the -1 on each part. Example:
                            ' 366 days elapsed gives 0002-01-02, that is 1 year, 0 months, 1 day.
                            Dim TimeBetween As TimeSpan = (Date.Now - myDate2)
                            Dim Age As DateTime = New DateTime(TimeBetween.Ticks)

                            Age1 = Age.Year - 1
                            Age2 = Age.Month - 1
                            Age3 = Age.Day - 1
                            tmpAge = Age1.ToString & " ปี " & Age2.ToString & " เดือน " & Age3.ToString & " วัน "
                            ' The report gets only the whole years; the list shows years, months
                            ' and days.
                            as3 = Age1.ToString
                        Else
                            tmpAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                            as3 = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        lvItem.SubItems.Add(Date.ParseExact(aaa, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        as12 = Date.ParseExact(aaa, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                        lvItem.SubItems.Add(tmpAge)
                    Else
                        lvItem.SubItems.Add("")
                        lvItem.SubItems.Add("")
                    End If
                End If

                If Not IsDBNull(row("HOUSE")) Then
                    ' Village '00' shows the house number with VILLANAME; other villages show the
                    ' house number with the village number stripped of leading zeros.
                    If row("VILLAGE") = "00" Then
                        lvItem.SubItems.Add(row("HOUSE") & " " & row("VILLANAME"))
                        as5 = row("HOUSE") & " หมู่ " & row("VILLANAME")
                    Else
                        lvItem.SubItems.Add(row("HOUSE") & " หมู่ " & CInt(row("VILLAGE")).ToString("0"))
                        as5 = row("HOUSE") & " หมู่ " & CInt(row("VILLAGE")).ToString("0")
                    End If
                Else
                    lvItem.SubItems.Add("ไม่บันทึก")
                    as5 = ""
                End If

                ' Each vaccine date is '' when absent, because EPI1 stores the IFNULL results;
                ' otherwise it is yyyyMMdd, shifted by +543 like BIRTH and shown as d MMM yy.
                If row("BCGs") <> "" Then
                    Dim myDate As Date = Date.ParseExact(row("BCGs").ToString.Substring(0, 4) + 543 & row("BCGs").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)
                    as7 = myDate.ToString("d MMM yy")
                    lvItem.SubItems.Add(as7)
                Else
                    lvItem.SubItems.Add("")
                    as7 = ""
                End If

                If row("dTs1") <> "" Then
                    Dim myDate As Date = Date.ParseExact(row("dTs1").ToString.Substring(0, 4) + 543 & row("dTs1").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)
                    as9 = myDate.ToString("d MMM yy")
                    lvItem.SubItems.Add(as9)
                Else
                    lvItem.SubItems.Add("")
                    as9 = ""
                End If

                If row("dTs2") <> "" Then
                    Dim myDate As Date = Date.ParseExact(row("dTs2").ToString.Substring(0, 4) + 543 & row("dTs2").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)
                    as10 = myDate.ToString("d MMM yy")
                    lvItem.SubItems.Add(as10)
                Else
                    lvItem.SubItems.Add("")
                    as10 = ""
                End If

                If row("dTs3") <> "" Then
                    Dim myDate As Date = Date.ParseExact(row("dTs3").ToString.Substring(0, 4) + 543 & row("dTs3").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)
                    as11 = myDate.ToString("d MMM yy")
                    lvItem.SubItems.Add(as11)
                Else
                    lvItem.SubItems.Add("")
                    as11 = ""
                End If

                If row("MMRs") <> "" Then
                    Dim myDate As Date = Date.ParseExact(row("MMRs").ToString.Substring(0, 4) + 543 & row("MMRs").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)
                    as13 = myDate.ToString("d MMM yy")
                    lvItem.SubItems.Add(as13)
                Else
                    lvItem.SubItems.Add("")
                    as13 = ""
                End If

                If row("OPVs1") <> "" Then
                    Dim myDate As Date = Date.ParseExact(row("OPVs1").ToString.Substring(0, 4) + 543 & row("OPVs1").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)
                    as14 = myDate.ToString("d MMM yy")
                    lvItem.SubItems.Add(as14)
                Else
                    lvItem.SubItems.Add("")
                    as14 = ""
                End If

                If row("OPVs2") <> "" Then
                    Dim myDate As Date = Date.ParseExact(row("OPVs2").ToString.Substring(0, 4) + 543 & row("OPVs2").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)
                    as15 = myDate.ToString("d MMM yy")
                    lvItem.SubItems.Add(as15)
                Else
                    lvItem.SubItems.Add("")
                    as15 = ""
                End If

                If row("OPVs3") <> "" Then
                    Dim myDate As Date = Date.ParseExact(row("OPVs3").ToString.Substring(0, 4) + 543 & row("OPVs3").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)
                    as16 = myDate.ToString("d MMM yy")
                    lvItem.SubItems.Add(as16)
                Else
                    lvItem.SubItems.Add("")
                    as16 = ""
                End If

                ' The stripe is set first and the status colours after it, so STATUS '0' (pink) or
                ' '1' (green) overrides it; EPI1 gives every row it inserts one of these two
                ' values.
                If (lvItem.Index Mod 2 = 0) Then
                    'ใส่สีแบ็คกร้าวนด์ ให้แถวคู่ (เริ่มนับแถวแรก)
                    lvItem.BackColor = Color.MintCream
                End If

                If row("STATUS") = "0" Then
                    'สถานะไม่ครบแล้ว
                    lvItem.BackColor = Color.LightPink
                End If
                If row("STATUS") = "1" Then
                    'สถานะครบแล้ว
                    lvItem.BackColor = Color.GreenYellow
                End If

                ' The report header holds the unit name, a line break and the processed range from
                ' Label4 and Label5.
                myRow("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                myRow("FIELD2") = as12
                myRow("FIELD3") = "รายชื่อและข้อมูลการได้รับวัคซีนในเด็กอายุ 6 - 12 ปี"
                myRow("FIELD4") = as1
                myRow("FIELD5") = as2
                myRow("FIELD6") = row("PID")
                myRow("FIELD7") = as3
                myRow("FIELD8") = as5
                myRow("FIELD9") = as7
                myRow("FIELD10") = as9
                myRow("FIELD11") = as10
                myRow("FIELD12") = as11
                myRow("FIELD13") = as13
                myRow("FIELD14") = as14
                myRow("FIELD15") = as15
                myRow("FIELD16") = as16
                dt.Rows.Add(myRow)
            Next
            ListView2.EndUpdate()
            ' The finished table becomes dsRpt's only table, which cmdPrintReport2_Click reads.
            dsRpt.Tables.Add(dt)
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each status option runs the query again at once, using the current village filter and
    ''' pickers.
    ''' </summary>
    Private Sub optShow1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShow1.Click
        Call ShowData2()
    End Sub

    Private Sub optShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShow2.Click
        Call ShowData2()
    End Sub

    Private Sub optShow3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShow3.Click
        Call ShowData2()
    End Sub

    ''' <summary>
    ''' Puts the PID of the selected item (the last one when several are selected) in the shared
    ''' pPID for frmEPIedit, then clears it after the dialog closes. The full rebuild below runs
    ''' even when nothing was selected.
    ''' </summary>
    Private Sub ListView2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.DoubleClick
        For i = 0 To ListView2.SelectedItems.Count - 1
            pPID = ListView2.SelectedItems(i).SubItems(0).Text
        Next
        If pPID <> "" Then
            Dim frm As New frmEPIedit
            frm.ShowDialog()
        End If
        pPID = ""
        Cursor.Current = Cursors.WaitCursor
        ' EPI1 runs before ShowUpdate, which reads the stamp it writes, and before ShowData and
        ' ShowData2, which read r_epi_3.
        Call EPI1()
        Call ShowUpdate()
        Call ShowData()
        Call ShowData2()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Loads rptEPI_3_name.rdlc from the Reports folder under the startup path; the data source
    ''' name DataSet20F has to equal the dataset name inside that report for ReportViewer to bind
    ''' the table.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim frm As New frmReportView
        Dim param As ReportParameter
        param = New ReportParameter("RateId")

        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptEPI_3_name.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the viewer is prepared but never shown.
        If ClsLicense.strForTest = "1" Then
            'เพื่อการทดสอบระบบเท่านั้น
        Else
            frm.ShowDialog()
        End If
    End Sub

    Private Sub cmdGIS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGIS.Click
        ' eEPI_TYPE is set to "3" before frmEPI_GIS is created and shown modally.
        eEPI_TYPE = "3"

        Dim frm As New frmEPI_GIS
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same steps as cmdPrintReport2_Click, but with rptEPI_1.rdlc, the data source DataSet10F and
    ''' the village summary held in dsRpt2.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim frm As New frmReportView
        Dim param As ReportParameter
        param = New ReportParameter("RateId")

        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptEPI_1.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
            'เพื่อการทดสอบระบบเท่านั้น
        Else
            frm.ShowDialog()
        End If
    End Sub

End Class
