' Shows one patient's history for a single kind of check, picked by the string in
' vFormChronicCheck ("1" to "8"), in read-only list views. Load only adds a title suffix, builds
' the columns for that mode and starts Timer1. The first tick runs the one matching query and then
' stops the timer, so the data loads after the form is shown. Each Search or Show method fetches
' rows for pPID through ClsBusiness.Lc_Business.SELECT_TABLE and passes the DataSet to a Display
' method, whose subitem order must match the columns built in Load. Mode "7" instead fills two lab
' tabs, and clicking a row in ListView4 or ListView3 runs a second query into ListView5 or
' ListView2, keyed through the shared tmpSEQ field.
Imports System.Globalization
Public Class frmChronicCheck
    ''' <summary>
    ''' Key taken from the last clicked lab row. ListView4Action stores a lab code here and
    ''' ListView3Action stores a SEQ, and each overwrites it just before running its own query. If
    ''' no item is selected when the click arrives, the value left by the previous click is used
    ''' again.
    ''' </summary>
    Dim tmpSEQ As String = ""

    ''' <summary>
    ''' Load builds only the layout; the rows arrive later from Timer1_Tick. The mode is compared as
    ''' exact text, so a value outside "1" to "8" leaves the title unchanged, adds no columns and
    ''' makes the tick do nothing.
    ''' </summary>
    Private Sub frmChronicCheck_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The tab set is hidden by default and shown only for lab mode "7", where ListView2 to
        ' ListView5 take the place of ListView1.
        TabControl1.Visible = False
        ' For modes 1 to 7 the suffix is the Thai name of the check: depression screening,
        ' smoking, alcohol drinking, daily living ability (ADL), home visit, dental check and lab
        ' follow-up. Mode "8" keeps the designer title.
        If vFormChronicCheck = "1" Then
            Me.Text = Me.Text & " การคัดกรองซึมเศร้า"
        ElseIf vFormChronicCheck = "2" Then
            Me.Text = Me.Text & " การสูบบุหรี่"
        ElseIf vFormChronicCheck = "3" Then
            Me.Text = Me.Text & " การดื่มเครื่องดื่มแอลกอฮอร์"
        ElseIf vFormChronicCheck = "4" Then
            Me.Text = Me.Text & " ความสามารถในการทำกิจวัตรประจำวัน (ADL)"
        ElseIf vFormChronicCheck = "5" Then
            Me.Text = Me.Text & " การเยี่ยมบ้าน"
        ElseIf vFormChronicCheck = "6" Then
            Me.Text = Me.Text & " การตรวจสุขภาพฟัน"
        ElseIf vFormChronicCheck = "7" Then
            Me.Text = Me.Text & " การตรวจติดตามทางห้องปฏิบัติการ (LABFU)"
            TabControl1.Visible = True
        ElseIf vFormChronicCheck = "8" Then
        End If


        ' Modes "1" to "4" share one layout because all four read m_specialpp rows and are drawn
        ' by DisplayData. The zero-width columns (ROWID, DATE_SERV, SEQ) are hidden but still hold
        ' values at fixed positions. A ListView pairs subitems with columns by position, so this
        ' order must match the order in which DisplayData adds subitems.
        If vFormChronicCheck = "1" Or vFormChronicCheck = "2" Or vFormChronicCheck = "3" Or vFormChronicCheck = "4" Then
            With ListView1
                .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
                .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
                .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
                .Columns.Add("สถานที่", 100, HorizontalAlignment.Center)
                .Columns.Add("รหัสบริการ", 100, HorizontalAlignment.Left)
                .Columns.Add("ความหมาย", 300, HorizontalAlignment.Left)
                .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left)
                .Columns.Add("หน่วยงานที่ให้บริการ", 250, HorizontalAlignment.Left)
                .Columns.Add("SEQ", 0, HorizontalAlignment.Left)
            End With
            ListView1.View = View.Details
            ListView1.GridLines = True
        ElseIf vFormChronicCheck = "5" Then
            With ListView1
                .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
                .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
                .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
                .Columns.Add("รหัสบริการ", 100, HorizontalAlignment.Left)
                .Columns.Add("ความหมาย", 300, HorizontalAlignment.Left)
                .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left)
                .Columns.Add("SEQ", 0, HorizontalAlignment.Left)
            End With
            ListView1.View = View.Details
            ListView1.GridLines = True
        ElseIf vFormChronicCheck = "6" Then
            With ListView1
                .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
                .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
                .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
                .Columns.Add("ประเภท", 80, HorizontalAlignment.Center)
                .Columns.Add("สถานที่", 80, HorizontalAlignment.Center)
                .Columns.Add("ฟันแท้ที่มี", 80, HorizontalAlignment.Center)
                .Columns.Add("ฟันแท้ที่ผุ", 80, HorizontalAlignment.Center)
                .Columns.Add("ฟันแท้ที่อุด", 80, HorizontalAlignment.Center)
                .Columns.Add("ฟันแท้ที่ถอน/หลุด", 80, HorizontalAlignment.Center)

                .Columns.Add("ฟันน้ำนมที่มี", 80, HorizontalAlignment.Center)
                .Columns.Add("ฟันน้ำนมที่ผุ", 80, HorizontalAlignment.Center)
                .Columns.Add("ฟันน้ำนมที่อุด", 80, HorizontalAlignment.Center)
                .Columns.Add("ฟันน้ำนมที่ถอน/หลุด", 80, HorizontalAlignment.Center)

                .Columns.Add("ฟลูออไรด์", 80, HorizontalAlignment.Center)
                .Columns.Add("ขูดหินน้ำลาย", 80, HorizontalAlignment.Center)
                .Columns.Add("เคลือบหลุมร่องฟัน", 120, HorizontalAlignment.Center)

                .Columns.Add("ฟันแท้ที่ต้องอุด", 80, HorizontalAlignment.Center)
                .Columns.Add("ฟันน้ำนมที่ต้องอุด", 80, HorizontalAlignment.Center)
                .Columns.Add("ฟันแท้ที่ต้องถอน", 80, HorizontalAlignment.Center)
                .Columns.Add("ฟันน้ำนมที่ต้องถอน", 80, HorizontalAlignment.Center)
                .Columns.Add("ฟันเทียม", 80, HorizontalAlignment.Center)
                .Columns.Add("คู่สบฟันแท้-ฟันแท้", 120, HorizontalAlignment.Center)
                .Columns.Add("คู่สบฟันแท้-ฟันเทียม", 120, HorizontalAlignment.Center)
                .Columns.Add("คู่สบฟันเทียม-ฟันเทียม", 120, HorizontalAlignment.Center)
                .Columns.Add("สภาวะปริทันต์", 120, HorizontalAlignment.Center)
                .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left)
            End With
            ListView1.View = View.Details
            ListView1.GridLines = True
        ElseIf vFormChronicCheck = "7" Then
            With ListView3
                ' Within an item, index 0 is this hidden raw date, index 1 is the display date and
                ' index 2 is the hidden SEQ that ListView3Action reads.
                .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Left)
                .Columns.Add("วันที่รับบริการ", 120, HorizontalAlignment.Center)
                .Columns.Add("SEQ", 0, HorizontalAlignment.Left)
            End With
            ListView3.View = View.Details
            ListView3.GridLines = True

            With ListView2
                .Columns.Add("รหัส", 0, HorizontalAlignment.Center)
                .Columns.Add("รายการ", 200, HorizontalAlignment.Left)
                .Columns.Add("ผลการตรวจ", 120, HorizontalAlignment.Center)
            End With
            ListView2.View = View.Details
            ListView2.GridLines = True

            With ListView4
                ' The hidden code sits at subitem 0, which is what ListView4Action reads to build
                ' the ListView5 query.
                .Columns.Add("รหัส", 0, HorizontalAlignment.Center)
                .Columns.Add("รายการตรวจ", 300, HorizontalAlignment.Left)
            End With
            ListView4.View = View.Details
            ListView4.GridLines = True

            With ListView5
                .Columns.Add("รหัส", 0, HorizontalAlignment.Center)
                .Columns.Add("วันที่ตรวจ", 120, HorizontalAlignment.Left)
                .Columns.Add("ผลการตรวจ", 120, HorizontalAlignment.Center)
            End With
            ListView5.View = View.Details
            ListView5.GridLines = True
        ElseIf vFormChronicCheck = "8" Then
            ' Chronic follow-up layout. The first, untitled 30-pixel column holds only the
            ' SCREEN_TYPE icon, which DisplayDataChronicFU sets as the item image. Because of it,
            ' ROWID moves to subitem 1 here, unlike in the other modes.
            With ListView1
                .Columns.Add("", 30, HorizontalAlignment.Center)
                .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
                .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
                .Columns.Add("วันที่ติดตาม", 100, HorizontalAlignment.Center)
                .Columns.Add("น้ำหนัก", 80, HorizontalAlignment.Center)
                .Columns.Add("ส่วนสูง", 80, HorizontalAlignment.Center)
                .Columns.Add("เส้นรอบเอว", 80, HorizontalAlignment.Center)
                .Columns.Add("BP", 80, HorizontalAlignment.Center)
                .Columns.Add("ตรวจเท้า", 120, HorizontalAlignment.Center)
                .Columns.Add("ตรวจตา", 120, HorizontalAlignment.Center)
                .Columns.Add("ระดับน้ำตาล", 120, HorizontalAlignment.Center)
                .Columns.Add("HBA1C", 120, HorizontalAlignment.Center)
                .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left)
            End With
            ListView1.View = View.Details
            ListView1.GridLines = True
        End If


        ' Starting the timer instead of querying here lets Load return first, so the form paints
        ' its empty columns before the database work runs in the first tick.
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' The wait cursor covers the query and the list fill, which run on the UI thread. It is set
    ''' back to the default at the end of the tick.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Timer1.Interval = 100

        If vFormChronicCheck = "1" Then
            SearchData1()
        ElseIf vFormChronicCheck = "2" Then
            SearchData2()
        ElseIf vFormChronicCheck = "3" Then
            SearchData3()
        ElseIf vFormChronicCheck = "4" Then
            SearchData4()
        ElseIf vFormChronicCheck = "5" Then
            ShowdataComserv()
        ElseIf vFormChronicCheck = "6" Then
            ShowdataDental()
        ElseIf vFormChronicCheck = "7" Then
            ' Both lab tabs are filled on the same tick: ShowLabfu1 fills ListView4 by test code
            ' and ShowLabfu2 fills ListView3 by date. ListView2 and ListView5 stay empty until a
            ' row is clicked.
            ShowLabfu1()
            ShowLabfu2()
        ElseIf vFormChronicCheck = "8" Then
            ShowdataChronicFU()
        End If

        ' Disabling the timer here makes the load run once; without this line the search would
        ' repeat at every Interval.
        Timer1.Enabled = False
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    'ดึงข้อมูลการคัดกรองซึมเศร้า
    Private Sub SearchData1()
        Dim ds As DataSet

        ' A row matches when PPSPECIAL starts with any of the six prefixes. Rows with STATUS_AF
        ' '8' are left out, and the newest DATE_SERV comes first, which is also the order of rows
        ' in ListView1. The count uses the "#,##0" format, so 1234 rows shows as 1,234.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_specialpp", " WHERE PID = '" & pPID & "' AND (PPSPECIAL LIKE '1B02%' OR PPSPECIAL LIKE '1B14%' OR PPSPECIAL LIKE '1B15%' OR PPSPECIAL LIKE '1B16%' OR PPSPECIAL LIKE '1B17%' OR PPSPECIAL LIKE '1B18%' ) AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC")

        ' An empty result clears the list directly instead of calling DisplayData, so rows from an
        ' earlier fill do not linger.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"

        Else
            Me.ListView1.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    'ดึงข้อมูลการสูบบุหรี่
    Private Sub SearchData2()
        Dim ds As DataSet

        ' Same flow as SearchData1 with the single prefix '1B5%'. LIKE matches any code that
        ' begins with those three characters.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_specialpp", " WHERE PID = '" & pPID & "' AND PPSPECIAL LIKE '1B5%' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"

        Else
            Me.ListView1.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    'ดึงข้อมูลการดื่มเครื่องดื่มแอลกอฮอล์
    Private Sub SearchData3()
        Dim ds As DataSet

        ' Same flow with the prefix '1B6%'.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_specialpp", " WHERE PID = '" & pPID & "' AND PPSPECIAL LIKE '1B6%' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"

        Else
            Me.ListView1.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    'ดึงข้อมูลความสามารถในการทำกิจวัตรประจำวัน
    Private Sub SearchData4()
        Dim ds As DataSet

        ' Same flow with '1B128%', a five-character prefix and so a narrower match than the
        ' three-character ones above.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_specialpp", " WHERE PID = '" & pPID & "' AND PPSPECIAL LIKE '1B128%' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"

        Else
            Me.ListView1.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    'ดึงข้อมูล m_specialpp
    Private Sub DisplayData(ByVal ds As DataSet)
        ' Fills ListView1 for modes "1" to "4" with one item per row. The values go in the column
        ' order built in Load: ROWID as item text, then raw date, display date, place, code, code
        ' name, provider name, unit name and SEQ. Each name comes from a separate Lc_Business
        ' lookup, so every row triggers up to three lookup calls.
        Dim ItemsX As String() = Nothing
        Dim row As DataRow
        Dim newItem As ListViewItem
        Dim STRDATE_SERV As String = ""
        Try
            ' Clearing first and then adding every row between BeginUpdate and EndUpdate keeps the
            ' list from redrawing after each item.
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For intRows As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step +1
                row = ds.Tables(0).Rows(intRows)

                ' ROWID becomes the item text, so it fills the first, zero-width column.
                newItem = ListView1.Items.Add(row.Item("ROWID"))

                If Not IsDBNull(row.Item("DATE_SERV")) Then
                    ' The raw yyyyMMdd value stays in a hidden column, and the next subitem shows
                    ' it with 543 added to the year. Substring(0, 4) is a String and 543 an
                    ' Integer, so + adds them as numbers, and & then joins the month and day. For
                    ' example, "20240315" gives 2024 + 543 = 2567, then "25670315", shown as day
                    ' 15, abbreviated March, 2567 in the current culture. A value shorter than
                    ' eight characters makes Substring throw, and the Catch reports it.
                    newItem.SubItems.Add(row.Item("DATE_SERV"))
                    newItem.SubItems.Add(Date.ParseExact(row.Item("DATE_SERV").ToString.Substring(0, 4) + 543 & row.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    ' Two empty subitems keep the later values under their own headers when the
                    ' date is null.
                    newItem.SubItems.Add("")
                    newItem.SubItems.Add("")
                End If

                ' Only "1" is shown as inside the unit (ในหน่วยฯ); every other value gets the
                ' outside-the-unit label.
                If row.Item("SERVPLACE") = "1" Then
                    newItem.SubItems.Add("ในหน่วยฯ")
                Else
                    newItem.SubItems.Add("นอกหน่วยฯ")
                End If


                ' The code and its looked-up name fill two columns. A null code puts the
                ' not-recorded text (ไม่บันทึก) in both, so the column positions stay aligned.
                If Not IsDBNull(row.Item("PPSPECIAL")) Then
                    newItem.SubItems.Add(row.Item("PPSPECIAL"))
                    newItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(row.Item("PPSPECIAL")))
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                ' PROVIDER and PPSPLACE are stored as codes and shown as the names returned by
                ' SELECT_NAME_PROVIDER and SELECT_NAME_HOSPITAL.
                If Not IsDBNull(row.Item("PROVIDER")) Then
                    newItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(row.Item("PROVIDER")))
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(row.Item("PPSPLACE")) Then
                    newItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(row.Item("PPSPLACE")))
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(row.Item("SEQ")) Then
                    newItem.SubItems.Add(row.Item("SEQ"))
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                ' Items at even indexes (0, 2, 4, ...) get the stripe colour. The status check
                ' below runs afterwards, so a row with STATUS_AF "0" turns orange whether or not
                ' it was striped.
                If (newItem.Index Mod 2 = 0) Then
                    newItem.BackColor = Color.AliceBlue
                End If

                If row.Item("STATUS_AF") = "0" Then
                    newItem.BackColor = Color.Orange
                End If

            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            ' Any exception while filling shows its message under the caption Error002. Rows added
            ' before the failure stay in the list.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'โหลดข้อมูล Community_service
    Private Sub ShowdataComserv()
        Dim ds As DataSet

        ' Home visits come from m_community_service where COMSERVICE starts with '1A', with status
        ' '8' rows excluded and the newest first.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_community_service", " WHERE PID = '" & pPID & "' AND COMSERVICE LIKE '1A%' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"

        Else
            Me.ListView1.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    'ดึงข้อมูลการเยี่ยมบ้าน
    Private Sub DisplayData2(ByVal ds As DataSet)
        ' Same fill pattern as DisplayData but for the seven-column home-visit layout. There is no
        ' place or unit column, so the row ends with the provider name and then SEQ.
        Dim ItemsX As String() = Nothing
        Dim row As DataRow
        Dim newItem As ListViewItem
        Dim STRDATE_SERV As String = ""
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For intRows As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step +1
                row = ds.Tables(0).Rows(intRows)

                newItem = ListView1.Items.Add(row.Item("ROWID"))

                If Not IsDBNull(row.Item("DATE_SERV")) Then
                    newItem.SubItems.Add(row.Item("DATE_SERV"))
                    newItem.SubItems.Add(Date.ParseExact(row.Item("DATE_SERV").ToString.Substring(0, 4) + 543 & row.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    newItem.SubItems.Add("")
                    newItem.SubItems.Add("")
                End If

                If Not IsDBNull(row.Item("COMSERVICE")) Then
                    newItem.SubItems.Add(row.Item("COMSERVICE"))
                    ' The service name shown beside the code comes from SELECT_NAME_COMSERVICE,
                    ' called once per row.
                    newItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_COMSERVICE(row.Item("COMSERVICE")))
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(row.Item("PROVIDER")) Then
                    newItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(row.Item("PROVIDER")))
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                newItem.SubItems.Add(row.Item("SEQ"))

                If (newItem.Index Mod 2 = 0) Then
                    newItem.BackColor = Color.AliceBlue
                End If

                If row.Item("STATUS_AF") = "0" Then
                    newItem.BackColor = Color.Orange
                End If

            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'โหลดข้อมูล m_dental
    Private Sub ShowdataDental()
        Dim ds As DataSet

        ' Loads all dental rows for the patient except those with status '8', newest first. Unlike
        ' modes "1" to "5", this path sets no count in Label2.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_dental ", " WHERE pID = '" & pPID & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData3(ds)
        Else
            Me.ListView1.Items.Clear()
        End If
    End Sub

    'ข้อมูลการตรวจสุขภาพฟัน
    Private Sub DisplayData3(ByVal ds As DataSet)
        ' Builds 26 subitems per row in the column order of the dental layout. Coded fields are
        ' turned into Thai labels: DENTTYPE 1 to 5, SERVPLACE 1 or 2, NEED_FLUORIDE and
        ' NEED_SCALING 1 or 2, and NPROSTHESIS 1 to 4. The tooth counts and the remaining need
        ' fields are shown as stored.
        Dim ItemsX As String() = Nothing
        Dim row As DataRow
        Dim newItem As ListViewItem
        Dim STRDATE_SERV As String = ""
        Dim STRTYPE As String = ""
        Dim STRSERVPLACE As String = ""
        Dim STRPTEETH As String = ""
        Dim STRPCARIES As String = ""
        Dim STRPFILLING As String = ""
        Dim STRPEXTRACT As String = ""

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For intRows As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step +1
                row = ds.Tables(0).Rows(intRows)

                newItem = ListView1.Items.Add(row.Item("ROWID"))

                If Not IsDBNull(row.Item("DATE_SERV")) Then
                    newItem.SubItems.Add(row.Item("DATE_SERV"))
                    newItem.SubItems.Add(Date.ParseExact(row.Item("DATE_SERV").ToString.Substring(0, 4) + 543 & row.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    newItem.SubItems.Add("")
                    newItem.SubItems.Add("")
                End If

                ' Each coded field has three outcomes: a known code shows its label, any other
                ' value shows an empty string, and null shows the not-recorded text. Every branch
                ' adds exactly one subitem, so later columns stay in place.
                If Not IsDBNull(row.Item("DENTTYPE")) Then
                    If row.Item("DENTTYPE") = "1" Then
                        newItem.SubItems.Add("หญิงตั้งครรภ์")
                    ElseIf row.Item("DENTTYPE") = "2" Then
                        newItem.SubItems.Add("ก่อนวัยเรียน")
                    ElseIf row.Item("DENTTYPE") = "3" Then
                        newItem.SubItems.Add("วัยเรียน")
                    ElseIf row.Item("DENTTYPE") = "4" Then
                        newItem.SubItems.Add("สูงอายุ")
                    ElseIf row.Item("DENTTYPE") = "5" Then
                        newItem.SubItems.Add("อื่นๆ")
                    Else
                        newItem.SubItems.Add("")
                    End If
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(row.Item("SERVPLACE")) Then
                    If row.Item("SERVPLACE") = "1" Then
                        newItem.SubItems.Add("ในหน่่วย")
                    ElseIf row.Item("SERVPLACE") = "2" Then
                        newItem.SubItems.Add("นอกหน่วย")
                    Else
                        newItem.SubItems.Add("")
                    End If
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                ' The eight tooth counts are copied as stored: permanent teeth present, decayed,
                ' filled and extracted, then the same four for deciduous teeth.
                If Not IsDBNull(row.Item("PTEETH")) Then
                    newItem.SubItems.Add(row.Item("PTEETH"))
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(row.Item("PCARIES")) Then
                    newItem.SubItems.Add(row.Item("PCARIES"))
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(row.Item("PFILLING")) Then
                    newItem.SubItems.Add(row.Item("PFILLING"))
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(row.Item("PEXTRACT")) Then
                    newItem.SubItems.Add(row.Item("PEXTRACT"))
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(row.Item("DTEETH")) Then
                    newItem.SubItems.Add(row.Item("DTEETH"))
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(row.Item("DCARIES")) Then
                    newItem.SubItems.Add(row.Item("DCARIES"))
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If


                If Not IsDBNull(row.Item("DFILLING")) Then
                    newItem.SubItems.Add(row.Item("DFILLING"))
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(row.Item("DEXTRACT")) Then
                    newItem.SubItems.Add(row.Item("DEXTRACT"))
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                ' Fluoride and scaling are decoded: 1 means done and 2 means not done.
                If Not IsDBNull(row.Item("NEED_FLUORIDE")) Then
                    If row.Item("NEED_FLUORIDE") = "1" Then
                        newItem.SubItems.Add("ทา/เคลือบ")
                    ElseIf row.Item("NEED_FLUORIDE") = "2" Then
                        newItem.SubItems.Add("ไม่ทา/เคลือบ")
                    Else
                        newItem.SubItems.Add("")
                    End If
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(row.Item("NEED_SCALING")) Then
                    If row.Item("NEED_SCALING") = "1" Then
                        newItem.SubItems.Add("ขูด")
                    ElseIf row.Item("NEED_SCALING") = "2" Then
                        newItem.SubItems.Add("ไม่ขูด")
                    Else
                        newItem.SubItems.Add("")
                    End If
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                ' NEED_SEALANT and the four need-to-fill and need-to-extract counts are shown raw,
                ' unlike fluoride and scaling above.
                If Not IsDBNull(row.Item("NEED_SEALANT")) Then
                    newItem.SubItems.Add(row.Item("NEED_SEALANT"))
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(row.Item("NEED_PFILLING")) Then
                    newItem.SubItems.Add(row.Item("NEED_PFILLING"))
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(row.Item("NEED_DFILLING")) Then
                    newItem.SubItems.Add(row.Item("NEED_DFILLING"))
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(row.Item("NEED_PEXTRACT")) Then
                    newItem.SubItems.Add(row.Item("NEED_PEXTRACT"))
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(row.Item("NEED_DEXTRACT")) Then
                    newItem.SubItems.Add(row.Item("NEED_DEXTRACT"))
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                ' Prosthesis need maps 1 to upper and lower, 2 to upper, 3 to lower and 4 to none
                ' needed.
                If Not IsDBNull(row.Item("NPROSTHESIS")) Then
                    If row.Item("NPROSTHESIS") = "1" Then
                        newItem.SubItems.Add("บนและล่าง")
                    ElseIf row.Item("NPROSTHESIS") = "2" Then
                        newItem.SubItems.Add("บน")
                    ElseIf row.Item("NPROSTHESIS") = "3" Then
                        newItem.SubItems.Add("ล่าง")
                    ElseIf row.Item("NPROSTHESIS") = "4" Then
                        newItem.SubItems.Add("ไม่ต้องใส่")
                    Else
                        newItem.SubItems.Add("")
                    End If
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                ' The three occlusion-pair counts and GUM are shown as stored.
                If Not IsDBNull(row.Item("PERMANENT_PERMA")) Then
                    newItem.SubItems.Add(row.Item("PERMANENT_PERMA"))
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(row.Item("PERMANENT_PROST")) Then
                    newItem.SubItems.Add(row.Item("PERMANENT_PROST"))
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(row.Item("PROSTHESIS_PROST")) Then
                    newItem.SubItems.Add(row.Item("PROSTHESIS_PROST"))
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(row.Item("GUM")) Then
                    newItem.SubItems.Add(row.Item("GUM"))
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(row.Item("PROVIDER")) Then
                    newItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(row.Item("PROVIDER")))
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                If (newItem.Index Mod 2 = 0) Then
                    newItem.BackColor = Color.MintCream
                End If

                ' STATUS_AF is compared with the number 0 rather than the string "0", so VB
                ' converts the field value to a number before comparing. A stored "0" matches,
                ' just as it does in DisplayData.
                If row.Item("STATUS_AF") = 0 Then
                    newItem.BackColor = Color.Orange
                End If

            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'ITEM1
    Private Sub ShowLabfu1()
        Dim ds As DataSet
        ' Returns one row per distinct LAB_CODE the patient has where SEND43 is '1'. IFNULL turns
        ' a null SEND43 into '', so those rows drop out. The test description comes from
        ' l_labprice, and rows are sorted by it.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.LAB_CODE,B.LAB_DESC AS LABNAME", " m_lab A JOIN l_labprice B ON(A.LAB_CODE = B.LAB_CODE)  ", "WHERE A.PID = '" & pPID & "' " & _
                                      " AND IFNULL(SEND43,'') = '1' " & _
                                      " GROUP BY A.LAB_CODE ORDER BY B.LAB_DESC")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayDataLab1(ds)
            ' The tab caption carries the row count; three distinct codes give "[3]" after the
            ' label.
            TabPage1.Text = "แยกตามประเภทการตรวจ [" & ds.Tables(0).Rows.Count & "]"
        Else
            ListView4.Items.Clear()
            ' An empty result still resets the caption to [0], so a previous count is not left on
            ' the tab.
            TabPage1.Text = "แยกตามประเภทการตรวจ [0]"
        End If
    End Sub
    Private Sub ShowLabfu2()
        Dim ds As DataSet
        ' Groups the same filtered lab rows by DATE_SERV, giving one entry per exam date, newest
        ' first. The SEQ returned with each date group is the key that ListView3Action later uses
        ' to fetch that date's tests.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.DATE_SERV,A.SEQ", " m_lab A JOIN l_labprice B ON(A.LAB_CODE = B.LAB_CODE)  ", "WHERE A.PID = '" & pPID & "' " & _
                                      " AND IFNULL(SEND43,'') = '1' " & _
                                      " GROUP BY A.DATE_SERV ORDER BY A.DATE_SERV DESC")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayDataLab2(ds)
            TabPage2.Text = "แยกตามวันที่ตรวจ [" & ds.Tables(0).Rows.Count & "]"
        Else
            ListView3.Items.Clear()
            TabPage2.Text = "แยกตามวันที่ตรวจ [0]"
        End If
    End Sub

    Private Sub DisplayDataLab1(ByVal ds As DataSet)
        ' Fills ListView4 with the hidden LAB_CODE and the visible test name. Even rows get
        ' LightBlue, and there is no status colouring because the query returns no status column.
        Dim ItemsX As String() = Nothing
        Dim row As DataRow
        Dim newItem As ListViewItem
        Dim STRDATE_SERV As String = ""
        Try
            ListView4.Items.Clear()
            ListView4.BeginUpdate()
            For intRows As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step +1
                row = ds.Tables(0).Rows(intRows)
                ' A LAB_CODE equal to "" gives an empty item text; the item is still added, so
                ' each result row gets a line.
                If row.Item("LAB_CODE") <> "" Then
                    newItem = ListView4.Items.Add(row.Item("LAB_CODE"))
                Else
                    newItem = ListView4.Items.Add("")
                End If

                If Not IsDBNull(row.Item("LABNAME")) Then
                    newItem.SubItems.Add(row.Item("LABNAME"))
                Else
                    newItem.SubItems.Add("")
                End If


                If (newItem.Index Mod 2 = 0) Then
                    newItem.BackColor = Color.LightBlue
                End If

            Next
            ListView4.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub DisplayDataLab2(ByVal ds As DataSet)
        ' Fills ListView3 with one item per exam date: the raw date as item text, the display
        ' date, and then SEQ at subitem 2, which is the index ListView3Action reads.
        Dim ItemsX As String() = Nothing
        Dim row As DataRow
        Dim newItem As ListViewItem
        Dim STRDATE_SERV As String = ""
        Dim STRHOS As String = ""
        Dim STRID As String = ""
        Dim strIDNAME As String = ""
        Dim STRNAME As String = ""
        Dim STRCODE As String = ""
        Dim strRESULT As String = ""

        Dim STRtitle As String = ""
        Dim STRrefer As String = ""

        Try
            ListView3.Items.Clear()
            ListView3.BeginUpdate()
            For intRows As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step +1
                row = ds.Tables(0).Rows(intRows)
                newItem = ListView3.Items.Add(row.Item("DATE_SERV"))

                If Not IsDBNull(row.Item("DATE_SERV")) Then
                    ' Same conversion as DisplayData: the stored year plus 543, followed by the
                    ' month and day.
                    newItem.SubItems.Add(Date.ParseExact(row.Item("DATE_SERV").ToString.Substring(0, 4) + 543 & row.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    newItem.SubItems.Add("")
                End If

                If Not IsDBNull(row.Item("SEQ")) Then
                    newItem.SubItems.Add(row.Item("SEQ"))
                Else
                    newItem.SubItems.Add("")
                End If

                newItem.SubItems.Add(STRrefer)
                If (newItem.Index Mod 2 = 0) Then
                    newItem.BackColor = Color.LightBlue
                End If
            Next
            ListView3.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message & STRDATE_SERV & STRHOS, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListView4Action()
        ' Copies the hidden LAB_CODE of the selected ListView4 item into tmpSEQ; with several
        ' items selected, the loop keeps the last one. It then loads every result for that code
        ' and patient where SEND43 is '1', newest first, into ListView5. If none match, it clears
        ' ListView5.
        Dim ds As DataSet
        For i As Integer = 0 To ListView4.SelectedItems.Count - 1 Step +1
            Dim item1 As ListViewItem = ListView4.SelectedItems(i)

            tmpSEQ = item1.SubItems(0).Text
        Next
        ' The code is placed between quotes as text. Sorting by DATE_SERV DESC puts the latest
        ' result at the top of ListView5.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.LAB_CODE,DATE_SERV,LABRESULT", " m_lab A JOIN l_labprice B ON(A.LAB_CODE = B.LAB_CODE)  ",
                                      " WHERE A.LAB_CODE = '" & tmpSEQ & "'" &
                                      " AND PID = '" & pPID & "' " &
                                      " AND IFNULL(SEND43,'') = '1' " &
                                      " ORDER BY DATE_SERV DESC ")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData5_2(ds)
        Else
            ListView5.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Any click in ListView4 reruns the detail query for its current selection.
    ''' </summary>
    Private Sub ListView4_Click(sender As Object, e As EventArgs) Handles ListView4.Click
        ListView4Action()
    End Sub
    Private Sub DisplayData5_2(ByVal ds As DataSet)

        ' Fills ListView5 with the hidden code, display date and LABRESULT for each row. A null
        ' code becomes "-", and a null date or result becomes an empty cell.
        Dim ItemsX As String() = Nothing
        Dim row As DataRow
        Dim newItem As ListViewItem

        Dim RESULT2 As String
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try
            ListView5.Items.Clear()
            ListView5.BeginUpdate()
            For intRows As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step +1
                row = ds.Tables(0).Rows(intRows)
                RESULT2 = ""
                If Not IsDBNull(row.Item("LAB_CODE")) Then
                    newItem = ListView5.Items.Add(row.Item("LAB_CODE"))
                Else
                    newItem = ListView5.Items.Add("-")
                End If


                If Not IsDBNull(row.Item("DATE_SERV")) Then
                    ' The display date uses the same year-plus-543 conversion as the other lists.
                    newItem.SubItems.Add(Date.ParseExact(row.Item("DATE_SERV").ToString.Substring(0, 4) + 543 & row.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    newItem.SubItems.Add("")
                End If

                If Not IsDBNull(row.Item("LABRESULT")) Then
                    newItem.SubItems.Add(row.Item("LABRESULT"))
                Else
                    newItem.SubItems.Add("")
                End If

                If (newItem.Index Mod 2 = 0) Then
                    newItem.BackColor = Color.AliceBlue
                End If
            Next
            ListView5.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListView3Action()
        ' Takes SEQ from the selected ListView3 item, then lists the tests recorded under that SEQ
        ' where SEND43 is '1', sorted by test description, in ListView2. If none match, it clears
        ' ListView2.
        Dim ds As DataSet
        For i As Integer = 0 To ListView3.SelectedItems.Count - 1 Step +1
            Dim item1 As ListViewItem = ListView3.SelectedItems(i)

            ' SubItems(2) is the hidden SEQ column; index 0 would give the raw date stored as item
            ' text.
            tmpSEQ = item1.SubItems(2).Text
        Next
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.LAB_CODE,B.LAB_DESC AS LABNAME,A.LABRESULT ", " m_lab A JOIN l_labprice B ON(A.LAB_CODE = B.LAB_CODE)  ",
                                      "WHERE A.SEQ = '" & tmpSEQ & "' " &
                                      " AND IFNULL(SEND43,'') = '1' " &
                                      " ORDER BY B.LAB_DESC")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData1(ds)
        Else
            ListView2.Items.Clear()
        End If
    End Sub

    Private Sub DisplayData1(ByVal ds As DataSet)
        ' Fills ListView2 with the hidden code, test name and result. A null name or result shows
        ' as an empty cell.
        Dim ItemsX As String() = Nothing
        Dim row As DataRow
        Dim newItem As ListViewItem

        Dim RESULT2 As String = ""

        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For intRows As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step +1
                row = ds.Tables(0).Rows(intRows)
                ' An empty LAB_CODE gives an empty item text, so the row still appears.
                If row.Item("LAB_CODE") <> "" Then
                    newItem = ListView2.Items.Add(row.Item("LAB_CODE"))
                Else
                    newItem = ListView2.Items.Add("")
                End If

                If Not IsDBNull(row.Item("LABNAME")) Then
                    newItem.SubItems.Add(row.Item("LABNAME"))
                Else
                    newItem.SubItems.Add("")
                End If

                If Not IsDBNull(row.Item("LABRESULT")) Then
                    newItem.SubItems.Add(row.Item("LABRESULT"))
                Else
                    newItem.SubItems.Add("")
                End If

                If (newItem.Index Mod 2 = 0) Then
                    newItem.BackColor = Color.LightBlue
                End If
            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clicking a date in ListView3 refreshes ListView2 with the tests for that date.
    ''' </summary>
    Private Sub ListView3_Click(sender As Object, e As EventArgs) Handles ListView3.Click
        ListView3Action()
    End Sub

    'โหลดข้อมูล m_chronicfu
    Private Sub ShowdataChronicFU()
        Dim ds As DataSet

        ' Loads follow-up rows from m_chronicfu for the patient, with status '8' excluded and the
        ' newest first. Like the dental mode, it sets no count label.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "  m_chronicfu ", " WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayDataChronicFU(ds)
        Else
            Me.ListView1.Items.Clear()
        End If
    End Sub

    'ข้อมูลการติดตามผู้ป่วยโรคเรื้อรัง
    Private Sub DisplayDataChronicFU(ByVal ds As DataSet)
        Dim ItemsX As String() = Nothing
        Dim row As DataRow
        Dim newItem As ListViewItem
        Dim STRDATE_SERV As String = ""
        Dim STRdatealias As String = ""

        ' ImageList2 must be attached before any items are added, so that the image indexes below
        ' refer to its images.
        ListView1.SmallImageList = ImageList2

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For intRows As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step +1
                row = ds.Tables(0).Rows(intRows)

                ' SCREEN_TYPE "1" to "7" selects image index 0 to 6, one less than the code; for
                ' example, "4" gives index 3. Any other value, and a null, falls back to index 2,
                ' the same image as code "3".
                If Not IsDBNull(row.Item("SCREEN_TYPE")) Then
                    If row.Item("SCREEN_TYPE") = "7" Then
                        newItem = ListView1.Items.Add("", 6)
                    ElseIf row.Item("SCREEN_TYPE") = "6" Then
                        newItem = ListView1.Items.Add("", 5)
                    ElseIf row.Item("SCREEN_TYPE") = "5" Then
                        newItem = ListView1.Items.Add("", 4)
                    ElseIf row.Item("SCREEN_TYPE") = "4" Then
                        newItem = ListView1.Items.Add("", 3)
                    ElseIf row.Item("SCREEN_TYPE") = "3" Then
                        newItem = ListView1.Items.Add("", 2)
                    ElseIf row.Item("SCREEN_TYPE") = "2" Then
                        newItem = ListView1.Items.Add("", 1)
                    ElseIf row.Item("SCREEN_TYPE") = "1" Then
                        newItem = ListView1.Items.Add("", 0)
                    Else
                        newItem = ListView1.Items.Add("", 2)
                    End If
                Else
                    newItem = ListView1.Items.Add("", 2)
                End If

                ' ROWID is subitem 1 here because the item text is the empty icon cell.
                newItem.SubItems.Add(row.Item("ROWID"))
                If Not IsDBNull(row.Item("DATE_SERV")) Then
                    newItem.SubItems.Add(row.Item("DATE_SERV"))
                    ' The visible date uses the same year-plus-543 conversion as the other lists.
                    newItem.SubItems.Add(Date.ParseExact(row.Item("DATE_SERV").ToString.Substring(0, 4) + 543 & row.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    STRdatealias = Date.ParseExact(row.Item("DATE_SERV").ToString.Substring(0, 4) + 543 & row.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    newItem.SubItems.Add("")
                    newItem.SubItems.Add("")
                End If

                If Not IsDBNull(row.Item("WEIGHT")) Then
                    newItem.SubItems.Add(row.Item("WEIGHT"))
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(row.Item("HEIGHT")) Then
                    newItem.SubItems.Add(row.Item("HEIGHT"))
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(row.Item("WAIST_CM")) Then
                    newItem.SubItems.Add(row.Item("WAIST_CM"))
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                ' Blood pressure needs both parts: SBP 130 and DBP 80 show as "130/80". If either
                ' is null, the cell shows the not-recorded text.
                If Not IsDBNull(row.Item("SBP")) And Not IsDBNull(row.Item("DBP")) Then
                    newItem.SubItems.Add(row.Item("SBP") & "/" & row.Item("DBP"))
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                ' FOOT maps 1 to normal, 2 to not examined, 3 to abnormal and 9 to unknown. Any
                ' other code leaves the cell empty.
                If Not IsDBNull(row.Item("FOOT")) Then
                    If row.Item("FOOT") = "1" Then
                        newItem.SubItems.Add("ปกติ")
                    ElseIf row.Item("FOOT") = "2" Then
                        newItem.SubItems.Add("ไม่ตรวจ")
                    ElseIf row.Item("FOOT") = "3" Then
                        newItem.SubItems.Add("ไม่ปกติ")
                    ElseIf row.Item("FOOT") = "9" Then
                        newItem.SubItems.Add("ไม่ทราบ")
                    Else
                        newItem.SubItems.Add("")
                    End If
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If


                ' RETINA codes 1 to 4 pair normal or abnormal with the exam method (scope or
                ' camera); 8 means not examined and 9 means unknown.
                If Not IsDBNull(row.Item("RETINA")) Then
                    If row.Item("RETINA") = "1" Then
                        newItem.SubItems.Add("ปกติ (Scope)")
                    ElseIf row.Item("RETINA") = "2" Then
                        newItem.SubItems.Add("ปกติ (Camera)")
                    ElseIf row.Item("RETINA") = "3" Then
                        newItem.SubItems.Add("ผิดปกติ (Scope)")
                    ElseIf row.Item("RETINA") = "4" Then
                        newItem.SubItems.Add("ผิดปกติ (Camera)")
                    ElseIf row.Item("RETINA") = "8" Then
                        newItem.SubItems.Add("ไม่ตรวจ")
                    ElseIf row.Item("RETINA") = "9" Then
                        newItem.SubItems.Add("ไม่ทราบ")
                    Else
                        newItem.SubItems.Add("")
                    End If
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                ' A null FBS is shown as not examined (ไม่ตรวจ) rather than not recorded, while a
                ' null HA1C shows as an empty cell.
                If Not IsDBNull(row.Item("FBS")) Then
                    newItem.SubItems.Add(row.Item("FBS"))
                Else
                    newItem.SubItems.Add("ไม่ตรวจ")
                End If

                If Not IsDBNull(row.Item("HA1C")) Then
                    newItem.SubItems.Add(row.Item("HA1C"))
                Else
                    newItem.SubItems.Add("")
                End If
                If Not IsDBNull(row.Item("PROVIDER")) Then
                    newItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(row.Item("PROVIDER")))
                Else
                    newItem.SubItems.Add("ไม่บันทึก")
                End If

                If (newItem.Index Mod 2 = 0) Then
                    newItem.BackColor = Color.MintCream
                End If

                ' Status 0 rows turn orange after the MintCream stripe, using the same numeric
                ' comparison as DisplayData3.
                If row.Item("STATUS_AF") = 0 Then
                    newItem.BackColor = Color.Orange
                End If

            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
