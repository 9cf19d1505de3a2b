' Reports how many registered disabled persons received a community-service visit coded 1A3 within
' the two picker dates, both as a per-village coverage summary and as a per-person name list.
' ShowData runs a grouped count query and hands it to DisplayData, which fills ListView1, the pie
' chart and the report table in dsRpt; it also binds cboVillage so ShowData2 can filter by the
' selected village. ShowData2 builds a filtered person query and DisplayData2 fills ListView2 and
' dsRpt2, querying the latest visit per person. The print buttons stay disabled until their
' matching table has been built, because they read Tables(0) of those data sets.
Imports Microsoft.Reporting.WinForms
Imports System.Globalization
Public Class frmDisabilityVisit
    ''' <summary>
    ''' Holds the village summary table built by DisplayData; cmdPrintReport1 reads its Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the person list table built by DisplayData2; cmdPrintReport2 reads its Tables(0).
    ''' </summary>
    Dim dsRpt2 As New DataSet
    Dim dsRpt3 As New DataSet
    ''' <summary>
    ''' Declared as Object, so Name and value below are set through late binding; both print buttons
    ''' reuse this one instance and overwrite its name and table each time.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource
    Dim tmpProvier As String = ""
    Dim tmpProvierName As String = ""
    Dim tmpProvierNameType As String = ""

    Private Sub frmDisabilityVisit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Printing needs dsRpt or dsRpt2 to hold a table, so both buttons wait for a successful
        ' query.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False

        With ListView1
            ' Zero-width columns keep the composite area code and village code on each item
            ' without showing them.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("ได้รับการเยี่ยม", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' ROWID and the raw birth date are likewise kept in hidden zero-width columns.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 250, HorizontalAlignment.Left)
            .Columns.Add("ประเภทพิการ", 150, HorizontalAlignment.Left)
            .Columns.Add("วันที่เยี่ยมครั้งล่าสุด", 120, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

    End Sub

    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        ShowData()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub ShowData()
        Dim vSQL As String = ""
        ListView1.Items.Clear()
        ' The year of each picker value is shifted down by 543 before comparing with DATE_SERV and
        ' DDISCHARGE, so a picker formatting as 25670115 gives 20240115. TAGET1 counts distinct
        ' persons per village group; C_COUNT counts those with a 1A3 service inside the range.
        ' Homes without an area get the code '00000000' and the plain out-of-area label, which is
        ' why that grouped row appears once.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,IFNULL(C.VILLAGE,'00') AS VILLAGE,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLAGE),'00000000') AS TAMBON,REPLACE(CONCAT('ต.',IFNULL(TAMBOL_NAME,'นอกเขตฯ'),' ม.', IFNULL(C.VILLAGE,'00')),'ต.นอกเขตฯ ม.00','นอกเขตฯ') AS VILLNAME," & _
                                                "COUNT(DISTINCT(CASE WHEN A.STATUS_AF <> '8' THEN A.PID END))  AS TAGET1," & _
                                                "COUNT(DISTINCT(CASE WHEN D.STATUS_AF <> '8' AND COMSERVICE LIKE '1A3%' AND (D.DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND D.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) THEN A.PID END))  AS C_COUNT",
                              "m_disability A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN m_community_service D ON(A.PID = D.PID) LEFT JOIN l_cat E ON(C.TAMBON = E.TAMBOL_ID AND C.AMPUR = E.AMPHUR_ID AND C.CHANGWAT = E.PROVINCE_ID)  ", " WHERE A.STATUS_AF <> '8' AND B.DDISCHARGE <= '" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "' GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE ORDER BY C.TAMBON,C.VILLAGE ")


        ' The combo is bound only when rows exist, because SelectedIndex = 0 needs at least one
        ' item.
        If ds.Tables(0).Rows.Count > 0 Then

            DisplayData(ds)

            cmdPrintReport1.Enabled = True
            'Create ComboBox แต่ละหมู่บ้าน
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                ' The value is the same eight-character IFNULL expression that ShowData2 compares
                ' against, so changing either expression means changing both.
                .ValueMember = "TAMBON"
                .SelectedIndex = 0
            End With
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Builds one ListView1 item and one report row per village, then appends a total row and
    ''' redraws the chart. The caller passes the result of ShowData's query, whose column names
    ''' TAMBON, VILLAGE, VILLNAME, TAGET1 and C_COUNT are read here.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strArray As String() = Nothing
        Dim j, k As Integer
        Dim JUMLE_ALL As Integer = 0
        Dim KONKRANG_ALL As Integer = 0
        Dim YANG As Integer = 0
        Dim KPI As Integer = 0
        Dim target01, target02, completion_01, completion_02 As Integer
        Dim cTambonName As String = ""
        target01 = 0
        target02 = 0
        completion_01 = 0
        completion_02 = 0

        Dim dt As DataTable
        dt = New DataTable
        dt.Clear()
        Dim dtCol1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim dtCol2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim dtCol3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim dtCol4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        ' The column is named FEILD5 and the row below writes FEILD5, so the report's field
        ' binding depends on this exact spelling.
        Dim dtCol5 As New DataColumn("FEILD5", Type.GetType("System.String"))
        Dim dtCol6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim dtCol7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim dtCol8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim dtCol9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim dtCol10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        dt.Columns.Add(dtCol1)
        dt.Columns.Add(dtCol2)
        dt.Columns.Add(dtCol3)
        dt.Columns.Add(dtCol4)
        dt.Columns.Add(dtCol5)
        dt.Columns.Add(dtCol6)
        dt.Columns.Add(dtCol7)
        dt.Columns.Add(dtCol8)
        dt.Columns.Add(dtCol9)
        dt.Columns.Add(dtCol10)

        Try
            ListView1.Items.Clear()
            Chart2.Series("Series1").Points.Clear()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(i)
                ' Clearing before the Add after the loop keeps Tables(0) pointing at this run's
                ' table rather than an older one.
                dsRpt.Tables.Clear()

                Dim newRow As DataRow = dt.NewRow()
                Dim lvItem As ListViewItem = ListView1.Items.Add(dr.Item("TAMBON"))
                lvItem.SubItems.Add(dr.Item("VILLAGE"))
                cTambonName = dr.Item("VILLNAME")
                lvItem.SubItems.Add(cTambonName)
                lvItem.SubItems.Add(CInt(dr.Item("TAGET1")).ToString("#,##0"))
                lvItem.SubItems.Add(CInt(dr.Item("C_COUNT")).ToString("#,##0"))
                If lvItem.Index Mod 2 = 0 Then lvItem.BackColor = Color.MintCream

                ' The totals sum per-village counts, so a person appears in the total once for
                ' each village group they were counted in.
                target01 = target01 + CInt(dr.Item("TAGET1"))
                completion_01 = completion_01 + CInt(dr.Item("C_COUNT"))

                ' Coverage is visited times 100 over target, e.g. 3 visited of 12 targeted gives
                ' 25.00.
                lvItem.SubItems.Add(CDbl((dr.Item("C_COUNT") * 100) / dr.Item("TAGET1")).ToString("#0.00"))

                newRow("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                newRow("FIELD2") = "ประมวลผลระหว่างวันที่ " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึง " & DateTimePicker2.Value.ToString("d MMM yyyy")
                newRow("FIELD3") = cTambonName
                newRow("FIELD4") = "แสดงความครอบคลุมการเยี่ยมผู้พิการ"

                newRow("FEILD5") = dr.Item("TAGET1")
                newRow("FIELD6") = dr.Item("C_COUNT")

                dt.Rows.Add(newRow)

            Next
            dsRpt.Tables.Add(dt)

            'เพิ่มผลรวม
            Dim lvItem1 As ListViewItem = ListView1.Items.Add("")
            lvItem1.SubItems.Add("")
            lvItem1.SubItems.Add("รวม")
            lvItem1.SubItems.Add(target01.ToString("#,##0"))
            lvItem1.SubItems.Add(completion_01.ToString("#,##0"))
            ' The overall rate uses the summed totals, e.g. 30 of 120 gives 25.00, not an average
            ' of village percentages.
            lvItem1.SubItems.Add(((completion_01 * 100) / target01).ToString("#0.00"))

            Chart2.Series("Series1").Points.AddXY("เยี่ยม", completion_01)
            ' The two slices always add up to the total target, the second being target minus
            ' visited.
            Chart2.Series("Series1").Points.AddXY("ไม่เยี่ยม", target01 - completion_01)

        Catch ex As Exception
            ' Any failure stops the loop, leaving the rows already added in ListView1 and dsRpt
            ' not yet holding the new table.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    'แสดงรายชื่อ
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Cursor.Current = Cursors.WaitCursor
        ShowData2()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Queries the person list for the chosen area and visit status, then passes it to DisplayData2
    ''' and updates the count label and print button.
    ''' </summary>
    Private Sub ShowData2()

        Dim ds As DataSet
        Dim vSQL, CurDate, CurrentMonthYear As String

        Dim strTambon As String = ""
        Dim cWhere, cMonthWhere, cYearWhere, cCurrentDate, cCurrentMonth, cCurrentYear As String
        Dim cMonthAddWhare As String = ""
        Dim cYearAddWhare As String = ""
        Dim StrVill As String = ""
        Dim sWhere2 As String
        Dim VDATE_BETWEEN As String = ""
        Dim MONTH_FIELD As String = ""
        Dim YEAR_FIELD As String = ""
        Dim C_YEAR As String = ""
        Dim C_MONTH As String = ""

        If chkVill.Checked = True Then
            ' Only applies when chkVill is ticked; the value comes from the combo bound in
            ' ShowData, so ShowData must have run first.
            StrVill = " AND IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLAGE),'00000000') = '" & cboVillage.SelectedValue & "'"
        End If

        sWhere2 = ""
        ' RadioButton1 lists everyone, RadioButton2 only persons with a 1A3 service in the range,
        ' RadioButton3 only those without one, using the same shifted dates as the summary query.
        If RadioButton1.Checked = True Then
            sWhere2 = ""
        ElseIf RadioButton2.Checked = True Then
            sWhere2 = " AND A.PID IN(SELECT PID FROM m_community_service WHERE STATUS_AF <> '8'  AND (DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) AND COMSERVICE LIKE '1A3%')"
        ElseIf RadioButton3.Checked = True Then
            sWhere2 = " AND A.PID NOT IN(SELECT PID FROM m_community_service WHERE STATUS_AF <> '8'  AND (DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) AND COMSERVICE LIKE '1A3%')"
        End If

        CurDate = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        ' GROUP BY A.PID keeps one row per person even when several m_disability rows exist for
        ' them.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DISABTYPE", "m_disability A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID)  ", "WHERE A.STATUS_AF <> '8' AND B.DDISCHARGE <= '" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "' " & StrVill & sWhere2 & "   GROUP BY A.PID  ORDER BY NAME,LNAME ")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Turns each person row into a ListView2 item and a report row, decoding CID and names,
    ''' computing age and looking up the latest 1A3 visit in the range with one extra query per
    ''' person.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim Temp_C_date As String = ""
        Dim BIRTHDATE As String = ""
        Dim TEMP_BIRTH_DATE As String = ""
        Dim strArray As String() = Nothing
        Dim j As Integer
        Dim xAge As String
        Dim x_Date As DateTime
        ' ParseExact throws if MySQL_Sysdate is not exactly fourteen digits in this layout, and
        ' that happens before the Try below.
        x_Date = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate, "yyyyMMddHHmmss", CultureInfo.CurrentCulture)
        Dim Birthdate_Format As String = Nothing
        Dim xYear As Integer = 0
        Dim xMonth As Integer = 0
        Dim xDay As Integer = 0
        Dim PIDTemp As String = ""
        Dim PrenameTemp As String = ""
        Dim xCID As String = ""
        Dim xName As String = ""
        Dim xAddress As String = ""
        Dim DisabTypeTemp As String = ""
        Dim xDay_serv As String = ""
        Dim xComService As String = ""
        Dim vPID As String = ""
        Dim xCountPerson As Integer = 0
        Dim DAYSERV As String
        Dim XHOSPCODE As String = ""
        Dim xFieldID As String = ""
        Dim xToday As String = ""

        Dim dt As DataTable
        dt = New DataTable
        dt.Clear()
        Dim dtCol1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim dtCol2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim dtCol3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim dtCol4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim dtCol5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim dtCol6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim dtCol7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim dtCol8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim dtCol9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim dtCol10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim dtCol11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim dtCol12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim dtCol13 As New DataColumn("FIELD13", Type.GetType("System.String"))
        dt.Columns.Add(dtCol1)
        dt.Columns.Add(dtCol2)
        dt.Columns.Add(dtCol3)
        dt.Columns.Add(dtCol4)
        dt.Columns.Add(dtCol5)
        dt.Columns.Add(dtCol6)
        dt.Columns.Add(dtCol7)
        dt.Columns.Add(dtCol8)
        dt.Columns.Add(dtCol9)
        dt.Columns.Add(dtCol10)
        dt.Columns.Add(dtCol11)
        dt.Columns.Add(dtCol12)
        dt.Columns.Add(dtCol13)

        Try
            Dim lvItem As ListViewItem

            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(i)
                ' Running number printed in the report, starting at 1 for the first row.
                xFieldID = (i + 1)

                If Not IsDBNull(dr("ROWID")) Then
                    lvItem = ListView2.Items.Add(dr.Item("ROWID"))
                Else
                    lvItem = ListView2.Items.Add("")
                End If

                If Not IsDBNull(dr("PID")) Then
                    lvItem.SubItems.Add(dr.Item("PID"))
                Else
                    lvItem.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("HN")) Then
                    lvItem.SubItems.Add(dr.Item("HN"))
                Else
                    lvItem.SubItems.Add("-")
                End If

                ' A CID that fails to decode shows the error text in the list but leaves xCID
                ' blank so the report gets an empty value.
                If dr("CID") <> "" Then
                    Try
                        xCID = ModEnCrypt.Decode(dr.Item("CID"))
                        lvItem.SubItems.Add(xCID)
                    Catch ex As Exception
                        xCID = ""
                        lvItem.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try
                Else
                    xCID = ""
                    lvItem.SubItems.Add("")
                End If

                If Not IsDBNull(dr("PRENAME")) Then
                    PrenameTemp = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                Else
                    PrenameTemp = ""
                End If
                ' Prename, first name and last name are combined; a decode failure on either name
                ' marks the whole cell as an error.
                Try
                    xName = PrenameTemp & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME"))
                    lvItem.SubItems.Add(xName)

                Catch ex As Exception
                    xName = ""
                    lvItem.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try

                If IsDBNull(dr("BIRTH")) Then
                    lvItem.SubItems.Add("")
                Else
                    ' The stored yyyyMMdd birth date gets 543 added to its year before parsing
                    ' with the current culture, the reverse of the shift used in the queries, so
                    ' 19800305 becomes 25230305.
                    BIRTHDATE = (dr("BIRTH").ToString.Substring(0, 4) + 543) & dr("BIRTH").ToString.Substring(4, 4)
                    TEMP_BIRTH_DATE = DateTime.ParseExact(BIRTHDATE, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                    If ModEnCrypt.CheckDate(TEMP_BIRTH_DATE) = True Then
                        If DateTime.ParseExact(BIRTHDATE, "yyyyMMdd", CultureInfo.CurrentCulture) < Date.Now Then
                            Dim diff = Date.Now - DateTime.ParseExact(BIRTHDATE, "yyyyMMdd", CultureInfo.CurrentCulture)
                            ' A DateTime built from the elapsed ticks starts at year 1, month 1,
                            ' day 1, so one is taken from each part; 400 days gives 0002-02-05,
                            ' read as 1 year 1 month 4 days. Months follow the calendar of year 1,
                            ' so the result is approximate.
                            Dim dateAsDate As New DateTime(diff.Ticks)

                            xYear = dateAsDate.Year - 1
                            xMonth = dateAsDate.Month - 1
                            xDay = dateAsDate.Day - 1
                            xAge = xYear.ToString & " ปี " & xMonth.ToString & " เดือน " & xDay.ToString & " วัน "
                        Else
                            xAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        lvItem.SubItems.Add(DateTime.ParseExact(BIRTHDATE, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        lvItem.SubItems.Add(xAge)
                    Else
                        lvItem.SubItems.Add("")
                        lvItem.SubItems.Add("")
                    End If
                End If
                ' The address is looked up by PID here and again for the report row below.
                lvItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dr.Item("PID")))

                DisabTypeTemp = ""
                If Not IsDBNull(dr("DISABTYPE")) Then
                    DisabTypeTemp = ClsBusiness.Lc_Business.SELECT_NAME_DISABTYPE(dr("DISABTYPE"))
                    lvItem.SubItems.Add(DisabTypeTemp)
                Else
                    lvItem.SubItems.Add("")
                    DisabTypeTemp = ""
                End If

                ' MAX(DATE_SERV) gives the most recent qualifying visit within the range; no row
                ' means the person had none.
                Dim Comservice As Data.DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(DATE_SERV) AS DATE_SERV", " m_community_service", " WHERE PID = '" & dr.Item("PID") & "' AND STATUS_AF <> '8'  AND (DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) AND COMSERVICE LIKE '1A3%' GROUP BY PID")

                DAYSERV = ""
                If Comservice.Tables(0).Rows.Count > 0 Then
                    DAYSERV = Comservice.Tables(0).Rows(0).Item("DATE_SERV")
                    ' The visit date gets the same 543-year shift back before formatting for
                    ' display.
                    DAYSERV = DateTime.ParseExact((DAYSERV.ToString.Substring(0, 4) + 543) & DAYSERV.ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                    lvItem.SubItems.Add(DAYSERV)
                Else
                    lvItem.SubItems.Add("")
                    DAYSERV = ""
                End If

                If lvItem.Index Mod 2 = 0 Then lvItem.BackColor = Color.MintCream
                ' Visited rows turn GreenYellow, overriding the alternating MintCream shading set
                ' just above.
                If DAYSERV <> "" Then lvItem.BackColor = Color.GreenYellow

                ' Cleared on every row so the single Add after the loop leaves only this run's
                ' table in dsRpt2.
                dsRpt2.Tables.Clear()
                Dim newRow As DataRow = dt.NewRow()
                newRow("FIELD1") = "รายชื่อการเยี่ยมบ้านผู้พิการ"
                newRow("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine & "ประมวลผลระหว่างวันที่ " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึง " & DateTimePicker2.Value.ToString("d MMM yyyy")

                newRow("FIELD3") = xFieldID
                newRow("FIELD4") = xCID
                newRow("FIELD5") = xName
                ' Only the year part of the age computed above goes into the report.
                newRow("FIELD6") = xYear.ToString
                newRow("FIELD7") = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dr.Item("PID"))
                newRow("FIELD8") = DisabTypeTemp
                newRow("FIELD9") = DAYSERV
                newRow("FIELD10") = dr.Item("PID")

                dt.Rows.Add(newRow)
            Next
            dsRpt2.Tables.Add(dt)
            ListView2.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'GIS 
    Private Sub cmdGIS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGIS.Click

        ' Opens the map form modally; nothing from this form is passed to it.
        Dim frm As New frmDisabilityVisitGIS
        frm.ShowDialog()
    End Sub

    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim myReport As New frmReportView
        Dim reportP1 As New ReportParameter("RateId")
        ' The report file is loaded from the Reports folder beside the executable at print time.
        myReport.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptChronicVisit.rdlc"

        myReport.ReportViewer1.LocalReport.DataSources.Clear()
        ' This name must match the data set name defined inside the report file, or the report
        ' finds no data.
        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        myReport.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When strForTest is "1" the report is prepared but not shown.
        If strForTest = "1" Then 'โหมดทดสอบ
        Else
            myReport.ShowDialog()
        End If
    End Sub

    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim myReport As New frmReportView
        Dim reportP1 As New ReportParameter("RateId")

        myReport.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDisabilityVisitName.rdlc"

        myReport.ReportViewer1.LocalReport.DataSources.Clear()
        ' Uses its own data set name, so switching between the two print buttons resets both name
        ' and table on the shared source.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        myReport.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If strForTest = "1" Then 'โหมดทดสอบ
        Else
            myReport.ShowDialog()
        End If
    End Sub
End Class
