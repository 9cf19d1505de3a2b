' Builds a per-provider and per-volunteer summary of households and residents, shows it in two
' list views and passes the same numbers to two local report files. Load fills the provider and
' village combo boxes. Process runs one grouped MySQL query over providers, volunteer links, homes
' and persons, and DisplayData turns its rows into ListView1 lines, a totals line and the table
' kept in dsRpt. Picking a provider copies its key into txtPROVIDER, after which Button2 runs
' Showdata2 and DisplayData2 for that provider, optionally narrowed to one village, filling
' ListView2 and dsRpt2. Each print button is enabled only after its query returned rows, and it
' loads the matching stored table into a report viewer.
Imports Microsoft.Reporting.WinForms

''' <summary>
''' Ages in both queries are counted relative to the date in DateTimePicker2, so changing that date
''' and running again can move people between age columns.
''' </summary>
Public Class frmDFT_person
    ''' <summary>
    ''' Holds the single table built by DisplayData. cmdPrintReport1_Click reads it as Tables(0), so
    ''' a Process run that returned rows must come first.
    ''' </summary>
    Dim dsRpt As DataSet = New DataSet
    ''' <summary>
    ''' Holds the single table built by DisplayData2, read as Tables(0) by cmdPrintReport2_Click
    ''' after Button2 has returned rows.
    ''' </summary>
    Dim dsRpt2 As DataSet = New DataSet
    ''' <summary>
    ''' Declared As Object, so the Name and value assignments in the print handlers are late-bound.
    ''' One instance serves both print buttons, and each sets its own name and table before adding
    ''' it to a fresh viewer.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource
    Dim tmpProvier As String = ""
    Dim tmpProvierName As String = ""
    Dim tmpProvierNameType As String = ""
    ''' <summary>
    ''' Both print buttons start disabled because dsRpt and dsRpt2 have no table until a query
    ''' returns rows.
    ''' </summary>
    Private Sub frmDFT_person_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False

        Dim ds As DataSet

        Dim dss As DataSet

        ' The column order here must match the SubItems.Add order in DisplayData, including its
        ' totals line, which adds 14 cells in all.
        With ListView1
            .Columns.Add("ลำดับ", 60, HorizontalAlignment.Center)
            ' A width of 0 keeps the provider key as a hidden second column, so the following
            ' subitems line up with the headers.
            .Columns.Add("PROVIDER", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("ประเภทบุคลากร", 150, HorizontalAlignment.Left)
            .Columns.Add("จำนวน อสม.", 100, HorizontalAlignment.Right)
            .Columns.Add("จำนวนครัวเรือน", 100, HorizontalAlignment.Right)
            .Columns.Add("0-5 ปี", 100, HorizontalAlignment.Right)
            .Columns.Add("5-14 ปี", 100, HorizontalAlignment.Right)
            .Columns.Add("15-21 ปี", 100, HorizontalAlignment.Right)
            .Columns.Add("15-59 ปี", 100, HorizontalAlignment.Right)
            .Columns.Add("60 ปี ขึ้นไป", 100, HorizontalAlignment.Right)
            .Columns.Add("ประชากรชาย", 100, HorizontalAlignment.Right)
            .Columns.Add("ประชากรหญิง", 100, HorizontalAlignment.Right)
            .Columns.Add("ประชากรรวม", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True


        ' Twelve columns in the order DisplayData2 adds subitems. There is no provider column
        ' because every row belongs to the one chosen provider.
        With ListView2
            .Columns.Add("ลำดับ", 60, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("หมู่ที่", 80, HorizontalAlignment.Center)
            .Columns.Add("จำนวนครัวเรือน", 100, HorizontalAlignment.Right)
            .Columns.Add("0-5 ปี", 100, HorizontalAlignment.Right)
            .Columns.Add("5-14 ปี", 100, HorizontalAlignment.Right)
            .Columns.Add("15-21 ปี", 100, HorizontalAlignment.Right)
            .Columns.Add("15-59 ปี", 100, HorizontalAlignment.Right)
            .Columns.Add("60 ปี ขึ้นไป", 100, HorizontalAlignment.Right)
            .Columns.Add("ประชากรชาย", 100, HorizontalAlignment.Right)
            .Columns.Add("ประชากรหญิง", 100, HorizontalAlignment.Right)
            .Columns.Add("ประชากรรวม", 100, HorizontalAlignment.Right)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        'ดึงชื่อหมอครอบครัว

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PROVIDER,CONCAT(C.PRENAME,NAME,' ',LNAME) AS PROVIDER_NAME", _
                            " m_provider A JOIN  n_vhid B ON(A.PROVIDER = B.PROVIDER) JOIN l_prename C ON(A.PRENAME = C.PRENAME_CODE) ", _
                            " WHERE A.STATUS_AF = '1' GROUP BY A.PROVIDER ORDER BY A.PROVIDERTYPE  ")

        ' The provider list holds one row per active provider that has at least one n_vhid link,
        ' since the inner join drops providers without links. The display text joins the prename
        ' title with the first and last name. When nothing comes back, the combo stays unbound.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                ' Setting SelectedValue from code does not raise SelectionChangeCommitted, so
                ' txtPROVIDER stays empty until the user picks a provider, and Button2 will not
                ' run before that.
                .SelectedValue = 0

            End With
        End If

        'ดึงหมู่บ้าน
        dss = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME", _
                          "l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", _
                                               " ORDER BY A.TAMBOL_ID,A.VILLAGE")

        ' Village keys are the tambol id followed by the village number; for example, tambol '01'
        ' and village '03' give '0103'. Showdata2 compares this key against
        ' CONCAT(C.TAMBON,C.VILLAGE) on homes, so both must be written the same way.
        If dss.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = dss.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                ' The first village is preselected so that SelectedValue already holds a key when
                ' the village filter box is ticked.
                .SelectedIndex = 0
            End With
        End If
    End Sub

    ''' <summary>
    ''' Runs the all-provider summary, then either fills ListView1 and enables its report or clears
    ''' the list and disables the report.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        ' The reference date is the picker's yyyyMMdd text with 543 taken off its year, pasted
        ' unquoted into the SQL. For example, '25670315' becomes 2024 followed by 0315, giving
        ' 20240315, which DATE_FORMAT reads as a date. Age is the year difference, minus 1 when
        ' the reference month-day sorts before the birth month-day. For a birth date of 2010-06-01
        ' that gives 2024-2010-1 = 13. The buckets are 0-4, 5-14, 15-20, 15-59 and 60 and over, so
        ' AGE3 and AGE4 both count ages 15 to 20.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PRENAME,A.NAME,A.LNAME,A.PROVIDERTYPE,REGISTERNO,A.PROVIDER," & _
                                   "COUNT(DISTINCT(CASE WHEN ((DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'%Y')-DATE_FORMAT(D.BIRTH,'%Y') - (DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'00-%m-%d')<DATE_FORMAT(D.BIRTH,'00-%m-%d'))) >= 0 AND  " & _
                                   "(DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'%Y')-DATE_FORMAT(D.BIRTH,'%Y') - (DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'00-%m-%d')<DATE_FORMAT(D.BIRTH,'00-%m-%d'))) < 5) THEN D.PID END)) AS AGE1," & _
                                   "COUNT(DISTINCT(CASE WHEN ((DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'%Y')-DATE_FORMAT(D.BIRTH,'%Y') - (DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'00-%m-%d')<DATE_FORMAT(D.BIRTH,'00-%m-%d'))) >= 5 AND  " & _
                                   "(DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'%Y')-DATE_FORMAT(D.BIRTH,'%Y') - (DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'00-%m-%d')<DATE_FORMAT(D.BIRTH,'00-%m-%d'))) < 15) THEN D.PID END)) AS AGE2," & _
                                   "COUNT(DISTINCT(CASE WHEN ((DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'%Y')-DATE_FORMAT(D.BIRTH,'%Y') - (DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'00-%m-%d')<DATE_FORMAT(D.BIRTH,'00-%m-%d'))) >= 15 AND  " & _
                                   "(DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'%Y')-DATE_FORMAT(D.BIRTH,'%Y') - (DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'00-%m-%d')<DATE_FORMAT(D.BIRTH,'00-%m-%d'))) < 21) THEN D.PID END)) AS AGE3," & _
                                   "COUNT(DISTINCT(CASE WHEN ((DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'%Y')-DATE_FORMAT(D.BIRTH,'%Y') - (DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'00-%m-%d')<DATE_FORMAT(D.BIRTH,'00-%m-%d'))) >= 15 AND  " & _
                                   "(DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'%Y')-DATE_FORMAT(D.BIRTH,'%Y') - (DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'00-%m-%d')<DATE_FORMAT(D.BIRTH,'00-%m-%d'))) < 60) THEN D.PID END)) AS AGE4," & _
                                   "COUNT(DISTINCT(CASE WHEN ((DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'%Y')-DATE_FORMAT(D.BIRTH,'%Y') - (DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'00-%m-%d')<DATE_FORMAT(D.BIRTH,'00-%m-%d'))) >= 60 ) THEN D.PID END)) AS AGE5," & _
                                   "COUNT(DISTINCT(B.VHID)) AS VHID_COUNT, " & _
                                   "COUNT(DISTINCT(CASE WHEN C.STATUS_AF <> '8' THEN D.HID END)) AS HID_COUNT, " & _
                                   "COUNT(DISTINCT(CASE WHEN D.SEX = '1' AND D.STATUS_AF <> '8' AND D.DISCHARGE = '9' THEN D.PID END)) AS m_COUNT," & _
                                   "COUNT(DISTINCT(CASE WHEN D.SEX = '2' AND D.STATUS_AF <> '8' AND D.DISCHARGE = '9' THEN D.PID END)) AS F_COUNT," & _
                                   "COUNT(DISTINCT(CASE WHEN D.DISCHARGE = '9' THEN D.PID END)) AS ALL_COUNT", _
                                   " m_provider A JOIN n_vhid B ON(A.PROVIDER = B.PROVIDER)" & _
                                   " JOIN m_home C ON(B.VHID = C.VHVID)" & _
                                   " JOIN m_person D ON(C.HID = D.HID) ", _
                                   " WHERE A.STATUS_AF = '1'" & _
                                    " GROUP BY A.PROVIDER ORDER BY A.PROVIDERTYPE  ")

        ' Each COUNT(DISTINCT CASE ... THEN key END) counts a key only where its condition holds,
        ' because CASE yields NULL otherwise and COUNT skips NULL. Age buckets count every joined
        ' person whatever their STATUS_AF or DISCHARGE. The male and female counts need STATUS_AF
        ' <> '8' and DISCHARGE '9', while ALL_COUNT needs only DISCHARGE '9', so male plus female
        ' need not equal ALL. Since every join is inner, a provider with no linked homes or
        ' persons gets no row.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            ' The row count is shown with group separators; for example, 1234 becomes '1,234'.
            Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            Label3.Text = "จำนวน 0 รายการ"
            cmdPrintReport1.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Fills ListView1 with one line per provider row plus a closing totals line. Alongside it,
    ''' builds a 15-column string table in the layout the first report file reads. The two outputs
    ''' order their columns differently: the list shows ages before the sex counts, while the table
    ''' puts the sex counts in FIELD8 to FIELD10 and the ages in FIELD11 to FIELD15.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim Row() As String = Nothing
        Dim C1, C2, C3, C4, C5, C6, C7, C8, C9, C10, C11, C12, C13, C14, C15 As DataColumn
        Dim DRow, DRow2 As DataRow
        Dim DT1 As DataTable
        Dim lvi As ListViewItem
        Dim TOTAL1, TOTAL2, TOTAL3, TOTAL4, TOTAL5, TOTAL6, TOTAL7, TOTAL8, TOTAL9, TOTAL10, TOTAL11 As Integer
        Dim STRPRENAME, STRNO, STRNAME, STRLOCATION1, STRLOCATION2, STRLOCATION3, STRLOCATION4, STRLOCATION5, STRLOCATION7 As String
        STRPRENAME = ""
        STRNO = ""
        STRNAME = ""
        STRLOCATION1 = ""
        STRLOCATION2 = ""
        STRLOCATION3 = ""
        STRLOCATION4 = ""
        STRLOCATION5 = ""

        DT1 = New DataTable
        DT1.Clear()

        ' Every report column is typed String, so the counts assigned later are stored in their
        ' text form.
        C1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        C2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        C3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        C4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        C5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        C6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        C7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        C8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        C9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        C10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        C11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        C12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        C13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        C14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        C15 = New DataColumn("FIELD15", Type.GetType("System.String"))


        DT1.Columns.Add(C1)
        DT1.Columns.Add(C2)
        DT1.Columns.Add(C3)
        DT1.Columns.Add(C4)
        DT1.Columns.Add(C5)
        DT1.Columns.Add(C6)
        DT1.Columns.Add(C7)
        DT1.Columns.Add(C8)
        DT1.Columns.Add(C9)
        DT1.Columns.Add(C10)
        DT1.Columns.Add(C11)
        DT1.Columns.Add(C12)
        DT1.Columns.Add(C13)
        DT1.Columns.Add(C14)
        DT1.Columns.Add(C15)


        ' Running sums for the totals line: TOTAL1 volunteer links, TOTAL5 households, TOTAL2 to
        ' TOTAL4 AGE1 to AGE3, TOTAL11 AGE4, TOTAL6 AGE5, and TOTAL7 to TOTAL9 male, female and
        ' all.
        TOTAL1 = 0
        TOTAL5 = 0

        TOTAL6 = 0
        TOTAL7 = 0
        TOTAL8 = 0
        TOTAL9 = 0
        TOTAL10 = 0

        TOTAL2 = 0
        TOTAL3 = 0
        TOTAL4 = 0
        TOTAL11 = 0

        ' Any exception inside, such as a failed CInt or a lookup error, stops the fill and
        ' appears in a message box titled Error002. Lines added before that point stay in the
        ' list.
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            ' STRNO is the 1-based position, so the third row gets '3'. It is reused as FIELD3 in
            ' the report table.
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                DRow = ds.Tables(0).Rows(i)
                STRNO = CStr(i + 1)

                lvi = ListView1.Items.Add(STRNO)
                ' A NULL provider key becomes an empty hidden cell so the later columns keep their
                ' positions.
                If Not IsDBNull(DRow("PROVIDER")) Then
                    lvi.SubItems.Add(DRow("PROVIDER"))
                Else
                    lvi.SubItems.Add("")
                End If

                ' STRPRENAME is replaced only when PRENAME is not NULL. A NULL therefore keeps the
                ' title from the previous row, or an empty title on the first row.
                If Not IsDBNull(DRow("PRENAME")) Then
                    STRPRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(DRow("PRENAME"))
                End If

                lvi.SubItems.Add(STRPRENAME & DRow("NAME") & " " & DRow("LNAME"))

                ' SELECT_PROVIDERTYPE turns the type code into its label. STRLOCATION3 also feeds
                ' FIELD5, and on a NULL code it keeps the previous row's label for the report
                ' while the list shows '-'.
                If Not IsDBNull(DRow("PROVIDERTYPE")) Then
                    STRLOCATION3 = ClsBusiness.Lc_Business.SELECT_PROVIDERTYPE(DRow("PROVIDERTYPE"))
                    lvi.SubItems.Add(STRLOCATION3)

                Else
                    lvi.SubItems.Add("-")
                End If

                ' CInt converts each count to Int32, and the format '#,##0' adds group separators.
                lvi.SubItems.Add(CInt(DRow("VHID_COUNT")).ToString("#,##0"))
                lvi.SubItems.Add(CInt(DRow("HID_COUNT")).ToString("#,##0"))
                lvi.SubItems.Add(CInt(DRow("AGE1")).ToString("#,##0"))
                lvi.SubItems.Add(CInt(DRow("AGE2")).ToString("#,##0"))
                lvi.SubItems.Add(CInt(DRow("AGE3")).ToString("#,##0"))
                lvi.SubItems.Add(CInt(DRow("AGE4")).ToString("#,##0"))
                lvi.SubItems.Add(CInt(DRow("AGE5")).ToString("#,##0"))
                ' The key M_COUNT finds the query alias m_COUNT because DataRow column lookup
                ' falls back to a case-insensitive match.
                lvi.SubItems.Add(CInt(DRow("M_COUNT")).ToString("#,##0"))
                lvi.SubItems.Add(CInt(DRow("F_COUNT")).ToString("#,##0"))
                lvi.SubItems.Add(CInt(DRow("ALL_COUNT")).ToString("#,##0"))

                ' Even indexes 0, 2 and 4 (the first, third and fifth lines) get the tint, giving
                ' alternating stripes. The totals line is added after the loop, so it is never
                ' tinted.
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If

                TOTAL1 = TOTAL1 + CInt(DRow("VHID_COUNT"))
                TOTAL5 = TOTAL5 + CInt(DRow("HID_COUNT"))

                TOTAL2 = TOTAL2 + CInt(DRow("AGE1"))
                TOTAL3 = TOTAL3 + CInt(DRow("AGE2"))
                TOTAL4 = TOTAL4 + CInt(DRow("AGE3"))
                TOTAL11 = TOTAL11 + CInt(DRow("AGE4"))
                TOTAL6 = TOTAL6 + CInt(DRow("AGE5"))

                TOTAL7 = TOTAL7 + CInt(DRow("M_COUNT"))
                TOTAL8 = TOTAL8 + CInt(DRow("F_COUNT"))
                TOTAL9 = TOTAL9 + CInt(DRow("ALL_COUNT"))


                'Export

                dsRpt.Tables.Clear()
                ' dsRpt is emptied on each pass just above, and DT1 is attached to it only once
                ' the loop finishes.
                DRow2 = DT1.NewRow               'สร้างข้อมูลตารางทีละแถว 

                ' FIELD1 and FIELD2 carry the report header and are repeated on every row, because
                ' the report reads them from the data. FIELD1 takes the facility name for vHcode
                ' and expands 'รพ.สต.' into the full phrase.
                DRow2("FIELD1") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")      'ดึงชื่อสถานบริการจาก Code 5 หลัก
                DRow2("FIELD2") = "รายงานแสดงข้อมูล อสม. ครัวเรือน และประชากรที่รับผิดชอบ"       'หัวเรื่องที่ออกรายงาน
                DRow2("FIELD3") = STRNO                       'ลำดับ
                DRow2("FIELD4") = STRPRENAME & DRow("NAME") & " " & DRow("LNAME")
                DRow2("FIELD5") = STRLOCATION3
                ' FIELD6 to FIELD10 take the raw counts and FIELD11 to FIELD15 the Int32 ages, all
                ' stored as text in the string columns.
                DRow2("FIELD6") = DRow("VHID_COUNT")
                DRow2("FIELD7") = DRow("HID_COUNT")
                DRow2("FIELD8") = DRow("M_COUNT")
                DRow2("FIELD9") = DRow("F_COUNT")
                DRow2("FIELD10") = DRow("ALL_COUNT")
                DRow2("FIELD11") = CInt(DRow("AGE1"))
                DRow2("FIELD12") = CInt(DRow("AGE2"))
                DRow2("FIELD13") = CInt(DRow("AGE3"))
                DRow2("FIELD14") = CInt(DRow("AGE4"))
                DRow2("FIELD15") = CInt(DRow("AGE5"))

                DT1.Rows.Add(DRow2)                     'สร้างข้อมูลตารางทีละแถว 
            Next
            ' The totals line has a blank number cell, blank hidden-key and name cells, 'รวม' in
            ' the type column, then the sums in the same order as the data columns: 14 cells in
            ' all.
            lvi = ListView1.Items.Add("")
            lvi.SubItems.Add("")
            lvi.SubItems.Add("")
            lvi.SubItems.Add("รวม")
            lvi.SubItems.Add(TOTAL1.ToString("#,##0"))
            lvi.SubItems.Add(TOTAL5.ToString("#,##0"))
            lvi.SubItems.Add(TOTAL2.ToString("#,##0"))
            lvi.SubItems.Add(TOTAL3.ToString("#,##0"))
            lvi.SubItems.Add(TOTAL4.ToString("#,##0"))
            lvi.SubItems.Add(TOTAL11.ToString("#,##0"))
            lvi.SubItems.Add(TOTAL6.ToString("#,##0"))
            lvi.SubItems.Add(TOTAL7.ToString("#,##0"))
            lvi.SubItems.Add(TOTAL8.ToString("#,##0"))
            lvi.SubItems.Add(TOTAL9.ToString("#,##0"))

            ' After this, dsRpt holds exactly one table, which cmdPrintReport1_Click reads as
            ' Tables(0).
            dsRpt.Tables.Add(DT1)

            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the volunteer-link form modally. Nothing here is refreshed when it closes, so new
    ''' links appear only after Process or Button2 is run again.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim frm As New frmAddVHID
        frm.ShowDialog()
    End Sub
    ''' <summary>
    ''' txtPROVIDER is filled only by cboPROVIDER_SelectionChangeCommitted, so this check requires
    ''' that the user has picked a provider from the list.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If txtPROVIDER.Text = "" Then
            MessageBox.Show("เลือกผู้ให้ผู้ให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Call Showdata2()
        End If
    End Sub
    ''' <summary>
    ''' Prepares a value for use inside a single-quoted SQL literal. Nothing and DBNull become an
    ''' empty string, backslashes are doubled, then single quotes are doubled; for example, O'Ne\il
    ''' becomes O''Ne\\il.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return CStr(value).Replace("\", "\\").Replace("'", "''")
    End Function
    ''' <summary>
    ''' Builds the per-volunteer breakdown for the provider selected in cboPROVIDER. It uses the
    ''' same age and count expressions as cmdProcess_Click but groups by volunteer link instead of
    ''' by provider.
    ''' </summary>
    Private Sub Showdata2()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim vcBuilder As String = ""
        ' When the box is ticked, the village key from cboVillage is matched against tambon plus
        ' village on each home. Otherwise a blank string leaves the WHERE clause as it is.
        If chkVill.Checked = True Then
            vcBuilder = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & SqlText(cboVillage.SelectedValue) & "'"
        Else
            vcBuilder = " "
        End If

        ' The provider key comes from cboPROVIDER.SelectedValue. Grouping by B.VHID gives one row
        ' per volunteer link, and since C.VILLAGE is not aggregated, each row shows the village of
        ' one of that volunteer's homes. The +0 in ORDER BY makes MySQL sort tambon and village
        ' numerically, so village '10' comes after '9' rather than after '1'.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("B.VHID,C.VILLAGE,COUNT(DISTINCT(CASE WHEN C.STATUS_AF <> '8' THEN D.HID END)) AS HID_COUNT, " & _
                                  "COUNT(DISTINCT(CASE WHEN ((DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'%Y')-DATE_FORMAT(D.BIRTH,'%Y') - (DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'00-%m-%d')<DATE_FORMAT(D.BIRTH,'00-%m-%d'))) >= 0 AND  " & _
                                   "(DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'%Y')-DATE_FORMAT(D.BIRTH,'%Y') - (DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'00-%m-%d')<DATE_FORMAT(D.BIRTH,'00-%m-%d'))) < 5) THEN D.PID END)) AS AGE1," & _
                                   "COUNT(DISTINCT(CASE WHEN ((DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'%Y')-DATE_FORMAT(D.BIRTH,'%Y') - (DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'00-%m-%d')<DATE_FORMAT(D.BIRTH,'00-%m-%d'))) >= 5 AND  " & _
                                   "(DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'%Y')-DATE_FORMAT(D.BIRTH,'%Y') - (DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'00-%m-%d')<DATE_FORMAT(D.BIRTH,'00-%m-%d'))) < 15) THEN D.PID END)) AS AGE2," & _
                                   "COUNT(DISTINCT(CASE WHEN ((DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'%Y')-DATE_FORMAT(D.BIRTH,'%Y') - (DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'00-%m-%d')<DATE_FORMAT(D.BIRTH,'00-%m-%d'))) >= 15 AND  " & _
                                   "(DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'%Y')-DATE_FORMAT(D.BIRTH,'%Y') - (DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'00-%m-%d')<DATE_FORMAT(D.BIRTH,'00-%m-%d'))) < 21) THEN D.PID END)) AS AGE3," & _
                                   "COUNT(DISTINCT(CASE WHEN ((DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'%Y')-DATE_FORMAT(D.BIRTH,'%Y') - (DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'00-%m-%d')<DATE_FORMAT(D.BIRTH,'00-%m-%d'))) >= 15 AND  " & _
                                   "(DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'%Y')-DATE_FORMAT(D.BIRTH,'%Y') - (DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'00-%m-%d')<DATE_FORMAT(D.BIRTH,'00-%m-%d'))) < 60) THEN D.PID END)) AS AGE4," & _
                                   "COUNT(DISTINCT(CASE WHEN ((DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'%Y')-DATE_FORMAT(D.BIRTH,'%Y') - (DATE_FORMAT(" & _
                                   (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & _
                                   DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                   ",'00-%m-%d')<DATE_FORMAT(D.BIRTH,'00-%m-%d'))) >= 60 ) THEN D.PID END)) AS AGE5," & _
                                   "COUNT(DISTINCT(CASE WHEN D.SEX = '1' AND D.STATUS_AF <> '8' AND D.DISCHARGE = '9' THEN D.PID END)) AS m_COUNT," & _
                                   "COUNT(DISTINCT(CASE WHEN D.SEX = '2' AND D.STATUS_AF <> '8' AND D.DISCHARGE = '9' THEN D.PID END)) AS F_COUNT," & _
                                   "COUNT(DISTINCT(CASE WHEN D.DISCHARGE = '9' THEN D.PID END)) AS ALL_COUNT", _
                                   " m_provider A JOIN  n_vhid B ON(A.PROVIDER = B.PROVIDER)" & _
                                   " JOIN m_home C ON(B.VHID = C.VHVID)" & _
                                   " JOIN m_person D ON(C.HID = D.HID) ", _
                                    " WHERE A.STATUS_AF = '1' " & _
                                    " AND A.PROVIDER = '" & SqlText(cboPROVIDER.SelectedValue) & "'" & _
                                    vcBuilder & _
                                    " GROUP BY B.VHID ORDER BY C.TAMBON+0,C.VILLAGE+0  ")

        ' Zero rows clears ListView2, resets the label and disables the second print button, so no
        ' report is offered for an empty result.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            Label1.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label1.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Follows the same pattern as DisplayData for the second list and report. It builds
    ''' per-volunteer lines, a totals line and a 15-column string table stored in dsRpt2, with the
    ''' volunteer name and village in place of the provider name and type.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim Row() As String = Nothing
        Dim C1, C2, C3, C4, C5, C6, C7, C8, C9, C10, C11, C12, C13, C14, C15 As DataColumn
        Dim DRow, DRow2 As DataRow
        Dim DT1 As DataTable
        Dim lvi As ListViewItem
        Dim TOTAL1, TOTAL2, TOTAL3, TOTAL4, TOTAL5, TOTAL6, TOTAL7, TOTAL8, TOTAL9, TOTAL10, TOTAL11 As Integer
        Dim STRPRENAME, STRNO, STRNAME, STRLOCATION1, STRLOCATION2, STRLOCATION3, STRLOCATION4, STRLOCATION5, STRLOCATION7 As String
        STRPRENAME = ""
        STRNO = ""
        STRNAME = ""
        STRLOCATION1 = ""
        STRLOCATION2 = ""
        STRLOCATION3 = ""
        STRLOCATION4 = ""
        STRLOCATION5 = ""

        DT1 = New DataTable
        DT1.Clear()

        C1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        C2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        C3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        C4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        C5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        C6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        C7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        C8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        C9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        C10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        C11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        C12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        C13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        C14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        C15 = New DataColumn("FIELD15", Type.GetType("System.String"))


        DT1.Columns.Add(C1)
        DT1.Columns.Add(C2)
        DT1.Columns.Add(C3)
        DT1.Columns.Add(C4)
        DT1.Columns.Add(C5)
        DT1.Columns.Add(C6)
        DT1.Columns.Add(C7)
        DT1.Columns.Add(C8)
        DT1.Columns.Add(C9)
        DT1.Columns.Add(C10)
        DT1.Columns.Add(C11)
        DT1.Columns.Add(C12)
        DT1.Columns.Add(C13)
        DT1.Columns.Add(C14)
        DT1.Columns.Add(C15)


        TOTAL1 = 0
        TOTAL5 = 0

        TOTAL6 = 0
        TOTAL7 = 0
        TOTAL8 = 0
        TOTAL9 = 0
        TOTAL10 = 0

        TOTAL2 = 0
        TOTAL3 = 0
        TOTAL4 = 0
        TOTAL11 = 0

        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            ' Each row makes business-layer lookups: SELECT_NAME_PID for the volunteer name, once
            ' for the list and again for FIELD4, and SELECT_NAME_PROVIDER for FIELD6.
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                DRow = ds.Tables(0).Rows(i)
                STRNO = CStr(i + 1)

                lvi = ListView2.Items.Add(STRNO)
                ' A NULL VHID gives an empty name cell so the village and count columns keep their
                ' positions.
                If Not IsDBNull(DRow("VHID")) Then
                    lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PID(DRow("VHID")))
                Else
                    lvi.SubItems.Add("")
                End If
                ' CInt followed by the format '0' drops leading zeros, so village '03' shows as 3.
                If Not IsDBNull(DRow("VILLAGE")) Then
                    lvi.SubItems.Add(CInt(DRow("VILLAGE")).ToString("0"))
                Else
                    lvi.SubItems.Add("")
                End If
                lvi.SubItems.Add(CInt(DRow("HID_COUNT")).ToString("#,##0"))
                lvi.SubItems.Add(CInt(DRow("AGE1")).ToString("#,##0"))
                lvi.SubItems.Add(CInt(DRow("AGE2")).ToString("#,##0"))
                lvi.SubItems.Add(CInt(DRow("AGE3")).ToString("#,##0"))
                lvi.SubItems.Add(CInt(DRow("AGE4")).ToString("#,##0"))
                lvi.SubItems.Add(CInt(DRow("AGE5")).ToString("#,##0"))
                lvi.SubItems.Add(CInt(DRow("M_COUNT")).ToString("#,##0"))
                lvi.SubItems.Add(CInt(DRow("F_COUNT")).ToString("#,##0"))
                lvi.SubItems.Add(CInt(DRow("ALL_COUNT")).ToString("#,##0"))

                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If

                ' No volunteer-link total is kept here because each row is already one link.
                ' TOTAL5 sums households, and the other sums use the same mapping as DisplayData.
                TOTAL5 = TOTAL5 + CInt(DRow("HID_COUNT"))
                TOTAL2 = TOTAL2 + CInt(DRow("AGE1"))
                TOTAL3 = TOTAL3 + CInt(DRow("AGE2"))
                TOTAL4 = TOTAL4 + CInt(DRow("AGE3"))
                TOTAL11 = TOTAL11 + CInt(DRow("AGE4"))
                TOTAL6 = TOTAL6 + CInt(DRow("AGE5"))

                TOTAL7 = TOTAL7 + CInt(DRow("M_COUNT"))
                TOTAL8 = TOTAL8 + CInt(DRow("F_COUNT"))
                TOTAL9 = TOTAL9 + CInt(DRow("ALL_COUNT"))


                'Export

                dsRpt2.Tables.Clear()
                ' dsRpt2 is emptied on each pass just above, and DT1 is attached only after the
                ' loop.
                DRow2 = DT1.NewRow               'สร้างข้อมูลตารางทีละแถว 

                DRow2("FIELD1") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")      'ดึงชื่อสถานบริการจาก Code 5 หลัก
                DRow2("FIELD2") = "รายงานแสดงข้อมูลรายชื่อ อสม. ครัวเรือน และประชากรที่รับผิดชอบ"       'หัวเรื่องที่ออกรายงาน
                DRow2("FIELD3") = STRNO                       'ลำดับ
                ' FIELD4 and FIELD5 repeat the volunteer name lookup and the leading-zero-free
                ' village number shown in the list.
                DRow2("FIELD4") = ClsBusiness.Lc_Business.SELECT_NAME_PID(DRow("VHID"))
                DRow2("FIELD5") = CInt(DRow("VILLAGE")).ToString("0")
                ' The supervising provider's name comes from txtPROVIDER, which
                ' SelectionChangeCommitted sets to the combo key that the query in Showdata2 used.
                DRow2("FIELD6") = "เจ้าหน้าที่ผู้ดูแล : " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text)
                DRow2("FIELD7") = DRow("HID_COUNT")
                DRow2("FIELD8") = DRow("M_COUNT")
                DRow2("FIELD9") = DRow("F_COUNT")
                DRow2("FIELD10") = DRow("ALL_COUNT")
                DRow2("FIELD11") = CInt(DRow("AGE1"))
                DRow2("FIELD12") = CInt(DRow("AGE2"))
                DRow2("FIELD13") = CInt(DRow("AGE3"))
                DRow2("FIELD14") = CInt(DRow("AGE4"))
                DRow2("FIELD15") = CInt(DRow("AGE5"))

                DT1.Rows.Add(DRow2)                     'สร้างข้อมูลตารางทีละแถว 
            Next
            ' The totals line fills 12 columns: blank number and name cells, 'รวม' under the
            ' village column, then households, the five age buckets, male, female and all.
            lvi = ListView2.Items.Add("")
            lvi.SubItems.Add("")
            lvi.SubItems.Add("รวม")
            lvi.SubItems.Add(TOTAL5.ToString("#,##0"))
            lvi.SubItems.Add(TOTAL2.ToString("#,##0"))
            lvi.SubItems.Add(TOTAL3.ToString("#,##0"))
            lvi.SubItems.Add(TOTAL4.ToString("#,##0"))
            lvi.SubItems.Add(TOTAL11.ToString("#,##0"))
            lvi.SubItems.Add(TOTAL6.ToString("#,##0"))
            lvi.SubItems.Add(TOTAL7.ToString("#,##0"))
            lvi.SubItems.Add(TOTAL8.ToString("#,##0"))
            lvi.SubItems.Add(TOTAL9.ToString("#,##0"))

            ' dsRpt2 now holds just this table for cmdPrintReport2_Click.
            dsRpt2.Tables.Add(DT1)

            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
   
    ''' <summary>
    ''' Runs only when the user selects a provider, not when Load sets SelectedValue. The stored key
    ''' gates Button2 and names the provider in the second report.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
    End Sub

    ''' <summary>
    ''' Shows the first report over dsRpt.Tables(0). It can be reached only while cmdPrintReport1 is
    ''' enabled, which happens after Process has returned rows.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim frm As New frmReportView
        Dim cc As New ReportParameter("RateId")

        ' The .rdlc file is loaded from a Reports folder beside the executable.
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptFDT_person1.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        ' This name must match the dataset name declared in the report definition for the viewer
        ' to bind the table. Both report files are given the same name.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)

        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is '1', the viewer is fully prepared but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frm.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Opens the map form modally and waits for it to close. Nothing on this form is updated
    ''' afterwards.
    ''' </summary>
    Private Sub cmdGIS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGIS.Click
        Dim frm As New frmVHID_Gis
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Takes the same steps as cmdPrintReport1_Click, using the second report file and dsRpt2,
    ''' which holds the per-volunteer rows for the provider last queried with Button2.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim frm As New frmReportView
        Dim cc As New ReportParameter("RateId")

        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptFDT_person2.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)

        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
        Else
            frm.ShowDialog()
        End If
    End Sub

End Class
