' Builds a home-visit coverage view for people with chronic conditions. ShowData runs one grouped
' query per village, and DisplayData fills ListView1, a two-point chart and the dsRpt table; the
' same rows are bound to cboVillage. ShowData2 runs a per-person query that can be narrowed to the
' village picked in cboVillage, so ShowData has to run first for that filter to work. DisplayData2
' decodes identity fields, looks up each person's conditions, address and latest visit, and fills
' ListView2 and dsRpt2. Both queries share the disease, treating-unit and diagnosis-date filters
' built from the checkboxes and date pickers, and each print button hands its own table to a local
' RDLC report.
Imports Microsoft.Reporting.WinForms

Public Class frmChronicVisit
    ''' <summary>
    ''' Holds the single table built by DisplayData for rptChronicVisit.rdlc; cmdPrintReport1 reads
    ''' its Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Same role for the per-person list: DisplayData2 fills it and cmdPrintReport2 reads it.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    Dim dsRpt3 As New DataSet
    ''' <summary>
    ''' Declared As Object, so Name and value below are resolved late-bound at run time. Both print
    ''' buttons reuse this one instance, each renaming it and pointing it at its own table before
    ''' adding it to a fresh viewer.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource()
    Dim tmpProvier As String = ""
    Dim tmpProvierName As String = ""
    Dim tmpProvierNameType As String = ""
    Private Sub frmChronicVisit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The print buttons stay disabled until a query returns rows, because the report tables
        ' are built only from a result.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        ' Column order must match the order in which DisplayData adds subitems. The first two
        ' columns have width 0, so the 8-character area code and the village number are carried in
        ' each line but not shown.
        With ListView1
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("ได้รับการเยี่ยม", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' Ten columns in the order DisplayData2 adds subitems. ROWID and the birth date have width
        ' 0 and stay hidden, while the age column shows the value derived from the birth date.
        With ListView2
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("โรคเรื้อรัง", 200, HorizontalAlignment.Left)
            .Columns.Add("ที่อยู่", 250, HorizontalAlignment.Left)
            .Columns.Add("วันที่เยี่ยมครั้งล่าสุด", 120, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
    End Sub

    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        ShowData()
    End Sub
    ''' <summary>
    ''' Builds the WHERE fragments from the form controls and runs the village-level aggregate
    ''' query. On a non-empty result it hands the rows to DisplayData and binds cboVillage to the
    ''' same table, so ShowData2 can filter on a chosen village.
    ''' </summary>
    Private Sub ShowData()
        Dim dsPerson As DataSet
        ListView1.Items.Clear()
        Dim wstr1 As String = ""
        Dim wstr3 As String = ""
        Dim wstr4 As String = ""
        Dim wstr5 As String = ""
        Dim wstr6 As String = ""
        Dim wstr7 As String = ""
        Dim wstr8 As String = ""
        Dim wstr9 As String = ""


        ' The disease checkboxes are kept mutually exclusive by their Click handlers, so at most
        ' one of wstr3 to wstr6 is non-empty. CheckBox5 adds no fragment, which leaves every
        ' chronic condition in. This fragment keeps rows in the ICD-10 diabetes range E10 to E14
        ' and drops anyone who also has an I1x hypertension record with TYPEDISCH '03'.
        If CheckBox2.Checked = True Then
            wstr4 = " AND (A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%') AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE CHRONIC LIKE '%I1%' AND TYPEDISCH = '03') "
            'ไม่ใช่เบาหวานความดัน
        Else
            wstr4 = ""
        End If

        ' Hypertension only: keeps I1x rows and drops people who also have an E10 to E14 record
        ' with TYPEDISCH '03'.
        If CheckBox3.Checked = True Then
            wstr5 = " AND A.CHRONIC LIKE '%I1%' AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND TYPEDISCH = '03') "
            'เฉพาะความดันโลหิตสูง
        Else
            wstr5 = ""
        End If

        ' Both conditions: keeps I1x rows only for people who also have an E10 to E14 record with
        ' TYPEDISCH '03'.
        If CheckBox4.Checked = True Then
            wstr6 = " AND  (A.CHRONIC LIKE '%I1%' AND A.PID IN(SELECT PID FROM m_chronic WHERE (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND TYPEDISCH = '03')) "
            'เฉพาะเบาหวานและความดันโลหิตสูง
        Else
            wstr6 = ""
        End If

        ' Either condition: a row matches on any diabetes code or any I1x code, with no exclusion
        ' based on the other disease.
        If CheckBox1.Checked = True Then
            wstr3 = " AND  ((A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%') OR (A.CHRONIC LIKE '%I1%')) "
            'เบาหวาน หรือ ความดันโลหิตสูง
        Else
            wstr3 = ""
        End If

        ' CheckBox8 and CheckBox9 are not linked. With both checked, the two fragments require
        ' HOSP_RX to equal vHcode and differ from it at once, so no row matches.
        If CheckBox8.Checked = True Then
            wstr7 = " AND  HOSP_RX = '" & vHcode & "'"
            'รักษาทีหน่วยบริการนี้
        Else
            wstr7 = ""
        End If

        ' Rows with a null or empty HOSP_RX count as treated elsewhere.
        If CheckBox9.Checked = True Then
            wstr8 = " AND  (IFNULL(HOSP_RX,'') <> '" & vHcode & "' OR IFNULL(HOSP_RX,'')  = '') "
            'รักษาทีอื่น
        Else
            wstr8 = ""
        End If


        ' Each picker is formatted as yyyyMMdd, 543 is subtracted from its first four digits, and
        ' the MMdd part is appended. The code therefore assumes the current culture shows
        ' Buddhist-era years while DATE_DIAG holds Gregorian ones: a picker showing 2567 and 0131
        ' becomes '20240131'. The comparison is between strings, which orders correctly because
        ' both sides are fixed-width yyyyMMdd.
        If chkDiag.Checked = True Then
            wstr9 = " AND (DATE_DIAG >= '" & (CDate(DateTimePicker1.Value).ToString("yyyyMMdd").Substring(0, 4) - 543) & CDate(DateTimePicker1.Value).ToString("yyyyMMdd").Substring(4, 4) & "' AND DATE_DIAG <=  '" & (CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(0, 4) - 543) & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(4, 4) & "' ) "
        Else
            wstr9 = ""
        End If



        ' Returns one row per HOSPCODE, subdistrict and village. The LEFT JOIN to
        ' m_community_service repeats each chronic row once per service record, so both measures
        ' use COUNT DISTINCT on PID. TAGET1 counts people whose chronic row is not STATUS_AF '8'.
        ' C_COUNT counts people with a service row that is not STATUS_AF '8', has COMSERVICE
        ' starting '1A00', and falls between DateTimePicker4 and DateTimePicker3. The alias TAMBON
        ' is the changwat+ampur+tambon+village code, or '00000000' when there is no home row. When
        ' both the name and the village are missing, REPLACE collapses the whole label to the
        ' fallback text alone.
        dsPerson = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,IFNULL(C.VILLAGE,'00') AS VILLAGE,IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLAGE),'00000000') AS TAMBON," &
                        "REPLACE(CONCAT('ต.',IFNULL(TAMBOL_NAME,'นอกเขตฯ'),' ม.', IFNULL(C.VILLAGE,'00')),'ต.นอกเขตฯ ม.00','นอกเขตฯ') AS VILLNAME," &
                        "COUNT(DISTINCT(CASE WHEN A.STATUS_AF <> '8' THEN A.PID END))  AS TAGET1," &
                        "COUNT(DISTINCT(CASE WHEN D.STATUS_AF <> '8' AND COMSERVICE LIKE '1A00%' AND (DATE_SERV >= " & (CDate(DateTimePicker4.Value).ToString("yyyyMMdd").Substring(0, 4) - 543) & CDate(DateTimePicker4.Value).ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (CDate(DateTimePicker3.Value).ToString("yyyyMMdd").Substring(0, 4) - 543) & CDate(DateTimePicker3.Value).ToString("yyyyMMdd").Substring(4, 4) & " ) THEN A.PID END))  AS C_COUNT",
                        "m_chronic A " &
                        "JOIN m_person B ON(A.PID = B.PID) " &
                        "LEFT JOIN m_home C ON(B.HID = C.HID) " &
                        "LEFT JOIN m_community_service D ON(A.PID = D.PID) " &
                        "LEFT JOIN l_cat E ON(C.TAMBON = E.TAMBOL_ID AND C.AMPUR = E.AMPHUR_ID AND C.CHANGWAT = E.PROVINCE_ID)  ",
                        " WHERE TYPEDISCH = '03' AND B.DDISCHARGE <= '" & (CDate(DateTimePicker3.Value).ToString("yyyyMMdd").Substring(0, 4) - 543) & CDate(DateTimePicker3.Value).ToString("yyyyMMdd").Substring(4, 4) & "' " & wstr3 & wstr4 & wstr5 & wstr6 & wstr1 & wstr7 & wstr8 & wstr9 & " GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE ORDER BY C.TAMBON,C.VILLAGE ")

        ' cboVillage's ValueMember is the 8-character code, matching the expression ShowData2
        ' compares when chkVill is checked. Setting SelectedIndex to 0 makes the first village the
        ' default.
        If dsPerson.Tables(0).Rows.Count > 0 Then
            DisplayData(dsPerson)
            cmdPrintReport1.Enabled = True
            With cboVillage
                .DataSource = dsPerson.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TAMBON"
                .SelectedIndex = 0
            End With
        Else
            ' An empty result clears the list and disables its print button, but dsRpt, the chart
            ' and cboVillage keep what the last successful run left.
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Turns the grouped rows into ListView1 lines plus a totals line, a visited/not-visited chart
    ''' and a report table. The report table gets one row per village. Every row repeats the same
    ''' header texts in FIELD1, FIELD2 and FIELD4, so the report can take them from any row.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim dr As DataRow
        Dim LItem As ListViewItem
        Dim dtsource As DataTable
        Dim FIELD1 As DataColumn
        Dim FIELD2 As DataColumn
        Dim FIELD3 As DataColumn
        Dim FIELD4 As DataColumn
        Dim FEILD5 As DataColumn
        Dim FIELD6 As DataColumn
        Dim FIELD7 As DataColumn
        Dim FIELD8 As DataColumn
        Dim FIELD9 As DataColumn
        Dim FIELD10 As DataColumn
        Dim dr1 As DataRow
        Dim G1 As Integer = 0
        Dim G2 As Integer = 0
        Dim Vill As String = ""
        dtsource = New DataTable
        dtsource.Clear()
        'ข้อมูลทั่วไป
        FIELD1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        FIELD2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        FIELD3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        FIELD4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        FEILD5 = New DataColumn("FEILD5", Type.GetType("System.String"))
        FIELD6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        FIELD7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        FIELD8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        FIELD9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        FIELD10 = New DataColumn("FIELD10", Type.GetType("System.String"))

        dtsource.Columns.Add(FIELD1)    'หัว
        dtsource.Columns.Add(FIELD2)    'ประมวลผลระหว่างวันที่
        dtsource.Columns.Add(FIELD3)    'เลือกหมู่
        dtsource.Columns.Add(FIELD4)    'แบบรายงาน
        dtsource.Columns.Add(FEILD5)
        dtsource.Columns.Add(FIELD6)
        dtsource.Columns.Add(FIELD7)
        dtsource.Columns.Add(FIELD8)
        dtsource.Columns.Add(FIELD9)
        dtsource.Columns.Add(FIELD10)
        ' An exception anywhere in the loop or the totals is shown in a message box instead of
        ' being raised to the caller.
        Try
            ListView1.Items.Clear()
            Chart2.Series("Series1").Points.Clear()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                ' Clearing on every pass leaves dsRpt empty until the finished table is added
                ' after the loop. Repeating the clear changes nothing, since nothing is added to
                ' dsRpt inside the loop.
                dsRpt.Tables.Clear()
                dr1 = dtsource.NewRow()
                ' Subitems follow ListView1's column order: hidden code, hidden village number,
                ' village label, target, visited, percentage.
                LItem = ListView1.Items.Add(dr("TAMBON"))
                LItem.SubItems.Add(dr("VILLAGE"))
                Vill = dr("VILLNAME")
                LItem.SubItems.Add(Vill)
                LItem.SubItems.Add(CInt(dr("TAGET1")).ToString("#,##0"))
                LItem.SubItems.Add(CInt(dr("C_COUNT")).ToString("#,##0"))

                ' Even-index lines get a tinted background so alternate rows stand out.
                If (LItem.Index() Mod 2 = 0) Then LItem.BackColor = Color.MintCream
                ' G1 and G2 accumulate the target and visited counts across all villages for the
                ' totals line and the chart.
                G1 = G1 + CInt(dr("TAGET1"))    'เป้าหมาย
                G2 = G2 + CInt(dr("C_COUNT"))   'เยี่ยม
                ' Coverage percentage per village: 12 visited out of 40 targets gives 1200 / 40 =
                ' 30, shown as "30.00".
                LItem.SubItems.Add(CDbl((dr("C_COUNT") * 100) / (dr("TAGET1"))).ToString("#0.00"))

                dr1("FIELD1") = ("หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล"))
                ' Only one of these branches can apply, because the disease checkboxes are
                ' mutually exclusive; if none is checked, FIELD2 is left unset. The dates in this
                ' text use the current culture's display, not the converted values sent to the
                ' database.
                If CheckBox2.Checked = True Then
                    dr1("FIELD2") = ("เแสดงข้อมูลโรคเรื้อรัง : เฉพาะเบาหวาน ประมวลผลระหว่างวันที่ " & CDate(DateTimePicker4.Value).ToString("d MMM yyyy") & " ถึง " & CDate(DateTimePicker3.Value).ToString("d MMM yyyy") & "")
                End If

                If CheckBox3.Checked = True Then
                    dr1("FIELD2") = ("เแสดงข้อมูลโรคเรื้อรัง : เฉพาะความดันโลหิตสูง ประมวลผลระหว่างวันที่ " & CDate(DateTimePicker4.Value).ToString("d MMM yyyy") & " ถึง " & CDate(DateTimePicker3.Value).ToString("d MMM yyyy") & "")
                End If

                If CheckBox4.Checked = True Then
                    dr1("FIELD2") = ("เแสดงข้อมูลโรคเรื้อรัง : เฉพาะเเบาหวานกับความดันโลหิตสูง ประมวลผลระหว่างวันที่ " & CDate(DateTimePicker4.Value).ToString("d MMM yyyy") & " ถึง " & CDate(DateTimePicker3.Value).ToString("d MMM yyyy") & "")
                End If

                If CheckBox1.Checked = True Then
                    dr1("FIELD2") = ("เแสดงข้อมูลโรคเรื้อรัง : ทั้งเบาหวาน ความดันโลหิตสูง และเเบาหวานกับความดันโลหิตสูง ประมวลผลระหว่างวันที่ " & CDate(DateTimePicker4.Value).ToString("d MMM yyyy") & " ถึง " & CDate(DateTimePicker3.Value).ToString("d MMM yyyy") & "")
                End If

                If CheckBox5.Checked = True Then
                    dr1("FIELD2") = ("เแสดงข้อมูลโรคเรื้อรัง : ทุกโรค ประมวลผลระหว่างวันที่ " & CDate(DateTimePicker4.Value).ToString("d MMM yyyy") & " ถึง " & CDate(DateTimePicker3.Value).ToString("d MMM yyyy") & "")
                End If

                dr1("FIELD3") = Vill
                dr1("FIELD4") = ("แสดงความครอบคลุมการเยี่ยมผู้ป่วยโรคเรื้อรัง")
                ' Counts are stored as text because every report column is declared as String.
                dr1("FEILD5") = dr("TAGET1")
                dr1("FIELD6") = dr("C_COUNT")
                dtsource.Rows.Add(dr1)

            Next

            ' The table is attached only after the loop, so cmdPrintReport1 prints the complete
            ' set of villages.
            dsRpt.Tables.Add(dtsource)
            ' The totals line has blank hidden cells, a label, the summed counts, and an overall
            ' percentage taken from the sums rather than averaged over villages. Villages at 10/20
            ' and 30/40 give 40 * 100 / 60 = 66.67, not the mean of 50 and 75.
            LItem = ListView1.Items.Add("")
            LItem.SubItems.Add("")
            LItem.SubItems.Add("รวม")
            LItem.SubItems.Add(G1.ToString("#,##0"))
            LItem.SubItems.Add(G2.ToString("#,##0"))
            LItem.SubItems.Add(((G2 * 100) / G1).ToString("#0.00"))

            ' Series1 gets two points, visited and not visited, which together add up to the total
            ' target G1.
            Chart2.Series("Series1").Points.AddXY("เยี่ยม", G2)
            Chart2.Series("Series1").Points.AddXY("ไม่เยี่ยม", (G1 - G2))

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The five disease checkboxes act like radio buttons: checking any one clears the other four.
    ''' Unchecking one changes nothing else, so the user can leave none checked, which applies no
    ''' disease filter. Setting Checked from code does not raise Click, so these handlers do not
    ''' trigger each other.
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
    ''' The wait cursor covers the whole per-person run, including the extra lookups DisplayData2
    ''' makes for each listed person.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Cursor.Current = Cursors.WaitCursor
        ShowData2()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Per-person counterpart of ShowData. It uses the same disease, treating-unit and diagnosis
    ''' fragments, adds an optional village match and a visited/not-visited choice, returns one row
    ''' per person and passes the rows to DisplayData2.
    ''' </summary>
    Private Sub ShowData2()
        Dim dsPerson As DataSet
        Dim wstr1 As String = ""
        Dim wstr3 As String = ""
        Dim wstr4 As String = ""
        Dim wstr5 As String = ""
        Dim wstr6 As String = ""
        Dim wstr7 As String = ""
        Dim wstr8 As String = ""
        Dim wstr9 As String = ""
        Dim wstr10 As String = ""

        'เฉพาะหมู่
        If chkVill.Checked = True Then
            wstr9 = " AND IFNULL(CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLAGE),'00000000') = '" & cboVillage.SelectedValue & "'"
        End If

        If CheckBox2.Checked = True Then
            wstr4 = " AND (A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%') AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE CHRONIC LIKE '%I1%' AND TYPEDISCH = '03') "
            'ไม่ใช่เบาหวานความดัน
        Else
            wstr4 = ""
        End If

        If CheckBox3.Checked = True Then
            wstr5 = " AND A.CHRONIC LIKE '%I1%' AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND TYPEDISCH = '03') "
            'เฉพาะความดันโลหิตสูง
        Else
            wstr5 = ""
        End If

        If CheckBox4.Checked = True Then
            wstr6 = " AND  (A.CHRONIC LIKE '%I1%' AND A.PID IN(SELECT PID FROM m_chronic WHERE (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND TYPEDISCH = '03')) "
            'เฉพาะเบาหวานและความดันโลหิตสูง
        Else
            wstr6 = ""
        End If

        If CheckBox1.Checked = True Then
            wstr3 = " AND  ((A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%') OR (A.CHRONIC LIKE '%I1%')) "
            'เบาหวาน หรือ ความดันโลหิตสูง
        Else
            wstr3 = ""
        End If

        If CheckBox8.Checked = True Then
            wstr7 = " AND  HOSP_RX = '" & vHcode & "'"
            'รักษาทีหน่วยบริการนี้
        Else
            wstr7 = ""
        End If

        If CheckBox9.Checked = True Then
            wstr8 = " AND  (IFNULL(HOSP_RX,'') <> '" & vHcode & "' OR IFNULL(HOSP_RX,'')  = '') "
            'รักษาทีอื่น
        Else
            wstr8 = ""
        End If

        ' Same Buddhist-to-Gregorian year conversion as in ShowData. It is held in wstr10 here
        ' because wstr9 carries the village filter.
        If chkDiag.Checked = True Then
            wstr10 = " AND (DATE_DIAG >= '" & (CDate(DateTimePicker1.Value).ToString("yyyyMMdd").Substring(0, 4) - 543) & CDate(DateTimePicker1.Value).ToString("yyyyMMdd").Substring(4, 4) & "' AND DATE_DIAG <=  '" & (CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(0, 4) - 543) & CDate(DateTimePicker2.Value).ToString("yyyyMMdd").Substring(4, 4) & "' ) "
        Else
            wstr10 = ""
        End If

        Dim wstr11 As String = ""
        ' RadioButton1 keeps everyone. RadioButton2 keeps only people with a qualifying service
        ' record between DateTimePicker4 and DateTimePicker3, and RadioButton3 keeps only those
        ' without one; both use the same STATUS_AF, DATE_SERV and COMSERVICE tests as C_COUNT in
        ' ShowData. Here the year is shifted by AddYears(-543) before formatting, which is another
        ' way to turn the Buddhist-era display year into Gregorian digits.
        If RadioButton1.Checked = True Then
            wstr11 = ""
        Else
            If RadioButton2.Checked = True Then
                wstr11 = " AND A.PID IN(SELECT PID FROM m_community_service WHERE STATUS_AF <> '8' " & " AND (DATE_SERV >= " & DateTimePicker4.Value.AddYears(-543).ToString("yyyyMMdd") & " AND DATE_SERV <= " & DateTimePicker3.Value.AddYears(-543).ToString("yyyyMMdd") & " ) AND COMSERVICE LIKE '1A00%')"
            Else
                If RadioButton3.Checked = True Then
                    wstr11 = " AND A.PID NOT IN(SELECT PID FROM m_community_service WHERE STATUS_AF <> '8' " & " AND (DATE_SERV >= " & DateTimePicker4.Value.AddYears(-543).ToString("yyyyMMdd") & " AND DATE_SERV <= " & DateTimePicker3.Value.AddYears(-543).ToString("yyyyMMdd") & " ) AND COMSERVICE LIKE '1A00%')"
                End If
            End If
        End If


        ' GROUP BY A.PID collapses a person's several chronic rows into one. Unlike ShowData, the
        ' STATUS_AF test on the chronic row sits in WHERE. The ordering uses the stored NAME and
        ' LNAME values, which DisplayData2 decodes only afterward.
        dsPerson = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,TYPEAREA",
                        "m_chronic A " &
                        "LEFT JOIN m_person B ON(A.PID = B.PID) " &
                        "LEFT JOIN m_home C ON(B.HID = C.HID)  ",
                        "WHERE A.STATUS_AF <> '8'  AND TYPEDISCH = '03' AND B.DDISCHARGE <= '" & (CDate(DateTimePicker3.Value).ToString("yyyyMMdd").Substring(0, 4) - 543) & CDate(DateTimePicker3.Value).ToString("yyyyMMdd").Substring(4, 4) & "' " & wstr3 & wstr4 & wstr5 & wstr6 & wstr1 & wstr7 & wstr8 & wstr10 & wstr9 & wstr11 & "  " & " GROUP BY A.PID " & " ORDER BY NAME,LNAME ")

        If dsPerson.Tables(0).Rows.Count > 0 Then
            DisplayData2(dsPerson)
            ' The label shows the query's row count, which is the number of people listed.
            Label17.Text = "จำนวน " & dsPerson.Tables(0).Rows.Count.ToString("#,##0").ToString() & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Fills ListView2 and the dsRpt2 report table with one line per person. Besides its own row,
    ''' each person triggers further business-layer calls: a prefix lookup, a chronic-condition
    ''' query, two address lookups (one for the list, one for the report) and a latest-visit query.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim dr As DataRow
        Dim LItem As ListViewItem
        Dim dtsource As DataTable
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
        Dim dr1 As DataRow
        Dim D1 As String = ""
        Dim CID As String = ""
        Dim FullName As String = ""
        Dim Toda As Date
        Dim I1 As Integer = 0
        Dim I2 As Integer = 0
        Dim I3 As Integer = 0
        Dim DBirth As String = ""
        Dim B1 As Date
        Dim ChronicInp As String = ""
        Dim ChronicNameT As String = ""

        ' The server time string must have exactly the shape yyyyMMddHHmmss; any other shape
        ' throws here, before the Try below.
        Toda = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
        Dim Pat_Age1 As String = Nothing
        dtsource = New DataTable
        dtsource.Clear()
        'ข้อมูลทั่วไป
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

        dtsource.Columns.Add(FIELD1)    'หัว
        dtsource.Columns.Add(FIELD2)    'ประมวลผลระหว่างวันที่
        dtsource.Columns.Add(FIELD3)    'เลือกหมู่
        dtsource.Columns.Add(FIELD4)    'แบบรายงาน
        dtsource.Columns.Add(FIELD5)
        dtsource.Columns.Add(FIELD6)
        dtsource.Columns.Add(FIELD7)
        dtsource.Columns.Add(FIELD8)
        dtsource.Columns.Add(FIELD9)
        dtsource.Columns.Add(FIELD10)
        dtsource.Columns.Add(FIELD11)
        dtsource.Columns.Add(FIELD12)
        dtsource.Columns.Add(FIELD13)
        Try
            ListView2.Items.Clear()
            ' BeginUpdate suspends repainting while rows are added, and EndUpdate after the loop
            ' redraws the list once.
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                dr = ds.Tables(0).Rows(i)

                ' D1 is the 1-based running number printed in the report's FIELD3.
                D1 = CInt(i + 1)
                If Not IsDBNull(dr("ROWID")) Then
                    LItem = ListView2.Items.Add(dr("ROWID"))
                Else
                    LItem = ListView2.Items.Add("")
                End If

                If Not IsDBNull(dr("PID")) Then
                    LItem.SubItems.Add(dr("PID"))
                Else
                    LItem.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("HN")) Then
                    LItem.SubItems.Add(dr("HN"))
                Else
                    LItem.SubItems.Add("-")
                End If
                ' CID, NAME and LNAME are stored encoded and shown only after ModEnCrypt.Decode. A
                ' decode failure puts the error text in that cell and leaves the report value
                ' empty, and the loop keeps going.
                If dr("CID") <> "" Then
                    Try
                        CID = ModEnCrypt.Decode(dr("CID"))
                        LItem.SubItems.Add(CID)
                    Catch ex As Exception
                        CID = ""
                        LItem.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try
                Else
                    CID = ""
                    LItem.SubItems.Add("")
                End If
                'ชื่อ
                Dim Prename As String = ""
                ' The prefix code is turned into its display text by a lookup and placed directly
                ' before the decoded first name, with no space.
                If Not IsDBNull(dr("PRENAME")) Then
                    Prename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If
                Try
                    FullName = Prename & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME"))
                    LItem.SubItems.Add(FullName)
                Catch ex As Exception
                    FullName = ""
                    LItem.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try

                'วันเกิด
                If IsDBNull(dr("BIRTH")) = True Then
                    LItem.SubItems.Add("")
                Else
                    ' BIRTH holds a Gregorian year, and adding 543 gives a Buddhist-era string
                    ' that is then parsed with the current culture: "19800515" becomes "25230515".
                    ' The parse therefore assumes that culture reads Buddhist-era years. B1 is
                    ' then checked by ModEnCrypt.CheckDate in dd/MM/yyyy form before the age is
                    ' worked out.
                    DBirth = (dr("BIRTH").ToString.Substring(0, 4) + 543) & dr("BIRTH").ToString.Substring(4, 4)
                    B1 = Date.ParseExact(DBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    If ModEnCrypt.CheckDate(B1.ToString("dd/MM/yyyy")) = True Then
                        Dim D2 = Date.ParseExact(DBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If D2 < DateTime.Now Then
                            ' The elapsed span is turned into a DateTime counted from 1 January of
                            ' year 1, so subtracting 1 from its year, month and day gives whole
                            ' years, months and days. A 400-day span lands on 5 February of year 2
                            ' and is shown as 1 year 1 month 4 days. Month lengths come from that
                            ' early calendar, not from the birth date.
                            Dim span As TimeSpan = DateTime.Now - D2
                            Dim age As New DateTime(span.Ticks)
                            I1 = CInt(age.Year - 1)
                            I2 = CInt(age.Month - 1)
                            I3 = CInt(age.Day - 1)
                            Pat_Age1 = I1.ToString & " ปี " & I2.ToString & " เดือน " & I3.ToString & " วัน "
                        Else
                            ' A birth date that is not in the past gets a fixed message instead of
                            ' an age.
                            Pat_Age1 = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        LItem.SubItems.Add(B1.ToString("d MMM yyyy"))
                        LItem.SubItems.Add(Pat_Age1)
                    Else
                        LItem.SubItems.Add("")
                        LItem.SubItems.Add("")
                    End If
                End If

                Dim dsData3 As DataSet
                ' Every chronic row of the person with TYPEDISCH '03' and STATUS_AF not '8' is
                ' joined to l_chronic for its description. The list shows the codes joined by
                ' commas, such as "I10,E11", while the report gets one "code (description)" per
                ' line.
                dsData3 = ClsBusiness.Lc_Business.SELECT_TABLE("CHRONIC,DESC_T", "m_chronic A JOIN l_chronic D ON(A.CHRONIC = D.CODE)", " WHERE PID = '" & dr("PID") & "' AND STATUS_AF <> '8'  AND TYPEDISCH = '03' ")
                ChronicInp = ""
                If dsData3.Tables(0).Rows.Count > 0 Then
                    For j As Integer = 0 To dsData3.Tables(0).Rows.Count - 1
                        If j = 0 Then
                            ChronicInp = dsData3.Tables(0).Rows(j)("CHRONIC").ToString
                            ChronicNameT = dsData3.Tables(0).Rows(j)("CHRONIC") & " (" & dsData3.Tables(0).Rows(j)("DESC_T") & ")"
                        Else
                            ChronicInp = ChronicInp & "," & dsData3.Tables(0).Rows(j)("CHRONIC").ToString
                            ChronicNameT = ChronicNameT & vbNewLine & dsData3.Tables(0).Rows(j)("CHRONIC") & " (" & dsData3.Tables(0).Rows(j)("DESC_T") & ")"
                        End If
                    Next
                End If

                'โรคเรื้อรัง
                LItem.SubItems.Add(ChronicInp)

                'ที่อยู่
                LItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dr("PID")))

                'ดึงการเยี่ยมครั้งล่าสุด
                Dim dsData2 As DataSet
                ' MAX(DATE_SERV) with GROUP BY PID yields at most one row, the latest qualifying
                ' visit between DateTimePicker4 and DateTimePicker3. No row means no visit in that
                ' range.
                dsData2 = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(DATE_SERV) AS DATE_SERV", " m_community_service", " WHERE PID = '" & dr("PID") & "' AND STATUS_AF <> '8'  AND (DATE_SERV >= " & DateTimePicker4.Value.AddYears(-543).ToString("yyyyMMdd") & " AND DATE_SERV <= " & DateTimePicker3.Value.AddYears(-543).ToString("yyyyMMdd") & " ) AND COMSERVICE LIKE '1A00%' GROUP BY PID")
                Dim Da1 As String = ""
                If dsData2.Tables(0).Rows.Count > 0 Then
                    Da1 = dsData2.Tables(0).Rows(0)("DATE_SERV")
                    ' The stored Gregorian year gets 543 added and is parsed under the current
                    ' culture, then shown with a two-digit year. The same text goes to the
                    ' report's FIELD9.
                    B1 = Date.ParseExact((Da1.ToString.Substring(0, 4) + 543) & Da1.ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Da1 = B1.ToString("d MMM yy")
                    LItem.SubItems.Add(Da1)
                Else
                    LItem.SubItems.Add("")
                    Da1 = ""
                End If

                ' The visited colour is set after the alternating tint, so anyone with a visit in
                ' range shows GreenYellow whatever their position.
                If (LItem.Index() Mod 2 = 0) Then LItem.BackColor = Color.MintCream
                If Da1 <> "" Then LItem.BackColor = Color.GreenYellow

                'ชื่อที่จะแสดง ใน report
                dsRpt2.Tables.Clear()
                dr1 = dtsource.NewRow()
                ' FIELD1 and FIELD2 repeat the report title and the unit and date header on every
                ' row. FIELD6 carries only the whole years of age.
                dr1("FIELD1") = ("รายชื่อการเยี่ยมบ้านประชากรที่เป็นโรคเรื้อรัง")
                dr1("FIELD2") = ("หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine & "ประมวลผลระหว่างวันที่ " & DateTimePicker4.Value.ToString("d MMM yyyy") & " ถึง " & DateTimePicker3.Value.ToString("d MMM yyyy"))
                dr1("FIELD3") = D1
                dr1("FIELD4") = CID
                dr1("FIELD5") = FullName
                dr1("FIELD6") = I1.ToString
                dr1("FIELD7") = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dr("PID"))
                dr1("FIELD8") = ChronicNameT
                dr1("FIELD9") = Da1
                dr1("FIELD10") = dr("PID")
                dtsource.Rows.Add(dr1)

            Next

            dsRpt2.Tables.Add(dtsource)
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the map form modally; nothing is passed to it here.
    ''' </summary>
    Private Sub cmdGIS_Click(sender As Object, e As EventArgs) Handles cmdGIS.Click
        Dim FRM As New frmChronicVisitGIS
        FRM.ShowDialog()
    End Sub

    ''' <summary>
    ''' Points the viewer at rptChronicVisit.rdlc and binds dsRpt's table under the name DataSet10F,
    ''' which has to match the dataset name inside the report definition. This button is enabled
    ''' only by a ShowData run that returned rows.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        'รายงาน
        Dim FRM As New frmReportView
        Dim rptParam As New ReportParameter("RateId")
        FRM.ReportViewer1.LocalReport.ReportPath = System.Windows.Forms.Application.StartupPath & "\Reports\rptChronicVisit.rdlc"
        FRM.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        FRM.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1", the report is set up but the viewer is never shown.
        If ClsLicense.strForTest = "1" Then

        Else
            FRM.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Same steps for the per-person list: rptChronicVisitName.rdlc with dsRpt2's table bound under
    ''' the name DataSet20F.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        'รายงาน
        Dim FRM As New frmReportView
        Dim rptParam As New ReportParameter("RateId")
        FRM.ReportViewer1.LocalReport.ReportPath = System.Windows.Forms.Application.StartupPath & "\Reports\rptChronicVisitName.rdlc"
        FRM.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        FRM.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then

        Else
            FRM.ShowDialog()
        End If
    End Sub

End Class
