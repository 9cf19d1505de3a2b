' Shows per-provider counts of patients from the chronic-disease table living in the homes linked
' to each provider, lists the individual patients for one chosen provider, and feeds both views
' into local RDLC reports. cmdProcess_Click runs one aggregate query, and DisplayData2 turns the
' result into ListView1 rows and a report table in dsRpt. Choosing a provider in cboPROVIDER fills
' txtPROVIDER and cboVHID; Button1_Click then runs ShowData, whose filtered query DisplayData
' renders into ListView2 and dsRpt2. Each print button stays disabled until its step has produced
' rows, because each print handler reads Tables(0) of its data set. All SQL goes through
' ClsBusiness.Lc_Business.SELECT_TABLE as a select list, a FROM clause and a WHERE tail.
Imports Microsoft.Reporting.WinForms

Public Class frmDFT_chronic
    ''' <summary>
    ''' Holds the table built by DisplayData2 for the first report. cmdPrintReport1 reads Tables(0),
    ''' so each run replaces the previous table instead of adding to it.
    ''' </summary>
    Dim dsRpt As DataSet = New DataSet
    ''' <summary>
    ''' Plays the same role for the patient list: DisplayData fills it and cmdPrintReport2 reads
    ''' Tables(0).
    ''' </summary>
    Dim dsRpt2 As DataSet = New DataSet
    ''' <summary>
    ''' Receives each volunteer table built in cboPROVIDER_SelectionChangeCommitted.
    ''' </summary>
    Dim dsRpt3 As DataSet = New DataSet
    ''' <summary>
    ''' One ReportDataSource shared by both print handlers. Each handler overwrites its Name and
    ''' Value before adding it to a newly created viewer.
    ''' </summary>
    Private CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
    Dim tmpProvier As String = ""
    Dim tmpProvierName As String = ""
    Dim tmpProvierNameType As String = ""

    ''' <summary>
    ''' Turns a value into text to place between single quotes in the SQL strings below. Nothing or
    ''' DBNull becomes an empty string, and each backslash and each single quote is doubled, so
    ''' O'Neil becomes O''Neil and a\b becomes a\\b. Callers still write the surrounding quotes
    ''' themselves.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return CStr(value).Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub frmDFT_chronic_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Printing stays blocked until a query has filled dsRpt or dsRpt2, since the print
        ' handlers index Tables(0) directly.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        With Me.ListView1
            .Columns.Add("ลำดับ", 60, HorizontalAlignment.Center)
            ' A width of 0 keeps the provider key in each row as SubItems(1) without showing it.
            ' The column order here must match the order of SubItems.Add calls in DisplayData2.
            .Columns.Add("PROVIDER", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("ประเภทบุคลากร", 200, HorizontalAlignment.Left)
            .Columns.Add("ครัวเรือน", 100, HorizontalAlignment.Right)
            .Columns.Add("เบาหวาน", 100, HorizontalAlignment.Right)
            .Columns.Add("ความดันฯ", 100, HorizontalAlignment.Right)
            .Columns.Add("เบาหวานและความดันฯ", 120, HorizontalAlignment.Right)
            .Columns.Add("ทั้งหมด", 100, HorizontalAlignment.Right)
        End With
        Me.ListView1.View = View.Details
        Me.ListView1.GridLines = True
        With Me.ListView2
            ' ROWID is the item text and is hidden at width 0. The remaining columns must stay in
            ' the order in which DisplayData adds subitems, including the two birth-date cells it
            ' adds even when they are blank.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("โรคเรื้อรัง", 200, HorizontalAlignment.Left)
            .Columns.Add("ที่อยู่", 250, HorizontalAlignment.Left)
            .Columns.Add("อสม.", 120, HorizontalAlignment.Left)
        End With
        Me.ListView2.View = View.Details
        Me.ListView2.GridLines = True

        'Call shot PROVIDER
        Dim ds2 As DataSet
        ' Lists providers with STATUS_AF '1' that have at least one n_vhid link, because the join
        ' is an inner join. GROUP BY gives one row per provider, ordered by provider type, with
        ' the display name built from the prename lookup plus NAME and LNAME.
        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("A.PROVIDER,CONCAT(C.PRENAME,NAME,' ',LNAME) AS PROVIDER_NAME", " m_provider A JOIN " & _
                                 " n_vhid B ON(A.PROVIDER = B.PROVIDER) JOIN l_prename C ON(A.PRENAME = C.PRENAME_CODE) ", _
                                 " WHERE A.STATUS_AF = '1' GROUP BY A.PROVIDER ORDER BY A.PROVIDERTYPE  ")

        ' With no providers the combo stays unbound and txtPROVIDER stays empty, so ShowData stops
        ' with its message.
        If ds2.Tables(0).Rows.Count > 0 Then
            ' SelectionChangeCommitted is raised only by a user choice, so this binding and the
            ' SelectedValue assignment do not copy anything into txtPROVIDER.
            With cboPROVIDER
                .DataSource = ds2.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = 0
            End With
        End If
    End Sub

    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        ' Builds one row per active provider with five DISTINCT counts over the chronic rows of
        ' people whose home VHVID is linked to that provider, all limited to TYPEDISCH '03'.
        ' HID_COUNT counts households. Dm_COUNT counts people matching E10–E14 whose PID has no I1
        ' row, HT_COUNT counts the reverse, DMHT_COUNT counts people with an I1 row whose PID also
        ' has an E row, and ALL_COUNT counts people with either.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PRENAME,A.NAME,A.LNAME,A.PROVIDERTYPE,REGISTERNO,A.PROVIDER," & _
                                "COUNT(DISTINCT(CASE WHEN ((E.CHRONIC LIKE '%E10%' OR E.CHRONIC LIKE '%E11%' OR " & _
                                "E.CHRONIC LIKE '%E12%' OR E.CHRONIC LIKE '%E13%' OR E.CHRONIC LIKE '%E14%')" & _
                                " OR (E.CHRONIC LIKE '%I1%')) AND TYPEDISCH = '03'  THEN D.HID END)) AS HID_COUNT," & _
                                "COUNT(DISTINCT(CASE WHEN (E.CHRONIC LIKE '%E10%' OR E.CHRONIC LIKE '%E11%' OR E.CHRONIC LIKE '%E12%'" & _
                                " OR E.CHRONIC LIKE '%E13%' OR E.CHRONIC LIKE '%E14%') AND E.PID NOT IN(SELECT PID FROM m_chronic" & _
                                " WHERE CHRONIC LIKE '%I1%' AND TYPEDISCH = '03') AND TYPEDISCH = '03'" & _
                                " THEN E.PID END)) AS Dm_COUNT," & _
                                "COUNT(DISTINCT(CASE WHEN E.CHRONIC LIKE '%I1%' AND" & _
                                " E.PID NOT IN(SELECT PID FROM m_chronic WHERE (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR" & _
                                " CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND TYPEDISCH = '03') " & _
                                " AND TYPEDISCH = '03' THEN E.PID END)) AS HT_COUNT," & _
                                "COUNT(DISTINCT(CASE WHEN (E.CHRONIC LIKE '%I1%' AND" & _
                                " E.PID IN(SELECT PID FROM m_chronic WHERE (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR" & _
                                " CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND TYPEDISCH = '03')) " & _
                                " AND TYPEDISCH = '03' THEN E.PID END)) AS DMHT_COUNT," & _
                                "COUNT(DISTINCT(CASE WHEN ((E.CHRONIC LIKE '%E10%' OR E.CHRONIC LIKE '%E11%' OR E.CHRONIC LIKE '%E12%'" & _
                                " OR E.CHRONIC LIKE '%E13%' OR E.CHRONIC LIKE '%E14%') OR (E.CHRONIC LIKE '%I1%')) AND TYPEDISCH = '03' " & _
                                " THEN E.PID END)) AS ALL_COUNT", " m_provider A JOIN  n_vhid B ON(A.PROVIDER = B.PROVIDER)" & _
                                " LEFT JOIN m_home C ON(B.VHID = C.VHVID)" & _
                                " LEFT JOIN m_person D ON(C.HID = D.HID) JOIN m_chronic E ON(D.PID = E.PID) ", _
                                " WHERE A.STATUS_AF = '1' GROUP BY A.PROVIDER ORDER BY A.PROVIDERTYPE  ")
        ' Example: one person with an E11 row and an I10 row adds 1 to DMHT_COUNT and ALL_COUNT
        ' and 0 to the other person counts, while a person with only an E11 row adds 1 to Dm_COUNT
        ' and ALL_COUNT. The NOT IN and IN subqueries search all of m_chronic, not only rows
        ' reached through the provider. The inner join to m_chronic drops providers with no
        ' chronic rows.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            cmdPrintReport1.Enabled = True
        Else
            ' Clearing on an empty result stops the list from still showing figures from an
            ' earlier run.
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Renders the per-provider counts into ListView1 and, in the same pass, into a 13-column
    ''' string table that ends up as the only table in dsRpt. The last list row is a total row built
    ''' from running sums. Any exception stops the fill and is reported in a message box.
    ''' </summary>
    Private Sub DisplayData2(ds As DataSet)
        Dim oneRow As DataRow() = Nothing
        Dim dc1, dc2, dc3, dc4, dc5, dc6, dc7, dc8, dc9, dc10, dc11, dc12, dc13 As DataColumn
        Dim no, planName2, planName, strProvider, prename, PROVIDERTYPE_NAME, hn, cid, fullname, age_y, age_m, age_d, rstatuscode, status, strPOPTYPE, rstatuscode_all, chronic_all, chronic_name, address_pid, vhvid As String
        Dim objItem As ListViewItem
        planName2 = ""
        planName = ""
        PROVIDERTYPE_NAME = ""
        no = ""

        Dim dsTemp As New DataTable
        dsTemp.Clear()
        ' All 13 report columns are typed as strings. This method fills FIELD1 to FIELD10, so
        ' FIELD11 to FIELD13 stay unset in every row.
        dc1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        dc2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dc3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dc4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        dc5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        dc6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        dc7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        dc8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        dc9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        dc10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        dc11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        dc12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        dc13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        dsTemp.Columns.Add(dc1)
        dsTemp.Columns.Add(dc2)
        dsTemp.Columns.Add(dc3)
        dsTemp.Columns.Add(dc4)
        dsTemp.Columns.Add(dc5)
        dsTemp.Columns.Add(dc6)
        dsTemp.Columns.Add(dc7)
        dsTemp.Columns.Add(dc8)
        dsTemp.Columns.Add(dc9)
        dsTemp.Columns.Add(dc10)
        dsTemp.Columns.Add(dc11)
        dsTemp.Columns.Add(dc12)
        dsTemp.Columns.Add(dc13)

        ' Running totals for the footer row. dm14 to dm18 follow HID_COUNT, Dm_COUNT, HT_COUNT,
        ' DMHT_COUNT and ALL_COUNT in that order.
        Dim dm14 As Integer = 0
        Dim dm15 As Integer = 0
        Dim dm16 As Integer = 0
        Dim dm17 As Integer = 0
        Dim dm18 As Integer = 0
        Dim dm19 As Integer = 0
        Try
            ListView1.Items.Clear()
            Me.ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                Dim row As DataRow
                row = ds.Tables(0).Rows(i)

                ' The sequence number starts at 1 and serves as both the first list column and
                ' FIELD3 of the report row.
                no = i + 1
                objItem = ListView1.Items.Add(no)
                If Not IsDBNull(row("PROVIDER")) Then
                    objItem.SubItems.Add(row("PROVIDER"))
                Else
                    objItem.SubItems.Add("")
                End If
                If Not IsDBNull(row("PRENAME")) Then
                    prename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(row("PRENAME"))
                End If
                objItem.SubItems.Add(prename & row("NAME") & " " & row("LNAME"))
                If Not IsDBNull(row("PROVIDERTYPE")) Then
                    PROVIDERTYPE_NAME = ClsBusiness.Lc_Business.SELECT_PROVIDERTYPE(row("PROVIDERTYPE"))
                    objItem.SubItems.Add(PROVIDERTYPE_NAME)
                Else
                    objItem.SubItems.Add("-")
                End If

                ' The "#,##0" format adds group separators, so 1234 shows as 1,234. The same
                ' values are converted again below for the totals.
                objItem.SubItems.Add(CInt(row("HID_COUNT")).ToString("#,##0"))
                objItem.SubItems.Add(CInt(row("Dm_COUNT")).ToString("#,##0"))
                objItem.SubItems.Add(CInt(row("HT_COUNT")).ToString("#,##0"))
                objItem.SubItems.Add(CInt(row("DMHT_COUNT")).ToString("#,##0"))
                objItem.SubItems.Add(CInt(row("ALL_COUNT")).ToString("#,##0"))

                ' Index is zero-based, so the first, third, fifth and later odd-numbered rows get
                ' the tint.
                If objItem.Index Mod 2 = 0 Then
                    'จัดสีสลับแถว
                    objItem.BackColor = Color.MintCream
                End If

                dm14 = dm14 + CInt(row("HID_COUNT"))
                dm15 = dm15 + CInt(row("Dm_COUNT"))
                dm16 = dm16 + CInt(row("HT_COUNT"))
                dm17 = dm17 + CInt(row("DMHT_COUNT"))
                dm18 = dm18 + CInt(row("ALL_COUNT"))

                ' Clearing on each pass detaches the table from the last run. The new dsTemp is
                ' attached once after the loop, so dsRpt finishes with exactly one table.
                dsRpt.Tables.Clear()
                Dim nrow = dsTemp.NewRow()
                ' Every report row repeats the same header text: the service-unit name for vHcode,
                ' with the abbreviation replaced by its full form, plus a fixed title in FIELD2.
                nrow("FIELD1") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                nrow("FIELD2") = "รายงานแสดงจำนวนผู้ป่วยเบาหวานและความดันโลหติสูงที่รับผิดชอบ"
                nrow("FIELD3") = no
                nrow("FIELD4") = prename & row("NAME") & " " & row("LNAME")
                nrow("FIELD5") = PROVIDERTYPE_NAME
                ' The counts go into string columns as plain digits, without the grouping used in
                ' the list.
                nrow("FIELD6") = row("HID_COUNT")
                nrow("FIELD7") = row("Dm_COUNT")
                nrow("FIELD8") = row("HT_COUNT")
                nrow("FIELD9") = row("DMHT_COUNT")
                nrow("FIELD10") = row("ALL_COUNT")
                dsTemp.Rows.Add(nrow)
            Next
            ' Footer row: three blank cells, then the label in the type column, so the five totals
            ' line up under the count columns. It is added to the list only and not to the report
            ' table.
            objItem = ListView1.Items.Add("")
            objItem.SubItems.Add("")
            objItem.SubItems.Add("")
            objItem.SubItems.Add("รวม")
            objItem.SubItems.Add(dm14.ToString("#,##0"))
            objItem.SubItems.Add(dm15.ToString("#,##0"))
            objItem.SubItems.Add(dm16.ToString("#,##0"))
            objItem.SubItems.Add(dm17.ToString("#,##0"))
            objItem.SubItems.Add(dm18.ToString("#,##0"))
            dsRpt.Tables.Add(dsTemp) 'เพิ่ม table
            Me.ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on a user choice in cboPROVIDER. Copies the provider key into txtPROVIDER, which
    ''' ShowData requires and uses for its D.PROVIDER filter. Then loads the people whose PID
    ''' appears as VHID in n_vhid for that provider, one row per PID, sorted by name.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
        'โหลด อสม
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PID,CID,PRENAME,NAME,LNAME", "m_person A LEFT JOIN m_home B ON(A.PID = B.VHVID) JOIN " & _
                                " n_vhid C ON(A.PID = C.VHID)   ", "WHERE C.PROVIDER = '" & SqlText(cboPROVIDER.SelectedValue) & _
                               "' GROUP BY PID ORDER BY NAME, LNAME ")
        Dim no, planName2, planName As String
        planName2 = ""
        planName = ""
        no = ""

        Dim dsTemp As New DataTable
        dsTemp.Clear()
        Dim dc7, dc8 As DataColumn
        Dim hidrows As DataRow() = Nothing
        dc7 = New DataColumn("FIELD1", Type.GetType("System.String"))
        dc8 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dsTemp.Columns.Add(dc7)
        dsTemp.Columns.Add(dc8)

        If ds.Tables(0).Rows.Count > 0 Then
            For i = 0 To ds.Tables(0).Rows.Count - 1
                Dim row2 As DataRow
                row2 = ds.Tables(0).Rows(i)
                Dim nrow = dsTemp.NewRow()
                ' Names are stored encoded and pass through ModEnCrypt.Decode, while the prename
                ' code becomes text through a lookup. FIELD2 keeps the PID as the combo value,
                ' which ShowData compares with D.VHID when chkVHID is checked.
                nrow("FIELD1") = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(row2("PRENAME")) & ModEnCrypt.Decode(row2("NAME")) & " " & ModEnCrypt.Decode(row2("LNAME"))
                nrow("FIELD2") = row2("PID")
                dsTemp.Rows.Add(nrow)
            Next
            dsRpt3.Tables.Add(dsTemp) 'เพิ่ม table
        End If
        ' dsTemp is bound even when it is empty, so a provider with no linked people leaves
        ' cboVHID with no items. SqlText then turns its Nothing value into an empty string in
        ' ShowData.
        With cboVHID
            .DataSource = dsTemp
            .DisplayMember = "FIELD1"
            .ValueMember = "FIELD2"
            If dsTemp.Rows.Count > 0 Then
                .SelectedIndex = 0
            End If
        End With

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Cursor.Current = Cursors.WaitCursor
        Call ShowData()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' CheckBox1 to CheckBox5 act as one choice group: clicking a box so that it becomes checked
    ''' clears the other four. Clicking a checked box off leaves all five clear. CheckBox5 adds no
    ''' SQL condition in ShowData and only sets the report subtitle.
    ''' </summary>
    Private Sub CheckBox5_Click(sender As Object, e As EventArgs) Handles CheckBox5.Click
        If CheckBox5.Checked = True Then
            CheckBox1.Checked = False
            CheckBox2.Checked = False
            CheckBox3.Checked = False
            CheckBox4.Checked = False
        End If
    End Sub
    Private Sub CheckBox1_Click(sender As Object, e As EventArgs) Handles CheckBox1.Click
        If CheckBox1.Checked = True Then
            CheckBox4.Checked = False
            CheckBox2.Checked = False
            CheckBox3.Checked = False
            CheckBox5.Checked = False
        End If
    End Sub
    Private Sub CheckBox2_Click(sender As Object, e As EventArgs) Handles CheckBox2.Click
        If CheckBox2.Checked = True Then
            CheckBox1.Checked = False
            CheckBox4.Checked = False
            CheckBox3.Checked = False
            CheckBox5.Checked = False
        End If
    End Sub
    Private Sub CheckBox3_Click(sender As Object, e As EventArgs) Handles CheckBox3.Click
        If CheckBox3.Checked = True Then
            CheckBox1.Checked = False
            CheckBox2.Checked = False
            CheckBox4.Checked = False
            CheckBox5.Checked = False
        End If
    End Sub
    Private Sub CheckBox4_Click(sender As Object, e As EventArgs) Handles CheckBox4.Click
        If CheckBox4.Checked = True Then
            CheckBox1.Checked = False
            CheckBox2.Checked = False
            CheckBox3.Checked = False
            CheckBox5.Checked = False
        End If
    End Sub


    ''' <summary>
    ''' Builds the patient-list query for the provider in txtPROVIDER from the ticked options and
    ''' passes a non-empty result to DisplayData. Each option appends an AND clause, starting with a
    ''' space, to the WHERE tail. Rows come from m_chronic with TYPEDISCH '03' and STATUS_AF other
    ''' than '8', joined through person and home to n_vhid and grouped so that each PID appears
    ''' once.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        Dim predate, predate2, yy, yy2 As String
        Dim tday1, tday2 As Date
        ' A provider must first be chosen through cboPROVIDER, because the query always filters on
        ' D.PROVIDER.
        If txtPROVIDER.Text = "" Then
            MessageBox.Show("เลือกผู้ให้ผู้ให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim strPROVIER, strHID, strHID2, strGPS, check_GPS, check_GPS2, check_GPS3, check_GPS4 As String
        strPROVIER = ""
        strHID = ""
        strHID2 = ""
        check_GPS = ""
        check_GPS2 = ""
        check_GPS3 = ""
        check_GPS4 = ""
        strGPS = ""
        ' Limits the rows to homes whose VHVID equals the person chosen in cboVHID.
        If chkVHID.Checked = True Then
            strGPS = " AND D.VHID = '" & SqlText(cboVHID.SelectedValue) & "'"
        End If
        ' The four disease filters repeat the conditions of cmdProcess_Click: CheckBox2 matches
        ' Dm_COUNT, CheckBox3 HT_COUNT, CheckBox4 DMHT_COUNT and CheckBox1 ALL_COUNT. Their
        ' subqueries likewise search all of m_chronic.
        If CheckBox2.Checked = True Then
            'เฉพาะเบาหวาน
            check_GPS = " AND (A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR " & _
                        "A.CHRONIC LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%') AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE CHRONIC LIKE '%I1%' AND TYPEDISCH = '03') "
        Else
            check_GPS = ""
        End If
        If CheckBox3.Checked = True Then
            'เฉพาะความดัน
            check_GPS2 = " AND A.CHRONIC LIKE '%I1%' AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR" & _
                        " CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND TYPEDISCH = '03') "
        Else
            check_GPS2 = ""
        End If
        If CheckBox4.Checked = True Then
            'เฉพาะเบาหวานกับความดัน
            check_GPS3 = " AND  (A.CHRONIC LIKE '%I1%' AND A.PID IN(SELECT PID FROM m_chronic WHERE (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR" & _
                        " CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND TYPEDISCH = '03')) "
        Else
            check_GPS3 = ""
        End If
        If CheckBox1.Checked = True Then
            'เบาหวานและความดัน
            check_GPS4 = " AND  ((A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR " & _
                         "A.CHRONIC LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%') " & _
                         "OR (A.CHRONIC LIKE '%I1%')) "
        Else
            check_GPS4 = ""
        End If
        ' CheckBox8 keeps rows whose HOSP_RX equals vHcode. CheckBox9 keeps rows where HOSP_RX
        ' differs or is null or empty, because IFNULL maps null to an empty string. If both boxes
        ' are ticked, both clauses are joined with AND.
        If CheckBox8.Checked = True Then
            strHID = " AND  HOSP_RX = '" & SqlText(vHcode) & "'"
        Else
            strHID = ""
        End If
        If CheckBox9.Checked = True Then
            strHID2 = " AND  (IFNULL(HOSP_RX,'') <> '" & SqlText(vHcode) & "' OR IFNULL(HOSP_RX,'')  = '') "
        Else
            strHID2 = ""
        End If
        Dim strDMDiag As String
        If chkDiag.Checked = True Then
            ' Each picker's yyyyMMdd text has 543 subtracted from its first four digits, with the
            ' rest appended. For example, "25670115" gives 2567 - 543 = 2024 followed by "0115",
            ' which is "20240115". DATE_DIAG is compared as text against both bounds, and both
            ' ends are inclusive.
            strDMDiag = " AND (DATE_DIAG >= '" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                        "' AND DATE_DIAG <=  '" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "' ) "
        Else
            strDMDiag = ""
        End If
        predate = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,TYPEAREA,C.VHVID", "m_chronic A" & _
                                " LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) JOIN" & _
                                " n_vhid D ON(C.VHVID = D.VHID)  ", _
                                "WHERE A.STATUS_AF <> '8'  AND TYPEDISCH = '03' " & check_GPS4 & check_GPS & check_GPS2 & check_GPS3 & strPROVIER & _
                                strHID & strHID2 & strDMDiag & strGPS & "  AND D.PROVIDER = '" & SqlText(txtPROVIDER.Text) & "' GROUP BY A.PID  ORDER BY NAME,LNAME ")
        ' The row count shown equals the number of distinct PIDs, because of GROUP BY A.PID.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label3.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If


    End Sub
    ''' <summary>
    ''' Renders one ListView2 row per patient and one report row in a 13-column string table stored
    ''' in dsRpt2. For each patient it decodes CID and name, derives the age from BIRTH, and runs
    ''' separate lookups for chronic codes, address and the name of the person in VHVID.
    ''' </summary>
    Private Sub DisplayData(ds As DataSet)
        Dim oneRow As DataRow() = Nothing
        Dim dc1, dc2, dc3, dc4, dc5, dc6, dc7, dc8, dc9, dc10, dc11, dc12, dc13 As DataColumn
        Dim no, planName2, planName, strProvider, prename, PROVIDERTYPE_NAME, hn, cid, fullname, age_y, age_m, age_d, rstatuscode, status, strPOPTYPE, rstatuscode_all, chronic_all, chronic_name, address_pid, vhvid, vhvid_name As String
        '-----------------   
        Dim dc14, dc15, dc16, dc17, dc18 As DataColumn
        Dim mm14 As Integer = 0
        Dim mm15 As Integer = 0
        Dim mm16 As Integer = 0
        Dim mm17 As Integer = 0
        Dim mm18 As Integer = 0
        '------------
        Dim R_String As String = ""
        Dim date_now As DateTime = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate, "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
        Dim ageStr As String = Nothing
        Dim age_y1 As Integer = 0
        Dim age_m1 As Integer = 0
        Dim age_d1 As Integer = 0
        planName2 = ""
        planName = ""
        no = ""
        rstatuscode = ""
        age_y = ""
        age_m = ""
        age_d = ""
        chronic_all = ""
        chronic_name = ""
        vhvid = ""
        fullname = ""
        prename = ""
        address_pid = ""
        vhvid_name = ""

        Dim dsTemp As New DataTable
        dsTemp.Clear()
        dc1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        dc2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dc3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dc4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        dc5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        dc6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        dc7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        dc8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        dc9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        dc10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        dc11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        dc12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        dc13 = New DataColumn("FIELD13", Type.GetType("System.String"))

        dsTemp.Columns.Add(dc1)
        dsTemp.Columns.Add(dc2)
        dsTemp.Columns.Add(dc3)
        dsTemp.Columns.Add(dc4)
        dsTemp.Columns.Add(dc5)
        dsTemp.Columns.Add(dc6)
        dsTemp.Columns.Add(dc7)
        dsTemp.Columns.Add(dc8)
        dsTemp.Columns.Add(dc9)
        dsTemp.Columns.Add(dc10)
        dsTemp.Columns.Add(dc11)
        dsTemp.Columns.Add(dc12)
        dsTemp.Columns.Add(dc13)

        Try
            ListView2.Items.Clear()
            Me.ListView2.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                Dim row As DataRow
                row = ds.Tables(0).Rows(i)

                no = i + 1
                Dim objItem As ListViewItem
                ' The ROWID becomes the item text, which is hidden because its column width is 0.
                If Not IsDBNull(row("ROWID")) Then
                    objItem = ListView2.Items.Add(row("ROWID"))
                Else
                    objItem = ListView2.Items.Add("")
                End If
                If Not IsDBNull(row("PID")) Then
                    objItem.SubItems.Add(row("PID"))
                Else
                    objItem.SubItems.Add("-")
                End If
                If Not IsDBNull(row("HN")) Then
                    objItem.SubItems.Add(row("HN"))
                Else
                    objItem.SubItems.Add("-")
                End If
                ' A decode failure puts an error marker in the cell instead of aborting the whole
                ' list. cid is blanked, so the report row gets an empty FIELD4.
                If row("CID") <> "" Then
                    Try
                        cid = ModEnCrypt.Decode(row("CID"))
                        objItem.SubItems.Add(cid)
                    Catch ex As Exception
                        cid = ""
                        objItem.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try
                Else
                    objItem.SubItems.Add("")
                End If

                If Not IsDBNull(row("PRENAME")) Then
                    prename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(row("PRENAME"))
                End If
                ' Name decoding follows the same rule: on failure the cell shows the marker and
                ' the report's FIELD5 is empty.
                Try
                    fullname = prename & ModEnCrypt.Decode(row("NAME")) & " " & ModEnCrypt.Decode(row("LNAME"))
                    objItem.SubItems.Add(fullname)
                Catch ex As Exception
                    fullname = ""
                    objItem.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try

                If IsDBNull(row("BIRTH")) Then
                    objItem.SubItems.Add("")
                Else
                    ' BIRTH "19800515" gives 1980 + 543 = 2523 followed by "0515", which is
                    ' "25230515". This is parsed with the current culture and checked by
                    ' ModEnCrypt.CheckDate in dd/MM/yyyy form. Only dates that pass get the
                    ' birth-date and age cells; otherwise both cells are left blank so that later
                    ' columns keep their positions.
                    Dim BIRTH_yyyymmdd As String = row("BIRTH").ToString.Substring(0, 4) + 543 & row("BIRTH").ToString.Substring(4, 4)
                    Dim dateFormat As DateTime = DateTime.ParseExact(BIRTH_yyyymmdd, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    If ModEnCrypt.CheckDate(dateFormat.ToString("dd/MM/yyyy")) = True Then
                        Dim bdate As DateTime = DateTime.ParseExact(BIRTH_yyyymmdd, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If bdate < DateTime.Now() Then
                            ' The span up to now is turned into a DateTime counted from 1 January
                            ' of year 1, and 1 is subtracted from its year, month and day. A span
                            ' of 40 days lands on 10 February of year 1, giving 0 years, 1 month
                            ' and 9 days.
                            Dim myAge As TimeSpan = DateTime.Now() - bdate
                            Dim myAge2 As DateTime = New DateTime(myAge.Ticks)
                            age_y1 = myAge2.Year - 1
                            age_m1 = myAge2.Month - 1
                            age_d1 = myAge2.Day - 1

                            ageStr = age_y1.ToString & " ปี " & age_m1.ToString & " เดือน " & age_d1.ToString & " วัน "
                        Else
                            ' A birth date that is not before now puts a text message in the age
                            ' cell instead of an age.
                            ageStr = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If

                        objItem.SubItems.Add(DateTime.ParseExact(BIRTH_yyyymmdd, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        objItem.SubItems.Add(ageStr)
                    Else
                        objItem.SubItems.Add("")
                        objItem.SubItems.Add("")
                    End If

                End If
                '----
                Dim ds_chronic As DataSet
                ' One extra query per patient. It reads every row for the PID with STATUS_AF other
                ' than '8' and TYPEDISCH '03', joined to the l_chronic descriptions, not only the
                ' rows that passed ShowData's filters.
                ds_chronic = ClsBusiness.Lc_Business.SELECT_TABLE("CHRONIC,DESC_T", "m_chronic A JOIN l_chronic D ON(A.CHRONIC = D.CODE)", " WHERE PID = '" & SqlText(row("PID")) & "' AND STATUS_AF <> '8'  AND TYPEDISCH = '03' ")
                Dim chronic_rows As DataRow() = Nothing
                chronic_all = ""
                ' chronic_all joins the codes with commas for the list, so codes A and B give
                ' "A,B". chronic_name builds one "code (description)" line per row, joined with
                ' line breaks, for the report.
                If ds_chronic.Tables(0).Rows.Count > 0 Then
                    For q = 0 To ds_chronic.Tables(0).Rows.Count - 1
                        If q = 0 Then
                            chronic_all = ds_chronic.Tables(0).Rows(q).Item("CHRONIC").ToString
                            chronic_name = ds_chronic.Tables(0).Rows(q).Item("CHRONIC") _
                            & " (" & ds_chronic.Tables(0).Rows(q).Item("DESC_T") & ")"
                        Else
                            chronic_all = chronic_all + "," & ds_chronic.Tables(0).Rows(q).Item("CHRONIC").ToString

                            chronic_name = chronic_name + vbNewLine & ds_chronic.Tables(0).Rows(q).Item("CHRONIC") _
                            & " (" & ds_chronic.Tables(0).Rows(q).Item("DESC_T") & ")"
                        End If


                    Next
                End If
                ' These three subitems complete the row in the column order set in Load: disease
                ' codes, then address, then the name for VHVID.
                objItem.SubItems.Add(chronic_all)
                '----
                objItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(row("PID")))
                objItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PID(row("VHVID")))


                '----
                If objItem.Index Mod 2 = 0 Then
                    'จัดสีสลับแถว
                    objItem.BackColor = Color.MintCream
                End If
                ' TYPEAREA "4" turns the row pink. This overrides the alternating tint because it
                ' is applied afterwards.
                If Not IsDBNull(row("TYPEAREA")) Then
                    If row("TYPEAREA") = "4" Then
                        objItem.BackColor = Color.LightPink
                    End If
                End If

                ' Clearing on each pass and adding dsTemp once after the loop leaves dsRpt2 with
                ' one table, the one cmdPrintReport2 reads.
                dsRpt2.Tables.Clear()
                Dim nrow = dsTemp.NewRow()
                nrow("FIELD1") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                ' The subtitle in FIELD2 follows whichever of CheckBox1 to CheckBox5 is checked.
                ' The click handlers keep at most one of them checked, so normally only one branch
                ' applies. With none checked, FIELD2 stays unset.
                If CheckBox2.Checked = True Then
                    nrow("FIELD2") = "เจ้าหน้าที่ผู้ดูแล : " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text) & vbNewLine & _
                                     "เแสดงข้อมูลโรคเรื้อรัง : เฉพาะเบาหวาน"

                End If
                If CheckBox3.Checked = True Then
                    nrow("FIELD2") = "เจ้าหน้าที่ผู้ดูแล : " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text) & vbNewLine & _
                                     " เแสดงข้อมูลโรคเรื้อรัง : เฉพาะความดันโลหิตสูง"
                End If
                If CheckBox4.Checked = True Then
                    nrow("FIELD2") = "เจ้าหน้าที่ผู้ดูแล : " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text) & vbNewLine & _
                                     "เแสดงข้อมูลโรคเรื้อรัง : เฉพาะเเบาหวานกับความดันโลหิตสูง"
                End If
                If CheckBox1.Checked = True Then
                    nrow("FIELD2") = "เจ้าหน้าที่ผู้ดูแล : " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text) & vbNewLine & _
                                     "เแสดงข้อมูลโรคเรื้อรัง : ทั้งเบาหวาน ความดันโลหิตสูง และเเบาหวานกับความดันโลหิตสูง"
                End If
                If CheckBox5.Checked = True Then
                    nrow("FIELD2") = "เจ้าหน้าที่ผู้ดูแล : " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text) & vbNewLine & _
                                     "เแสดงข้อมูลโรคเรื้อรัง : ทุกโรค"
                End If

                ' FIELD6 gets only the year part of the age worked out above.
                nrow("FIELD3") = no
                nrow("FIELD4") = cid
                nrow("FIELD5") = fullname
                nrow("FIELD6") = age_y1.ToString
                ' The address and the VHVID name are looked up a second time for the report row,
                ' using the same calls as for the list cells.
                nrow("FIELD7") = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(row("PID"))
                nrow("FIELD8") = chronic_name
                nrow("FIELD9") = ClsBusiness.Lc_Business.SELECT_NAME_PID(row("VHVID"))
                dsTemp.Rows.Add(nrow)
            Next
            dsRpt2.Tables.Add(dsTemp) 'เพิ่ม table
            Me.ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the first report from Reports\rptFDT_chronic1.rdlc under the startup folder, bound to
    ''' dsRpt.Tables(0) under the data-source name "DataSet20F". The viewer dialog is shown only
    ''' when ClsLicense.strForTest is not "1".
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        '------------------------------------------------------------
        Dim MyReportViewer As New frmReportView

        Dim param_str As New ReportParameter("RateId")

        '-------------

        MyReportViewer.ReportViewer1.LocalReport.ReportPath = Application.StartupPath + "\Reports\rptFDT_chronic1.rdlc"

        ' Clearing first means the viewer's only data source is the one added next.
        MyReportViewer.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        MyReportViewer.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        '------------------------------------------------------------
        If ClsLicense.strForTest = "1" Then
        Else
            MyReportViewer.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Works the same way as cmdPrintReport1_Click, but with rptFDT_chronic2.rdlc and the patient
    ''' table in dsRpt2.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        '------------------------------------------------------------
        Dim MyReportViewer As New frmReportView

        Dim param_str As New ReportParameter("RateId")

        '-------------

        MyReportViewer.ReportViewer1.LocalReport.ReportPath = Application.StartupPath + "\Reports\rptFDT_chronic2.rdlc"

        MyReportViewer.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt2.Tables(0)
        MyReportViewer.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        '------------------------------------------------------------
        If ClsLicense.strForTest = "1" Then
        Else
            MyReportViewer.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Opens frmDm_HT_GIS as a modal dialog; no data from this form is passed to it.
    ''' </summary>
    Private Sub cmdGIS_Click(sender As Object, e As EventArgs) Handles cmdGIS.Click
        Dim frmGis As New frmDm_HT_GIS
        frmGis.ShowDialog()
    End Sub
End Class
