' Builds a two-part coverage report for people with antenatal (m_anc) visits at this service unit,
' where ANCPLACE equals vHcode, within the date range set by the two pickers. cmdProcess runs
' ShowData, which queries per-village counts and passes them to DisplayData. DisplayData fills
' ListView1 and the pie chart and builds the table that cmdPrintReport1 prints. cmdShow2 runs
' ShowData2, which lists individual people and passes them to DisplayData2; that fills ListView2
' and the table that cmdPrintReport2 prints. A person counts as having received the supplement
' when they have a drug row with ANTIBIOTIC code '6' inside the range; the report captions call
' this an iodine supplement.
Imports FenvaTro.ClsBusiness
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Reporting.WinForms


Public Class frmANC_Iodine

    Dim tmpAge1 As String = ""
    Dim tmpAge2 As String = ""
    ''' <summary>
    ''' Only ShowData2 assigns this form-level DataSet, because it declares no local of its own; the
    ''' Load handler and ShowData each use a local ds instead.
    ''' </summary>
    Dim ds As DataSet

    ''' <summary>
    ''' Holds the per-person table built by DisplayData2 and read by cmdPrintReport2. That button is
    ''' enabled only after ShowData2 finds rows, so the table exists before it is printed.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the per-village table built by DisplayData and read by cmdPrintReport1, with the same
    ''' enable-after-data rule as dsRpt.
    ''' </summary>
    Dim dsRpt2 As New DataSet

    ''' <summary>
    ''' Declared without a type, so it is late-bound. Both print handlers reuse this single
    ''' ReportDataSource instance and reset its Name and Value each time.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource
    Dim tmpUpdate As String = ""

    ''' <summary>
    ''' Gregorian yyyyMMdd strings. They are spliced into SQL unquoted, so the database compares
    ''' them as numbers against DATE_SERV. ShowData, ShowData2 and DisplayData2 each recompute them
    ''' from the pickers.
    ''' </summary>
    Dim tmpDate1 As String = ""
    Dim tmpDate2 As String = ""

    Private Sub frmANC_Iodine_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ds As DataSet

        ' The print buttons stay disabled until a query returns rows, because the report DataSets
        ' have no table before then.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False

        Label4.Text = ""
        Label5.Text = ""

        ' Each village item's value is the tambon id followed by the village number. ShowData2
        ' compares that value with CONCAT(C.TAMBON,C.VILLAGE) when chkVill is ticked.
        ds = Lc_Business.SELECT_TABLE("CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME", _
                "l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)" _
                , " ORDER BY A.TAMBOL_ID,A.VILLAGE")
        ' If the area query returns no rows, the combo stays unbound and its SelectedValue is
        ' Nothing.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        With ListView1
            With .Columns
                ' The first two columns have width 0, so they hold the raw tambon and village
                ' codes without showing them. The visible label starts at the third column.
                .Add("TAMBON", 0, HorizontalAlignment.Center)
                .Add("VILLAGE", 0, HorizontalAlignment.Center)
                .Add("หมู่ที่", 120, HorizontalAlignment.Center)
                .Add("เป้าหมาย", 80, HorizontalAlignment.Right)
                .Add("ได้รับ", 100, HorizontalAlignment.Right)
                .Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
            End With
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            With .Columns
                .Add("PID", 100, HorizontalAlignment.Center)
                .Add("HN", 100, HorizontalAlignment.Center)
                .Add("CID", 120, HorizontalAlignment.Center)
                .Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
                .Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
                .Add("อายุ", 150, HorizontalAlignment.Center)
                .Add("ที่อยู่", 150, HorizontalAlignment.Center)
                .Add("การรับยา", 100, HorizontalAlignment.Center)
                .Add("วันทีได้รับ", 100, HorizontalAlignment.Center)
            End With
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
    End Sub

#Region "ประมวลผล"

    ''' <summary>
    ''' Both lists are cleared here, so a person list from an earlier ShowData2 run is removed
    ''' whenever the village summary is reprocessed.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        ListView1.Items.Clear()
        ListView2.Items.Clear()
        ShowData()
        ' These labels are read by DisplayData2 to build its report heading, so that heading
        ' always shows the range from the last Process click.
        Label4.Text = DateTimePicker1.Value.ToString("d MMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMM yyyy")

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ShowData()
        Cursor.Current = Cursors.WaitCursor


        ' The picker's formatted year is treated as Buddhist-era and reduced by 543, while the
        ' MMdd part is kept. For example, year digits 2600 become 2057 followed by the same month
        ' and day, giving a Gregorian yyyyMMdd number for the SQL.
        tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543).ToString & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543).ToString & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        Dim ds As DataSet
        Dim tmpAge = ""
        Dim tmpDateServ As String

        tmpAge = " ((DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " AND " _
                    & " (DATE_FORMAT(" & tmpDate1 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate1 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & ")"


        tmpDateServ = ""
        ' This fragment is placed inside the CASE WHEN below, so a '6' drug row counts as received
        ' only if its own DATE_SERV is also within the range.
        tmpDateServ = " AND  (B.DATE_SERV >= " & tmpDate1 & " AND B.DATE_SERV <= " & tmpDate2 & ")  "

        ' Produces one row per HOSPCODE, tambon and village. TAGET1 is the number of distinct
        ' people with an ANC visit at this unit in range, and NUTRI1 is how many of them also have
        ' a qualifying drug row. Because l_drugprice is inner-joined on B.DIDSTD, only people with
        ' at least one drug row that matches a price entry reach either count. TAMBON is the
        ' province, district and tambon codes joined together.
        ds = Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON,COUNT(DISTINCT(A.PID)) AS TAGET1,COUNT(DISTINCT(CASE" _
                 & " WHEN ANTIBIOTIC = '6' " & tmpDateServ & " THEN A.PID END))  AS NUTRI1" _
                 , "m_person A LEFT JOIN m_drug_opd B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID)" _
                 & " JOIN l_drugprice D ON(B.DIDSTD = D.DIDSTD)  JOIN m_anc E ON(A.PID = E.PID)  " _
                 , "WHERE (A.STATUS_AF <> '8') " _
                 & " AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3') AND E.ANCPLACE = '" & vHcode & "'" _
                 & " AND  (E.DATE_SERV >= " & tmpDate1 & " AND E.DATE_SERV <= " & tmpDate2 & ")" _
                 & " GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE" _
                 & " ORDER BY C.TAMBON,C.VILLAGE ")
        ' With no rows, the list is cleared and printing stays disabled, and the chart keeps
        ' whatever it showed before.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Walks the grouped rows once. For each row it adds a list item, updates the running totals
    ''' and adds a report row; after the loop it appends a total row and draws the received and
    ''' not-received slices on Chart2.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As System.Data.DataSet)
        Dim dgv1, dgv2, dgv3, dgv4, dgv5, dgv6, dgv7, dgv8, dgv9, dgv10, dgv11, dgv12, dgv13, dgv14, dgv15 As DataColumn
        Dim dr As DataRow
        Dim dr2 As DataRow

        Dim NUM_REPORT As Integer

        Dim tmpChart As String = ""

        Dim tmpSumTaget1 As Integer = 0
        Dim tmpSumNutri1 As Integer = 0
        Dim tmpSumTaget2 As Integer = 0

        Dim dtReport1 As New DataTable
        Dim itmX As ListViewItem

        dtReport1.Clear()

        ' All report columns are strings and only FIELD1 to FIELD6 are filled. The report binds
        ' these columns by name, so renaming them would break the layout.
        dgv1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        dgv2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dgv3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dgv4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        dgv5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        dgv6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        dgv7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        dgv8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        dgv9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        dgv10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        dgv11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        dgv12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        dgv13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        dgv14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        dgv15 = New DataColumn("FIELD15", Type.GetType("System.String"))

        dtReport1.Columns.Add(dgv1)
        dtReport1.Columns.Add(dgv2)
        dtReport1.Columns.Add(dgv3)
        dtReport1.Columns.Add(dgv4)
        dtReport1.Columns.Add(dgv5)
        dtReport1.Columns.Add(dgv6)
        dtReport1.Columns.Add(dgv7)
        dtReport1.Columns.Add(dgv8)
        dtReport1.Columns.Add(dgv9)
        dtReport1.Columns.Add(dgv10)
        dtReport1.Columns.Add(dgv11)
        dtReport1.Columns.Add(dgv12)
        dtReport1.Columns.Add(dgv13)
        dtReport1.Columns.Add(dgv14)
        dtReport1.Columns.Add(dgv15)

        Try
            Me.ListView1.Items.Clear()

            ' The chart is cleared first so that repeated runs do not stack slices on top of each
            ' other.
            Chart2.Series("Series1").Points.Clear()

            '*** merge ข้อมูลใน dataset เข้า datatable

            For NUM_REPORT = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(NUM_REPORT)

                ' Clearing on each pass leaves dsRpt2 empty until the finished table is added
                ' after the loop.
                dsRpt2.Tables.Clear()

                dr2 = dtReport1.NewRow
                itmX = ListView1.Items.Add(dr.Item("TAMBON"))
                itmX.SubItems.Add(dr.Item("VILLAGE"))

                ' When the combined area code is all zeros, the row is labelled with the
                ' out-of-area text instead of a looked-up tambon name. Otherwise the label is the
                ' tambon name plus the village number with leading zeros removed by CInt, so "03"
                ' becomes "3".
                If dr.Item("TAMBON") <> "000000" Then
                    tmpChart = Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr.Item("TAMBON")) & " หมู่ " & CInt(dr.Item("VILLAGE")).ToString("0")
                    itmX.SubItems.Add(tmpChart)
                Else
                    tmpChart = "นอกเขตฯ"
                    itmX.SubItems.Add(tmpChart)
                End If

                itmX.SubItems.Add(CInt(dr.Item("TAGET1")).ToString("#,##0"))
                itmX.SubItems.Add(CInt(dr.Item("NUTRI1")).ToString("#,##0"))

                ' Coverage is received times 100 divided by target. For example, 3 of 8 gives
                ' 37.50. A row with nothing received skips the division and shows 0.00.
                If dr.Item("NUTRI1") > 0 Then
                    itmX.SubItems.Add(CDbl((dr.Item("NUTRI1") * 100) / dr.Item("TAGET1")).ToString("#0.00"))
                Else
                    itmX.SubItems.Add("0.00")
                End If

                ' Even-indexed rows get a light background to make the table easier to scan.
                If itmX.Index Mod 2 = 0 Then
                    itmX.BackColor = System.Drawing.Color.MintCream
                End If

                'ListView1
                tmpSumTaget1 += CInt(dr.Item("TAGET1"))
                tmpSumNutri1 += CInt(dr.Item("NUTRI1"))

                ' Adds each village's target minus received, which becomes the not-received pie
                ' slice. For example, rows of (8, 3) and (5, 5) give received 8 and not received
                ' 5.
                tmpSumTaget2 += (CInt(dr.Item("TAGET1")) - CInt(dr.Item("NUTRI1")))

                ' The report has no separate header source, so the unit name and date-range header
                ' are repeated on every row.
                dr2.Item("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                dr2.Item("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                dr2.Item("FIELD3") = tmpChart
                dr2.Item("FIELD4") = "แสดงจำนวนหญิงที่ฝากครรภ์ในหน่วยบริการการ ที่ได้รับยาเสริมไอโอดีน"
                dr2.Item("FIELD5") = dr.Item("TAGET1")
                dr2.Item("FIELD6") = dr.Item("NUTRI1")
                dtReport1.Rows.Add(dr2)

            Next

            ' This is added once after the loop; cmdPrintReport1 reads Tables(0) of this DataSet.
            dsRpt2.Tables.Add(dtReport1)

            ' The total row uses the visible columns only; its two hidden code columns are left
            ' blank.
            itmX = ListView1.Items.Add("")
            itmX.SubItems.Add("")
            itmX.SubItems.Add("รวม")
            itmX.SubItems.Add(tmpSumTaget1.ToString("#,##0"))
            itmX.SubItems.Add(tmpSumNutri1.ToString("#,##0"))
            ' The overall percentage is computed from the summed counts, not averaged per village.
            ' For the example above it is 8*100/13, shown as 61.54.
            itmX.SubItems.Add(((tmpSumNutri1 * 100) / tmpSumTaget1).ToString("#0.00"))


            Chart2.Series("Series1").Points.AddXY("ได้รับ", tmpSumNutri1)
            Chart2.Series("Series1").Points.AddXY("ยังไม่ได้รับ", tmpSumTaget2)


        Catch ex As Exception
            ' Any failure during the loop is shown in a message box; rows added before the failure
            ' remain in the list.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdShow2_Click(sender As Object, e As EventArgs) Handles cmdShow2.Click
        ShowData2()
    End Sub
    ''' <summary>
    ''' Lists individual people with ANC visits at this unit in range. Results can be narrowed to
    ''' one village and to received, not received, or all.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor
        Dim tmpDateServ As String = ""


        tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543).ToString & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543).ToString & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        ' With optShow1, or with no option checked, the fragment is empty and everyone is listed.
        ' optShow2 keeps people who have a '6' drug row in range, and optShow3 keeps those who do
        ' not.
        If optShow1.Checked = True Then
            tmpDateServ = ""
        ElseIf optShow2.Checked = True Then
            tmpDateServ = " AND B.PID IN(" _
                         & " SELECT pid" _
                         & " FROM  m_drug_opd A" _
                         & " JOIN l_drugprice D ON(A.DIDSTD = D.DIDSTD)" _
                         & " WHERE A.STATUS_AF <> '8' AND ANTIBIOTIC = '6' AND  (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") )"

        ElseIf optShow3.Checked = True Then
            tmpDateServ = " AND B.PID NOT IN(" _
                        & " SELECT pid" _
                         & " FROM  m_drug_opd A" _
                         & " JOIN l_drugprice D ON(A.DIDSTD = D.DIDSTD)" _
                         & " WHERE A.STATUS_AF <> '8' AND ANTIBIOTIC = '6' AND  (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ") )"

        End If

        Dim tmpDate = (CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543D).ToString & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim tmpSQL As String = ""
        Dim tmpSQL2 As String = ""
        ' This filter applies only when chkVill is ticked; otherwise every village is included.
        If chkVill.Checked = True Then
            tmpSQL = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'"
            tmpSQL2 = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'"
        End If

        ' GROUP BY A.PID reduces the joined drug and ANC rows to one line per person. Ordering by
        ' C.HOUSE+0 sorts house numbers numerically instead of as text.
        ds = Lc_Business.SELECT_TABLE("A.PID,HN,CID,PRENAME,NAME,LNAME,BIRTH,C.HOUSE,C.VILLAGE " _
                          , "m_person A LEFT JOIN m_drug_opd B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID)" _
                           & " JOIN l_drugprice D ON(B.DIDSTD = D.DIDSTD)  JOIN m_anc E ON(A.PID = E.PID)" _
                          , "WHERE (A.STATUS_AF <> '8') " _
                           & " AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3') AND E.ANCPLACE = '" & vHcode & "'" _
                           & " AND  (E.DATE_SERV >= " & tmpDate1 & " AND E.DATE_SERV <= " & tmpDate2 & ")" _
                           & "     " & tmpSQL _
                            & "" & tmpDateServ _
                           & "    GROUP BY A.PID ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)

            ' The count shown is the number of people returned by the query, which matches the
            ' number of list rows.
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
    ''' For each person it fills ListView2 and a report row. It also runs one extra query per person
    ''' to find their latest qualifying drug date in the range.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As System.Data.DataSet)
        Dim dgv1, dgv2, dgv3, dgv4, dgv5, dgv6, dgv7, dgv8, dgv9, dgv10, dgv11, dgv12, dgv13, dgv14, dgv15, dgv16, dgv17, dgv18, dgv19, dgv20, dgv21 As DataColumn
        Dim dr As DataRow
        Dim dr2 As DataRow

        Dim NUM_REPORT As Integer

        Dim tmpDateBirth As String
        Dim tmpPrename As String = ""
        Dim tmpAnc As String = ""

        ' Recomputed from the pickers in the same way as ShowData2, so the per-person drug query
        ' uses the same range as the list query.
        tmpDate1 = (CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543).ToString & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = (CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543).ToString & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        Dim dtReport1 As New DataTable

        dtReport1.Clear()

        dgv1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        dgv2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dgv3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dgv4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        dgv5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        dgv6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        dgv7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        dgv8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        dgv9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        dgv10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        dgv11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        dgv12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        dgv13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        dgv14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        dgv15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        dgv16 = New DataColumn("FIELD16", Type.GetType("System.String"))
        dgv17 = New DataColumn("FIELD17", Type.GetType("System.String"))
        dgv18 = New DataColumn("FIELD18", Type.GetType("System.String"))
        dgv19 = New DataColumn("FIELD19", Type.GetType("System.String"))
        dgv20 = New DataColumn("FIELD20", Type.GetType("System.String"))
        dgv21 = New DataColumn("FIELD21", Type.GetType("System.String"))

        dtReport1.Columns.Add(dgv1)
        dtReport1.Columns.Add(dgv2)
        dtReport1.Columns.Add(dgv3)
        dtReport1.Columns.Add(dgv4)
        dtReport1.Columns.Add(dgv5)
        dtReport1.Columns.Add(dgv6)
        dtReport1.Columns.Add(dgv7)
        dtReport1.Columns.Add(dgv8)
        dtReport1.Columns.Add(dgv9)
        dtReport1.Columns.Add(dgv10)
        dtReport1.Columns.Add(dgv11)
        dtReport1.Columns.Add(dgv12)
        dtReport1.Columns.Add(dgv13)
        dtReport1.Columns.Add(dgv14)
        dtReport1.Columns.Add(dgv15)
        dtReport1.Columns.Add(dgv16)
        dtReport1.Columns.Add(dgv17)
        dtReport1.Columns.Add(dgv18)
        dtReport1.Columns.Add(dgv19)
        dtReport1.Columns.Add(dgv20)
        dtReport1.Columns.Add(dgv21)

        Dim tmpPersonName As String = ""
        ' This local hides the form-level field of the same name; inside this method it holds the
        ' age in whole years for the report.
        Dim tmpAge1 As String = ""
        Dim tmpHouse As String = ""
        Dim tmpCID As String = ""
        Dim tmpPID_ANC As String = ""
        Dim tmpDateAppoint As String = ""
        Dim tmpDateBirth2 As String = ""

        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            For NUM_REPORT = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(NUM_REPORT)

                dsRpt.Tables.Clear()

                dr2 = dtReport1.NewRow
                Dim cms As ListViewItem

                ' The PID is also kept in tmpPID_ANC so that the error message can name the last
                ' person reached.
                If Not IsDBNull(dr("PID")) = True Then

                    cms = ListView2.Items.Add(dr.Item("PID"))
                    tmpPID_ANC = dr.Item("PID")
                Else
                    cms = ListView2.Items.Add("")
                End If

                If Not IsDBNull(dr("HN")) = True Then
                    cms.SubItems.Add(dr.Item("HN"))
                Else
                    cms.SubItems.Add("-")
                End If

                ' If Decode throws, the list shows the error text while the report's CID is left
                ' blank.
                If Not IsDBNull(dr("CID")) = True Then
                    Try
                        cms.SubItems.Add(Decode(dr.Item("CID")))
                        tmpCID = Decode(dr.Item("CID"))
                    Catch ex As Exception
                        cms.SubItems.Add("ข้อมูลผิดพลาด")
                        tmpCID = ""
                    End Try

                Else
                    cms.SubItems.Add("-")
                End If

                ' The prename code is looked up only when it is present; the looked-up text is
                ' placed directly before the decoded first and last names.
                If IsDBNull(dr("PRENAME")) <> True Then
                    tmpPrename = Lc_Business.SELECT_NAME_PRENAME(dr.Item("PRENAME"))
                End If
                Try
                    cms.SubItems.Add(tmpPrename & Decode(dr("NAME")) & " " & Decode(dr("LNAME")))
                    tmpPersonName = tmpPrename & Decode(dr("NAME")) & " " & Decode(dr("LNAME"))
                Catch ex As Exception
                    cms.SubItems.Add("ข้อมูลผิดพลาด")
                    tmpPersonName = ""
                End Try


                If IsDBNull(dr("BIRTH")) Then
                    cms.SubItems.Add("")
                Else
                    ' Adds 543 to BIRTH's Gregorian year, the reverse of the -543 in ShowData, so
                    ' that ParseExact with the current culture reads the date back correctly.
                    tmpDateBirth = (CDbl(dr("BIRTH").ToString.Substring(0, 4)) + 543D).ToString & dr("BIRTH").ToString.Substring(4, 4)
                    ' The date is rendered as dd/MM/yyyy and checked. If the check fails, the
                    ' birth date and age cells are both left blank.
                    If CheckDate(Date.ParseExact(tmpDateBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                        Dim dateOfBirth = Date.ParseExact(tmpDateBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim tmpY As Integer = 0
                        Dim tmpM As Integer = 0
                        Dim tmpD As Integer = 0
                        Dim tmpAge As String = Nothing
                        If dateOfBirth < Date.Now Then 'Make sure the date of birth is not in the future...
                            Dim timeSpan = Date.Now - dateOfBirth
                            ' The elapsed ticks are read as a date counted from year 1, day 1, and
                            ' one is subtracted from each part. For example, 400 days gives the
                            ' date 0002-02-05, which is shown as 1 year, 1 month and 4 days.
                            Dim span = New DateTime(timeSpan.Ticks)
                            tmpY = span.Year - 1
                            tmpM = span.Month - 1
                            tmpD = span.Day - 1
                            tmpAge = tmpY.ToString & " ปี " & tmpM.ToString & " เดือน " & tmpD.ToString & " วัน "
                            tmpAge1 = tmpY.ToString
                        Else
                            tmpAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                            tmpAge1 = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        cms.SubItems.Add(Date.ParseExact(tmpDateBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        tmpDateBirth2 = Date.ParseExact(tmpDateBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                        cms.SubItems.Add(tmpAge)
                    Else
                        cms.SubItems.Add("")
                        cms.SubItems.Add("")
                    End If
                End If

                ' The address is the house number plus the village number; when HOUSE is null, the
                ' not-recorded text is shown and the report field is left blank.
                If Not IsDBNull(dr("HOUSE")) Then
                    cms.SubItems.Add(dr.Item("HOUSE") & " หมู่ " & CInt(dr.Item("VILLAGE")).ToString("0"))
                    tmpHouse = dr.Item("HOUSE") & " หมู่ " & CInt(dr.Item("VILLAGE")).ToString("0")
                Else
                    cms.SubItems.Add("ไม่บันทึก")
                    tmpHouse = ""
                End If

                Dim dsPP As DataSet
                ' Gets this person's most recent DATE_SERV among non-'8' drug rows with ANTIBIOTIC
                ' '6' in the range. Any returned row means the person has received the supplement.
                dsPP = Lc_Business.SELECT_TABLE("pid,MAX(DATE_SERV) AS DATESERV ", _
                                       " m_drug_opd A" _
                                       & " JOIN l_drugprice D ON(A.DIDSTD = D.DIDSTD)", _
                                       "WHERE A.PID = '" & dr("PID") & "' AND A.STATUS_AF <> '8' AND ANTIBIOTIC = '6' AND  (DATE_SERV >= " & tmpDate1 & " AND DATE_SERV <= " & tmpDate2 & ")" _
                                       & " GROUP BY PID ")

                If dsPP.Tables(0).Rows.Count > 0 Then
                    cms.SubItems.Add("ได้รับ")
                    ' The Gregorian DATESERV has 543 added and is parsed the same way as the birth
                    ' date, then shown with a two-digit year.
                    tmpDateAppoint = Date.ParseExact((CDbl(dsPP.Tables(0).Rows(0).Item("DATESERV").ToString.Substring(0, 4)) + 543D).ToString & dsPP.Tables(0).Rows(0).Item("DATESERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    cms.SubItems.Add(tmpDateAppoint)
                    tmpAnc = "1"
                Else
                    cms.SubItems.Add("ยังไม่ได้รับ")
                    cms.SubItems.Add("")
                    tmpAnc = "0"
                    tmpDateAppoint = ""
                End If



                ' The status colours below are applied after this stripe, and tmpAnc is always set
                ' to "1" or "0" just above, so the status colour is the one the row shows.
                If cms.Index Mod 2 = 0 Then
                    cms.BackColor = System.Drawing.Color.MintCream
                End If

                If tmpAnc = "1" Then
                    cms.BackColor = System.Drawing.Color.GreenYellow
                End If


                If tmpAnc = "0" Then
                    cms.BackColor = System.Drawing.Color.LightPink
                End If


                ' The heading uses Label4 and Label5, which are set only by cmdProcess_Click, so
                ' it shows the range from the last Process run.
                dr2.Item("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") _
                       & vbCrLf & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                dr2.Item("FIELD2") = tmpDateBirth2
                dr2.Item("FIELD3") = "รายชื่อหญิงที่ฝากครรภ์ในหน่วยบริการ ที่ได้รับยาเสริมไอโอดีน"
                dr2.Item("FIELD4") = tmpPersonName
                dr2.Item("FIELD5") = tmpCID
                dr2.Item("FIELD6") = tmpPID_ANC
                dr2.Item("FIELD7") = tmpAge1
                dr2.Item("FIELD8") = tmpHouse

                ' FIELD9 repeats the received or not-received status from the list so that the
                ' printed report can show it.
                If tmpAnc = "1" Then
                    dr2.Item("FIELD9") = "ได้รับ"
                Else
                    dr2.Item("FIELD9") = "ยังไม่ได้รับ"
                End If

                dtReport1.Rows.Add(dr2)

            Next
            ListView2.EndUpdate()

            ' dsRpt holds only this single table, so cmdPrintReport2 always reads Tables(0).
            dsRpt.Tables.Add(dtReport1)

        Catch ex As Exception
            ' tmpPID_ANC is appended to the message so the user can tell which person was being
            ' processed when the error happened.
            MessageBox.Show(ex.Message & tmpPID_ANC, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Loads the village summary layout and binds dsRpt2's table to it. This requires DisplayData
    ''' to have run first, which the button's enabled state ensures.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim frmReportView1 As New frmReportView
        Dim reportPath As String
        Dim parameter As New ReportParameter("RateId")

        reportPath = Application.StartupPath & "\Reports\rptDrugFe.rdlc"

        With frmReportView1.ReportViewer1
            .LocalReport.ReportPath = reportPath
            .LocalReport.DataSources.Clear()
            ' The data source name must match the dataset name defined inside the .rdlc file, or
            ' the report will not bind to this table.
            CurrentReportDataSource.Name = "DataSet20F"
            CurrentReportDataSource.Value = dsRpt2.Tables(0)
            .LocalReport.DataSources.Add(CurrentReportDataSource)
        End With

        ' When this flag equals "1", the viewer is fully configured but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frmReportView1.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Binds the per-person table from dsRpt to a separate layout, using the same data source name
    ''' and the same flag check as cmdPrintReport1.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        Dim frmReportView1 As New frmReportView
        Dim reportPath As String
        Dim parameter As New ReportParameter("RateId")
        reportPath = Application.StartupPath & "\Reports\rptDrugFeName.rdlc"
        With frmReportView1.ReportViewer1
            .LocalReport.ReportPath = reportPath
            .LocalReport.DataSources.Clear()
            CurrentReportDataSource.Name = "DataSet20F"
            CurrentReportDataSource.Value = dsRpt.Tables(0)
            .LocalReport.DataSources.Add(CurrentReportDataSource)
        End With
        If ClsLicense.strForTest = "1" Then
        Else
            frmReportView1.ShowDialog()
        End If
    End Sub
#End Region


End Class
