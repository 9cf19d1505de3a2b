''' <summary>
''' Lists registered chronic-disease patients in ListView1, filtered by diagnosis group, area type,
''' treating unit, diagnosis date range and village. The same set can be printed through a local
''' report. Pressing cmdProcess runs ShowData, which builds a WHERE clause from the checkboxes and
''' queries m_chronic joined to m_person and m_home. DisplayData then fills the list and, in the
''' same pass, a thirteen-column string table kept in dsRpt. cmdPrintReport1 is enabled only after a
''' search returns rows, and it binds dsRpt.Tables(0) to the report. Click handlers keep the
''' diagnosis options and the paired area and unit options mutually exclusive, and a double-click
''' stores the selected PID in the shared pPID.
''' </summary>
Public Class frmRptChronicRegis
    Dim tmpCID As String = ""
    Dim tmpPID As String = ""
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    Dim tmpSex As String = ""
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""

    Dim chkData As Boolean = False
    Dim tmpSEQ As String = ""
    Dim tmpDATESERV As String = ""
    Dim tmpROWID As String = "" 'pid+timeservice
    Dim tmpErrorDesc2 As String = ""
    Dim tmpHocde As String = "" 'รหัสหน่วยบริการ
    Dim tmpUpdate As Boolean = False
    ''' <summary>
    ''' icdTHAI and icdTHAI2 are always set as opposites by the Load handler, depending on whether
    ''' vICD10TH is "1".
    ''' </summary>
    Dim icdTHAI As String = "0"
    Dim icdTHAI2 As String = "0"
    Dim tmpDiagCode As String = ""
    Dim tmpShowData As Boolean = False

    ''' <summary>
    ''' Filled by DisplayData with one table of report rows and read as Tables(0) by
    ''' cmdPrintReport1_Click, so a search has to run before printing.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet

    ''' <summary>
    ''' Declared as Object, so Name and value are set through late binding in cmdPrintReport1_Click;
    ''' this one instance is reused for every print.
    ''' </summary>
    Private CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource

    Private Sub frmRptChronicRegis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The village filter stays disabled until CheckBox6 is ticked, and printing stays disabled
        ' until a search returns rows.
        chkVill.Enabled = False
        cboVillage.Enabled = False
        cmdPrintReport1.Enabled = False

        If vICD10TH = "1" Then
            icdTHAI = "1"
            icdTHAI2 = "0"
        Else
            icdTHAI = "0"
            icdTHAI2 = "1"
        End If

        Label17.Text = ""
        With ListView1
            ' ROWID is the zero-width first column, so it becomes the item text, and PID, which
            ' the double-click handler reads back, is sub-item 1.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("โรคเรื้อรัง", 200, HorizontalAlignment.Left)
            .Columns.Add("ที่อยู่", 250, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        '*****เพิ่มหมู่บ้านเลือก****
        Dim ds As DataSet

        ' Each combo value TV is the tambol id joined to the village number, except for rows with
        ' village '00', where the village name takes its place. ShowData compares this value with
        ' CONCAT(C.TAMBON,C.VILLAGE). VILLANAME+0 makes MySQL sort that name numerically.
        ds = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")

        ' With no rows, the combo gets no data source and offers nothing to select.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If
    End Sub


    ''' <summary>
    ''' Each filter fragment starts with " AND", so the fragments can be appended in any combination
    ''' after the fixed base conditions. An unticked box leaves its fragment empty, and pCondi5 is
    ''' never filled, so ticking CheckBox5 applies no disease filter at all.
    ''' </summary>
    Private Sub ShowData()
        Dim CheckDiag As String = "" 'เงื่อนไข วันที่บันทึกวินิจฉัย
        Dim ds As DataSet
        Dim DateShow As String

        Dim pCondi1 As String = "" 'เบาหวานและความดันสูงทั้งหมด
        Dim pCondi2 As String = "" 'เฉพาะเบาหวาน
        Dim pCondi3 As String = "" 'เฉพาะความดันโลหิตสูง
        Dim pCondi4 As String = "" 'เบาหวานกับความดันโลหิตสูง
        Dim pCondi5 As String = "" 'ทุกโรค
        Dim pCondi6 As String = "" 'คนในเขต
        Dim pCondi7 As String = "" 'คนนอกเขต
        Dim pCondi8 As String = "" 'รักษาที่หน่วยบริการนี้
        Dim pCondi9 As String = "" 'คนละหน่วยบริการ

        Dim pCondiVill As String = ""

        '*****เพิ่มหมู่บ้านเลือก****
        If chkVill.Checked = True Then
            ' Applied only when chkVill is ticked; CheckBox7 prevents this by clearing and
            ' disabling chkVill.
            pCondiVill = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'"
        End If

        If CheckBox2.Checked = True Then
            ' Diabetes only: the record must carry an E10–E14 code, and the person must have no I1
            ' record with TYPEDISCH '03' anywhere in m_chronic.
            pCondi2 = " AND (A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%') AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE CHRONIC LIKE '%I1%' AND TYPEDISCH = '03') "
        Else
            pCondi2 = ""
        End If

        If CheckBox3.Checked = True Then
            ' Mirror of the diabetes case: an I1 record qualifies only if the person has no
            ' E10–E14 record with TYPEDISCH '03'.
            pCondi3 = " AND A.CHRONIC LIKE '%I1%' AND A.PID NOT IN(SELECT PID FROM m_chronic WHERE (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND TYPEDISCH = '03') "
        Else
            pCondi3 = ""
        End If

        If CheckBox4.Checked = True Then
            ' Both diseases: the record must carry I1, and the same PID must also have an E10–E14
            ' record with TYPEDISCH '03'.
            pCondi4 = " AND  (A.CHRONIC LIKE '%I1%' AND A.PID IN(SELECT PID FROM m_chronic WHERE (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') AND TYPEDISCH = '03')) "
        Else
            pCondi4 = ""
        End If

        If CheckBox1.Checked = True Then
            ' Either code family qualifies here, with no exclusion of people who have the other.
            pCondi1 = " AND  ((A.CHRONIC LIKE '%E10%' OR A.CHRONIC LIKE '%E11%' OR A.CHRONIC LIKE '%E12%' OR A.CHRONIC LIKE '%E13%' OR A.CHRONIC LIKE '%E14%') OR (A.CHRONIC LIKE '%I1%')) "
        Else
            pCondi1 = ""
        End If

        If CheckBox6.Checked = True Then
            ' CheckBox6 drops TYPEAREA '4' and CheckBox7 keeps only it; their click handlers
            ' untick one when the other is ticked.
            pCondi6 = " AND TYPEAREA <> '4'"
        Else
            pCondi6 = ""
        End If
        If CheckBox7.Checked = True Then
            pCondi7 = " AND TYPEAREA = '4'"
        Else
            pCondi7 = ""
        End If

        If CheckBox8.Checked = True Then
            ' CheckBox8 keeps records whose HOSP_RX equals vHcode. CheckBox9 keeps the rest, and
            ' IFNULL makes a null HOSP_RX count as different.
            pCondi8 = " AND  HOSP_RX = '" & vHcode & "'"
        Else
            pCondi8 = ""
        End If

        If CheckBox9.Checked = True Then
            pCondi9 = " AND  (IFNULL(HOSP_RX,'') <> '" & vHcode & "' OR IFNULL(HOSP_RX,'')  = '') "
        Else
            pCondi9 = ""
        End If

        '***ใช้ DIAG แทน******
        If chkDiag.Checked = True Then
            ' Each picker date is formatted as yyyyMMdd, its first four digits are lowered by 543,
            ' and the MMdd part is re-appended; for example, 25670115 becomes 20240115. DATE_DIAG
            ' is compared as text, inclusive at both ends.
            CheckDiag = " AND (DATE_DIAG >= '" & CStr(CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "' AND " _
            & "DATE_DIAG <=  '" & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "' ) "
        Else
            CheckDiag = "" 'ถ้าไม่ใช่ก็ไม่ต้องใส่เงื่อนไข
        End If

        DateShow = CStr(CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)

        ' TYPEDISCH '03' and a STATUS_AF other than '8' are always required. GROUP BY A.PID yields
        ' one row per person even when several chronic records match.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,TYPEAREA",
                                      "m_chronic A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) ",
                                      "WHERE A.STATUS_AF <> '8'  AND TYPEDISCH = '03' " & pCondi1 & pCondi2 & pCondi3 & pCondi4 & pCondi5 & pCondi6 & pCondi7 & pCondi8 & pCondi9 & CheckDiag & pCondiVill & _
                                      " GROUP BY A.PID  ORDER BY NAME,LNAME ")

        ' The count is shown with digit grouping, so 1234 rows display as 1,234. Printing is
        ' enabled only on this branch, which ties it to a search that found rows.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport1.Enabled = True
        Else
            ' An empty result clears the list and disables printing but leaves dsRpt as it was.
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport1.Enabled = False
        End If

    End Sub


    ''' <summary>
    ''' Fills ListView1 and the report table in one loop over the query rows, so both keep the same
    ''' order, with countSeq as a 1-based sequence number.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim values() As String = Nothing
        Dim str As String = ""

        Dim lvItemA As System.Windows.Forms.ListViewItem

        Dim titleName As String = ""
        Dim tmpPPP As String = ""
        Dim DateNow1 As DateTime
        Dim strDate As DateTime

        DateNow1 = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate, "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture) 'วันที่ปัจจุบัน

        Dim tmpAGE As String = Nothing
        Dim tmpAGEY As Integer = Nothing
        Dim tmpAGEM As Integer = Nothing
        Dim tmpAGED As Integer = Nothing

        Dim tmpTDate As String

        Dim countSeq As String = ""
        Dim tmpCID As String = ""
        Dim PatientName As String = ""
        Dim PatientNo As String = ""
        Dim CID As String = ""
        Dim DiagCode As String = ""
        Dim Address As String = ""


        Dim pRows As DataRow

        Dim dt As DataTable
        Dim dr As DataRow
        Dim pField1 As DataColumn
        Dim pField2 As DataColumn
        Dim pField3 As DataColumn
        Dim pField4 As DataColumn
        Dim pField5 As DataColumn
        Dim pField6 As DataColumn
        Dim pField7 As DataColumn
        Dim pField8 As DataColumn
        Dim pField9 As DataColumn
        Dim pField10 As DataColumn
        Dim pField11 As DataColumn
        Dim pField12 As DataColumn
        Dim pField13 As DataColumn

        ' All thirteen columns are strings, and only FIELD1 to FIELD8 are filled below. The report
        ' reads them by these column names.
        dt = New DataTable
        dt.Clear()
        pField1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        pField2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        pField3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        pField4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        pField5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        pField6 = New DataColumn("FIELD6", Type.GetType("System.String"))

        pField7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        pField8 = New DataColumn("FIELD8", Type.GetType("System.String"))

        pField9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        pField10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        pField11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        pField12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        pField13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        dt.Columns.Add(pField1)
        dt.Columns.Add(pField2)
        dt.Columns.Add(pField3)
        dt.Columns.Add(pField4)
        dt.Columns.Add(pField5)
        dt.Columns.Add(pField6)
        dt.Columns.Add(pField7)
        dt.Columns.Add(pField8)
        dt.Columns.Add(pField9)
        dt.Columns.Add(pField10)
        dt.Columns.Add(pField11)
        dt.Columns.Add(pField12)
        dt.Columns.Add(pField13)

        Try
            ListView1.Items.Clear() 'เคลียร์ข้อมูล
            ' BeginUpdate suspends repainting while the items are added; EndUpdate follows the
            ' loop.
            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                '==================================================================
                pRows = ds.Tables(0).Rows(i)
                countSeq = CStr(i + 1)

                If Not IsDBNull(pRows("ROWID")) Then
                    lvItemA = ListView1.Items.Add(pRows("ROWID"))
                Else
                    lvItemA = ListView1.Items.Add("")
                End If

                If Not IsDBNull(pRows("PID")) Then
                    lvItemA.SubItems.Add(pRows("PID"))
                Else
                    lvItemA.SubItems.Add("-")
                End If

                If Not IsDBNull(pRows("HN")) Then
                    lvItemA.SubItems.Add(pRows("HN"))
                Else
                    lvItemA.SubItems.Add("-")
                End If

                ' The stored CID goes through Decode. On failure, the list shows an error text and
                ' tmpCID becomes empty, so the report row carries an empty CID.
                If pRows("CID") <> "" Then
                    Try
                        tmpCID = Decode(pRows("CID"))
                        lvItemA.SubItems.Add(tmpCID)
                    Catch ex As Exception
                        tmpCID = ""
                        lvItemA.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try
                Else
                    lvItemA.SubItems.Add("")
                End If

                If Not IsDBNull(pRows("PRENAME")) Then
                    ' The prefix name looked up from the PRENAME code is placed directly before
                    ' the decoded first name, with no space between them.
                    titleName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(pRows("PRENAME"))
                End If
                Try
                    PatientName = titleName & Decode(pRows("NAME")) & " " & Decode(pRows("LNAME"))

                    lvItemA.SubItems.Add(PatientName)
                Catch ex As Exception
                    PatientName = ""
                    lvItemA.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try

                '================================================================
                '*** AGE ****
                If IsDBNull(pRows("BIRTH")) Then
                    lvItemA.SubItems.Add("") 'BIRTH
                Else
                    ' BIRTH is read as yyyyMMdd and its year is raised by 543 before parsing with
                    ' the current culture. The parsed date, the CheckDate test and the age
                    ' therefore all depend on that culture's calendar.
                    tmpTDate = CStr(CDbl(pRows("BIRTH").ToString.Substring(0, 4)) + 543) & pRows("BIRTH").ToString.Substring(4, 4)

                    strDate = DateTime.ParseExact(tmpTDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture) 'ใช้แปลงค่าวันที่
                    If CheckDate(strDate.ToString("dd/MM/yyyy")) Then
                        Dim DateB As DateTime
                        DateB = DateTime.ParseExact(tmpTDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        ' A birth date that is not before now gets the invalid-date text, which
                        ' also keeps a negative span out of the DateTime constructor.
                        If DateB < DateTime.Now Then
                            ' The span from birth to now becomes a DateTime counted from 1 January
                            ' of year 1, so subtracting 1 from its year, month and day gives an
                            ' approximate age. For example, a 40-day span gives 0001-02-10, shown
                            ' as 0 years, 1 month, 9 days.
                            Dim tsAge As TimeSpan = DateTime.Now - DateB
                            Dim dtAge As DateTime = New DateTime(tsAge.Ticks)

                            tmpAGEY = dtAge.Year - 1
                            tmpAGEM = dtAge.Month - 1
                            tmpAGED = dtAge.Day - 1
                            tmpAGE = tmpAGEY.ToString & " ปี " & tmpAGEM.ToString & " เดือน " & tmpAGED.ToString & " วัน "
                        Else
                            tmpAGE = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If

                        ' The "d MMM yyyy" format uses the current culture's month abbreviations.
                        lvItemA.SubItems.Add(DateTime.ParseExact(tmpTDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")) 'BIRTH
                        lvItemA.SubItems.Add(tmpAGE)  'age
                    Else
                        lvItemA.SubItems.Add("") 'BIRTH
                        lvItemA.SubItems.Add("")  'age
                    End If
                End If

                ' A second query per person collects every chronic code with TYPEDISCH '03' and
                ' its description. The inner join to l_chronic drops any code that has no entry
                ' there.
                Dim DiagChronic As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CHRONIC,DESC_T", "m_chronic A JOIN l_chronic D ON(A.CHRONIC = D.CODE)", " WHERE PID = '" & pRows("PID") & "' AND STATUS_AF <> '8'  AND TYPEDISCH = '03' ")

                Dim chchchchChronic As String = ""

                If DiagChronic.Tables(0).Rows.Count > 0 Then
                    For j As Integer = 0 To DiagChronic.Tables(0).Rows.Count - 1

                        ' The list gets the codes comma-separated; for example, rows E11 and I10
                        ' give "E11,I10". DiagCode puts each code with its description on its own
                        ' line for the report.
                        If (j = 0) Then
                            chchchchChronic = DiagChronic.Tables(0).Rows(j)("CHRONIC").ToString
                            DiagCode = DiagChronic.Tables(0).Rows(j)("CHRONIC") & " (" & DiagChronic.Tables(0).Rows(j)("DESC_T") & ")"
                        Else
                            chchchchChronic = chchchchChronic & "," & DiagChronic.Tables(0).Rows(j)("CHRONIC").ToString
                            DiagCode = DiagCode & vbCrLf & DiagChronic.Tables(0).Rows(j)("CHRONIC") & " (" & DiagChronic.Tables(0).Rows(j)("DESC_T") & ")"
                        End If
                    Next
                End If


                lvItemA.SubItems.Add(chchchchChronic)

                lvItemA.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(pRows("PID")))

                ' Even-indexed rows get MintCream striping. The TYPEAREA check runs afterwards, so
                ' a TYPEAREA '4' row is pink whatever its index.
                If lvItemA.Index Mod 2 = 0 Then
                    lvItemA.BackColor = Color.MintCream
                End If

                If Not IsDBNull(pRows("TYPEAREA")) Then
                    If pRows("TYPEAREA") = "4" Then
                        lvItemA.BackColor = Color.LightPink
                    End If
                End If
                ' dsRpt is emptied on every pass and receives dt once after the loop, so it ends
                ' holding the single table dt.
                dsRpt.Tables.Clear()

                dr = dt.NewRow()
                ' FIELD1 and FIELD2 repeat the unit name and the chosen disease group on every
                ' report row. The short form of the unit type is replaced with its full wording.
                dr("FIELD1") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")

                ' Later checks overwrite earlier ones, but the click handlers leave at most one of
                ' CheckBox1 to CheckBox5 ticked after any click.
                If CheckBox2.Checked = True Then
                    dr("FIELD2") = "เแสดงข้อมูลโรคเรื้อรัง : เฉพาะเบาหวาน"
                End If

                If CheckBox3.Checked = True Then
                    dr("FIELD2") = "เแสดงข้อมูลโรคเรื้อรัง : เฉพาะความดันโลหิตสูง"
                End If

                If CheckBox4.Checked = True Then
                    dr("FIELD2") = "เแสดงข้อมูลโรคเรื้อรัง : เฉพาะเเบาหวานกับความดันโลหิตสูง"
                End If

                If CheckBox1.Checked = True Then
                    dr("FIELD2") = "เแสดงข้อมูลโรคเรื้อรัง : ทั้งเบาหวาน ความดันโลหิตสูง และเเบาหวานกับความดันโลหิตสูง"
                End If

                If CheckBox5.Checked = True Then
                    dr("FIELD2") = "เแสดงข้อมูลโรคเรื้อรัง : ทุกโรค"
                End If

                dr("FIELD3") = countSeq
                dr("FIELD4") = tmpCID
                dr("FIELD5") = PatientName
                ' FIELD6 carries only whole years, unlike the list, which shows years, months and
                ' days.
                dr("FIELD6") = tmpAGEY.ToString
                dr("FIELD7") = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(pRows("PID"))
                dr("FIELD8") = DiagCode

                dt.Rows.Add(dr)
            Next

            dsRpt.Tables.Add(dt)

            ListView1.EndUpdate()
        Catch ex As Exception
            ' Any failure while filling, including a bad BIRTH string, stops the loop and is shown
            ' in a message box.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        ' A wait cursor is shown while the main query and the per-person lookups run.
        Cursor.Current = Cursors.WaitCursor
        ShowData()
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' CheckBox1 to CheckBox5 behave like radio buttons: ticking one unticks the other four.
    ''' Unticking leaves all of them clear, and ShowData then applies no disease filter.
    ''' </summary>
    Private Sub CheckBox5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox5.Click
        If CheckBox5.Checked = True Then
            CheckBox1.Checked = False
            CheckBox2.Checked = False
            CheckBox3.Checked = False
            CheckBox4.Checked = False
        End If
    End Sub

    Private Sub CheckBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.Click
        If CheckBox1.Checked = True Then
            CheckBox4.Checked = False
            CheckBox2.Checked = False
            CheckBox3.Checked = False
            CheckBox5.Checked = False
        End If
    End Sub

    Private Sub CheckBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox2.Click
        If CheckBox2.Checked = True Then
            CheckBox1.Checked = False
            CheckBox4.Checked = False
            CheckBox3.Checked = False
            CheckBox5.Checked = False
        End If
    End Sub

    Private Sub CheckBox3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox3.Click
        If CheckBox3.Checked = True Then
            CheckBox1.Checked = False
            CheckBox2.Checked = False
            CheckBox4.Checked = False
            CheckBox5.Checked = False
        End If
    End Sub

    Private Sub CheckBox4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox4.Click
        If CheckBox4.Checked = True Then
            CheckBox1.Checked = False
            CheckBox2.Checked = False
            CheckBox3.Checked = False
            CheckBox5.Checked = False
        End If
    End Sub

    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click

        Dim dlg As New frmReportView
        Dim param As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        ' The report definition is loaded from the Reports folder under the application's startup
        ' path. The data source name "DataSet20F" has to match the data set the rdlc expects.
        dlg.ReportViewer1.LocalReport.ReportPath = Application.StartupPath _
             & "\Reports\rptChronicRegis.rdlc"

        dlg.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)

        dlg.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the report is prepared but the dialog is not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            dlg.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Ticking CheckBox6 enables the village picker. Unticking it leaves the picker enabled.
    ''' </summary>
    Private Sub CheckBox6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox6.Click
        If CheckBox6.Checked = True Then
            chkVill.Enabled = True
            cboVillage.Enabled = True
            CheckBox7.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' CheckBox7 also clears and disables chkVill, so no village condition is combined with the
    ''' TYPEAREA '4' filter.
    ''' </summary>
    Private Sub CheckBox7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox7.Click
        If CheckBox7.Checked = True Then
            chkVill.Enabled = False
            cboVillage.Enabled = False
            CheckBox6.Checked = False
            chkVill.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' CheckBox8 and CheckBox9 exclude each other, but both may be left unticked, in which case
    ''' HOSP_RX is not filtered.
    ''' </summary>
    Private Sub CheckBox8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox8.Click
        If CheckBox9.Checked = True Then
            CheckBox9.Checked = False
        End If
    End Sub

    Private Sub CheckBox9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox9.Click
        If CheckBox8.Checked = True Then
            CheckBox8.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' pPID ends up holding the PID of the last selected item. When vFormChronic is "1", the form
    ''' just closes with pPID set; otherwise, frmChronicEdit opens modally and pPID is cleared after
    ''' it returns.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim lvItem As System.Windows.Forms.ListViewItem
            lvItem = Me.ListView1.SelectedItems(i)
            pPID = lvItem.SubItems(1).Text
        Next

        If vFormChronic = "1" Then
            Me.Close()
        Else
            Dim dlg As New frmChronicEdit
            dlg.ShowDialog()
            pPID = ""
        End If
    End Sub

End Class
