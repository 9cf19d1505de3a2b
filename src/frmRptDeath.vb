' Builds a two-level report of deaths in a date range. Processing runs ShowData, which counts
' deaths per cause code into ListView2 and, through DisplayData, fills dsRpt for the first printed
' report. Clicking a cause stores its code in tmpChronicDx and runs showData2, which lists the
' people who died of that cause into ListView1 and, through DisplayData2, fills dsRpt2 for the
' second printed report. Each print button is enabled only after its list was filled with rows,
' and both print handlers reuse the one CurrentReportDataSource. Double-clicking a person passes
' that row's keys to frmDeathEdit through pROWID and pPID.
Imports Microsoft.Reporting.WinForms
Imports System.Data.SqlClient
Public Class frmRptDeath
    ''' <summary>
    ''' Cause code taken from the selected ListView2 row; it is the CDEATH filter in showData2 and
    ''' keeps its last value between clicks.
    ''' </summary>
    Private tmpChronicDx As String = ""
    Private tmpChronicDesc As String = ""
    ''' <summary>
    ''' Holds the single table built by DisplayData, which cmdPrintReport1 reads as Tables(0).
    ''' </summary>
    Private dsRpt As DataSet = New DataSet
    ''' <summary>
    ''' Holds the single table built by DisplayData2, which cmdPrintReport2 reads as Tables(0).
    ''' </summary>
    Private dsRpt2 As DataSet = New DataSet
    ''' <summary>
    ''' Declared as Object, so Name and value are resolved late at run time; both print handlers
    ''' reassign this one instance before adding it to a new viewer.
    ''' </summary>
    Private CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource

    Private Sub frmRptDeath_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Both print buttons stay off until a query returns rows, because their handlers read
        ' Tables(0) of datasets that are empty until then.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        With ListView2
            .Columns.Add("ลำดับ", 40, HorizontalAlignment.Center)
            .Columns.Add("รหัสโรค", 80, HorizontalAlignment.Center)
            .Columns.Add("คำอธิบาย", 500, HorizontalAlignment.Left)
            .Columns.Add("จำนวน", 100, HorizontalAlignment.Right)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        With ListView1
            ' Width 0 hides this column, but its text is the item's own text and is read back as
            ' the row key on double-click.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            ' Hidden column; DisplayData2 still fills it, so the age and later columns keep their
            ' positions.
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Left)
            .Columns.Add("วันที่เสียชีวิต", 150, HorizontalAlignment.Left)
            .Columns.Add("สาเหตุการเสียชีวิต", 300, HorizontalAlignment.Left)
            .Columns.Add("ปรับปรุงเมื่อ", 150, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
    End Sub

    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        ShowData()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub ShowData()
        Dim tmpCriteria As String = ""
        Dim PipeStr4Sql As String = ""
        ' Formats each picker date as yyyyMMdd and subtracts 543 from the first four characters,
        ' with VB converting the text to a number. A picker year of 2566 with month and day 0115
        ' gives the bound 20230115, which is compared as a quoted string against DDEATH.
        PipeStr4Sql = " AND (DDEATH >= '" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
                    & "' AND DDEATH <=  '" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "' )"
        ' Returns one row per cause code, with its Thai and English descriptions and the number of
        ' death records, largest count first. It skips rows with STATUS_AF of 8 and people with
        ' TYPEAREA of 4.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.CDEATH,B.DESC_THAI,B.DESC_ENG,COUNT(*) AS C_COUNT", _
                                          "m_death A JOIN l_icd10 B ON(A.CDEATH = B.CODE) JOIN m_person C ON(A.PID = C.PID) ", _
                                          " WHERE A.STATUS_AF <> '8'   " & tmpCriteria & PipeStr4Sql & " AND TYPEAREA <> '4' GROUP BY A.CDEATH ORDER BY COUNT(*) DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            ' This is the number of distinct cause codes, not the number of deaths.
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport1.Enabled = False
        End If
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim mstr As String()
        Dim seq As String = ""
        Dim dtAdd As DataTable
        ' Thirteen string columns named FIELD1 to FIELD13 give the table its shape for the report.
        ' This method fills only FIELD1 and FIELD3 to FIELD6; the rest stay null.
        Dim FIELD1, FIELD2, FIELD3, FIELD4, FIELD5, FIELD6, FIELD7, FIELD8, FIELD9, FIELD10, FIELD11, FIELD12, FIELD13 As DataColumn
        Dim drAdd As DataRow
        mstr = Nothing
        seq = ""
        dtAdd = New DataTable
        dtAdd.Clear()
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
        dtAdd.Columns.Add(FIELD1)
        dtAdd.Columns.Add(FIELD2)
        dtAdd.Columns.Add(FIELD3)
        dtAdd.Columns.Add(FIELD4)
        dtAdd.Columns.Add(FIELD5)
        dtAdd.Columns.Add(FIELD6)
        dtAdd.Columns.Add(FIELD7)
        dtAdd.Columns.Add(FIELD8)
        dtAdd.Columns.Add(FIELD9)
        dtAdd.Columns.Add(FIELD10)
        dtAdd.Columns.Add(FIELD11)
        dtAdd.Columns.Add(FIELD12)
        dtAdd.Columns.Add(FIELD13)

        Try
            Dim item As ListViewItem
            ListView2.Items.Clear()
            ' BeginUpdate stops ListView2 from redrawing while the rows are added, until EndUpdate
            ' after the loop.
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim mrow As DataRow = ds.Tables(0).Rows(i)
                ' seq is a one-based running number, so the first row shows 1. The same value goes
                ' into the list and into FIELD3 of the report row.
                seq = i + 1
                item = ListView2.Items.Add(seq)
                If Not IsDBNull(mrow.Item("CDEATH")) Then
                    item.SubItems.Add(mrow.Item("CDEATH"))
                Else
                    item.SubItems.Add("")
                End If

                If Not IsDBNull(mrow.Item("DESC_THAI")) Then
                    ' Shows the Thai text followed by the English text in brackets, for example
                    ' "Thai text (English text)". Only DESC_THAI is tested for null.
                    item.SubItems.Add(mrow.Item("DESC_THAI") & " (" & mrow.Item("DESC_ENG") & ")")
                Else
                    item.SubItems.Add("")
                End If

                ' The count is converted to an integer and grouped in thousands, so 1234 shows as
                ' "1,234".
                item.SubItems.Add(CInt(mrow.Item("C_COUNT")).ToString("#,##0"))

                ' Item indexes start at 0, so the first, third and later odd-numbered rows get the
                ' light background.
                If (item.Index Mod 2 = 0) Then
                    item.BackColor = Color.MintCream
                Else
                End If

                ' Clearing on every pass leaves dsRpt with no tables during the loop. The one
                ' table is attached once after the loop.
                dsRpt.Tables.Clear()
                drAdd = dtAdd.NewRow()
                ' The report header is the same on every row: the service unit name for vHcode,
                ' with the short prefix spelled out in full, and then the two picker dates as d
                ' MMM yyyy.
                drAdd.Item("FIELD1") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "ประมวลผล ตั้งแต่วันที่ " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึง " & DateTimePicker2.Value.ToString("d MMM yyyy")
                drAdd.Item("FIELD3") = seq
                drAdd.Item("FIELD4") = mrow.Item("CDEATH")
                drAdd.Item("FIELD5") = mrow.Item("DESC_THAI") & " (" & mrow.Item("DESC_ENG") & ")"
                ' Stores the raw count, unlike the list column, which holds the formatted text.
                drAdd.Item("FIELD6") = mrow.Item("C_COUNT")
                dtAdd.Rows.Add(drAdd)
            Next

            dsRpt.Tables.Add(dtAdd)
            ListView2.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListView2_Click(sender As Object, e As EventArgs) Handles ListView2.Click
        Dim item As ListViewItem
        ' When several rows are selected, the last one wins. With no selection the loop does
        ' nothing, so the previous code is kept and the list for that code is shown again.
        For a As Integer = 0 To ListView2.SelectedItems.Count - 1
            item = ListView2.SelectedItems.Item(a)
            tmpChronicDx = item.SubItems.Item(1).Text
            tmpChronicDesc = item.SubItems.Item(2).Text
        Next
        If tmpChronicDx <> "" Then
            showData2()
        End If

    End Sub

    Private Sub showData2()
        Cursor.Current = Cursors.WaitCursor
        ' Lists each death record with the chosen cause code inside the same date range as
        ' ShowData, newest death first. The date bounds use the same minus-543 conversion, but
        ' they are not quoted here. The cause and home joins are LEFT joins, so a person with no
        ' matching ICD text or home still appears. In the code, a backslash is doubled and a
        ' single quote becomes two quotes.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DDEATH,CDEATH,DESC_THAI,DESC_ENG,A.D_UPDATE,A.STATUS_AF,D.HOUSE,D.VILLAGE,D.CHANGWAT,D.AMPUR,D.TAMBON", _
                                          "m_death A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN l_icd10 C ON(A.CDEATH = C.CODE) LEFT JOIN m_home D ON(B.HID = D.HID)", _
                                          " WHERE A.STATUS_AF <> '8' AND B.STATUS_AF <> '8' AND (DDEATH  >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                                                    & " AND DDEATH <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                                                    & ") AND CDEATH = '" & tmpChronicDx.Replace("\", "\\").Replace("'", "''") & "' AND TYPEAREA <> '4' ORDER BY DDEATH DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            ' Here the count is the number of people listed.
            Label1.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            Label1.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim mrow As DataRow = Nothing
        Dim mstr As String()
        Dim seq As String = ""
        Dim LongDate As Date
        Dim dtAdd As DataTable
        Dim lCIDName2 As String = ""
        Dim lHAddress As String
        Dim lCID As String = ""
        Dim lName As String = ""
        Dim lAge As Integer
        Dim lDeathDate As String = ""
        Dim lDeathCode As String = ""
        Dim FIELD1, FIELD2, FIELD3, FIELD4, FIELD5, FIELD6, FIELD7, FIELD8, FIELD9, FIELD10, FIELD11, FIELD12, FIELD13 As DataColumn
        Dim drAdd As DataRow
        mstr = Nothing
        seq = ""
        dtAdd = New DataTable
        lAge = 0
        lHAddress = ""
        lDeathDate = ""
        lDeathCode = ""
        ' Reads the database clock through MySQL_Sysdate and parses it with the pattern
        ' yyyyMMddHHmmss in the current culture.
        LongDate = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate, "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture)
        dtAdd.Clear()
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
        dtAdd.Columns.Add(FIELD1)
        dtAdd.Columns.Add(FIELD2)
        dtAdd.Columns.Add(FIELD3)
        dtAdd.Columns.Add(FIELD4)
        dtAdd.Columns.Add(FIELD5)
        dtAdd.Columns.Add(FIELD6)
        dtAdd.Columns.Add(FIELD7)
        dtAdd.Columns.Add(FIELD8)
        dtAdd.Columns.Add(FIELD9)
        dtAdd.Columns.Add(FIELD10)
        dtAdd.Columns.Add(FIELD11)
        dtAdd.Columns.Add(FIELD12)
        dtAdd.Columns.Add(FIELD13)

        Try
            Dim item As ListViewItem
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                mrow = ds.Tables(0).Rows(i)
                ' One-based running number, used only in FIELD3 of the report row. The list item
                ' shows ROWID instead.
                seq = (i + 1).ToString
                '-----------------------------------------------------------------------------------------------------------------------------------------------
                'Rowid/PID /HN/CID
                '-----------------------------------------------------------------------------------------------------------------------------------------------
                If Not IsDBNull(mrow.Item("ROWID")) Then
                    ' The first value becomes the item text, which fills the hidden ROWID column.
                    item = ListView1.Items.Add(mrow.Item("ROWID"))
                Else
                    item = ListView1.Items.Add("")
                End If
                If Not IsDBNull(mrow.Item("PID")) Then
                    item.SubItems.Add(mrow.Item("PID"))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(mrow.Item("HN")) Then
                    item.SubItems.Add(mrow.Item("HN"))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(mrow.Item("CID")) Then
                    Try
                        ' CID is stored encoded and decoded twice, once for the list and once for
                        ' the report. If decoding fails, the list shows an error text and lCID
                        ' keeps its earlier value.
                        item.SubItems.Add(ModEnCrypt.Decode(mrow.Item("CID")))
                        lCID = ModEnCrypt.Decode(mrow.Item("CID"))
                    Catch ex As Exception
                        item.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try
                Else
                    item.SubItems.Add("-")
                End If
                '------------------------------------------------------------------------------------------------------------------------------
                'ชื่อ
                '------------------------------------------------------------------------------------------------------------------------------
                If Not IsDBNull(mrow.Item("PRENAME")) Then
                    ' Looks up the display text for the prename code. It is put in front of the
                    ' decoded first name with no space between them.
                    lCIDName2 = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(mrow.Item("PRENAME"))
                End If
                Try
                    ' NAME and LNAME are decoded inside the Try, so a bad or null value shows the
                    ' error text in the list and gives an empty name in the report.
                    item.SubItems.Add(lCIDName2 & ModEnCrypt.Decode(mrow.Item("NAME")) & " " & ModEnCrypt.Decode(mrow.Item("LNAME")))
                    lName = lCIDName2 & ModEnCrypt.Decode(mrow.Item("NAME")) & " " & ModEnCrypt.Decode(mrow.Item("LNAME"))
                Catch ex As Exception
                    item.SubItems.Add("มีข้อผิดพลาด!!!")
                    lName = ""
                End Try
                '------------------------------------------------------------------------------
                '-AGE
                '------------------------------------------------------------------------------
                If IsDBNull(mrow.Item("BIRTH")) Then
                    item.SubItems.Add("ไม่มีข้อมูล")
                    item.SubItems.Add("")
                Else
                    If mrow.Item("BIRTH") <> "" Then
                        ' BIRTH is read as yyyyMMdd, and 543 is added to its year before parsing
                        ' in the current culture, the reverse of the step in the query filters.
                        ' For example, 19900512 becomes 25330512.
                        Dim BirthThai As String = (CDbl(mrow.Item("BIRTH").ToString.Substring(0, 4)) + 543) & mrow.Item("BIRTH").ToString.Substring(4, 4)
                        ' CheckDate gets the parsed date as dd/MM/yyyy. When it fails, the birth
                        ' and age columns are both left blank.
                        If ModEnCrypt.CheckDate(Date.ParseExact(BirthThai, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) Then
                            Dim dt As Date = DateTime.ParseExact(BirthThai, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                            Dim mMonth As Integer = 0
                            Dim mDay As Integer = 0
                            Dim tmpAge As String = Nothing
                            If dt < DateTime.Now Then
                                Dim duration As TimeSpan = (DateTime.Now - dt)
                                ' Turning the elapsed ticks into a DateTime counted from year 1
                                ' splits them into whole years, months and days, each less one.
                                ' For example, 400 days gives 0002-02-05, which shows as 1 year, 1
                                ' month and 4 days. The age is measured up to DateTime.Now.
                                Dim oTime As DateTime = New DateTime(duration.Ticks)
                                lAge = oTime.Year - 1
                                mMonth = oTime.Month - 1
                                mDay = oTime.Day - 1
                                tmpAge = lAge.ToString & " ปี " & mMonth.ToString & " เดือน " & mDay.ToString & " วัน "
                            Else
                                ' A birth date that is not in the past gives a message instead of
                                ' an age. lAge is not changed on this path.
                                tmpAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If
                            ' This fills the hidden birth date column and is followed by the age
                            ' column, so two sub-items are added on every branch to keep the
                            ' columns lined up.
                            item.SubItems.Add(Date.ParseExact(BirthThai, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            item.SubItems.Add(tmpAge)
                        Else
                            item.SubItems.Add("")
                            item.SubItems.Add("")
                        End If
                    Else
                        item.SubItems.Add("ไม่มีข้อมูล")
                        item.SubItems.Add("")
                    End If
                End If

                If IsDBNull(mrow.Item("HOUSE")) Then
                    ' A null HOUSE means the LEFT JOIN to m_home found no home, so the row is
                    ' marked as outside the area of responsibility.
                    item.SubItems.Add("นอกเขตรับผิดชอบฯ")
                    lHAddress = "นอกเขตรับผิดชอบฯ"
                Else
                    ' The address is the house number, then the village number as an integer (so
                    ' "03" shows as "3"), then a place name looked up by joining the CHANGWAT,
                    ' AMPUR and TAMBON codes.
                    item.SubItems.Add(mrow.Item("HOUSE") & " หมู่ " & CInt(mrow.Item("VILLAGE")).ToString("0") & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(mrow.Item("CHANGWAT") & mrow.Item("AMPUR") & mrow.Item("TAMBON")))
                    lHAddress = mrow.Item("HOUSE") & " หมู่ " & CInt(mrow.Item("VILLAGE")).ToString("0") & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(mrow.Item("CHANGWAT") & mrow.Item("AMPUR") & mrow.Item("TAMBON"))
                End If

                If Not IsDBNull(mrow.Item("DDEATH")) Then
                    If mrow.Item("DDEATH") <> "" Then
                        ' DDEATH gets the same year plus 543 step as BIRTH before it is checked
                        ' and shown as d MMM yyyy. Empty, null or invalid dates each get their own
                        ' list text, and each leaves lDeathDate empty.
                        Dim WDDEATH As String = (CDbl(mrow.Item("DDEATH").ToString.Substring(0, 4)) + 543) & mrow.Item("DDEATH").ToString.Substring(4, 4)
                        If ModEnCrypt.CheckDate(Date.ParseExact(WDDEATH, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) Then
                            item.SubItems.Add(Date.ParseExact(WDDEATH, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            lDeathDate = Date.ParseExact(WDDEATH, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                        Else
                            item.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                            lDeathDate = ""
                        End If
                    Else
                        item.SubItems.Add("")
                        lDeathDate = ""
                    End If
                Else
                    item.SubItems.Add("-")
                    lDeathDate = ""
                End If
                If Not IsDBNull(mrow.Item("CDEATH")) Then
                    ' vICD10TH set to "1" picks the Thai cause description; any other value picks
                    ' the English one. The list and the report get the same text.
                    If vICD10TH = "1" Then
                        item.SubItems.Add(mrow.Item("CDEATH") & " " & mrow.Item("DESC_THAI"))
                        lDeathCode = mrow.Item("CDEATH") & " " & mrow.Item("DESC_THAI")
                    Else
                        item.SubItems.Add(mrow.Item("CDEATH") & " " & mrow.Item("DESC_ENG"))
                        lDeathCode = mrow.Item("CDEATH") & " " & mrow.Item("DESC_ENG")
                    End If
                Else
                    item.SubItems.Add("")
                    lDeathCode = ""
                End If
                If Not IsDBNull(mrow.Item("D_UPDATE")) Then
                    Try
                        ' D_UPDATE is read as yyyyMMddHHmmss. Its year is shifted by 543 and the
                        ' remaining ten characters are kept, and it is shown with the time. Any
                        ' parse error leaves the cell empty.
                        item.SubItems.Add(Date.ParseExact((CDbl(mrow.Item("D_UPDATE").ToString.Substring(0, 4)) + 543) & mrow.Item("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                    Catch ex As Exception
                        item.SubItems.Add("")
                    End Try
                    item.SubItems.Add("")
                Else
                    item.SubItems.Add("")
                End If

                ' The even-row tint is applied first, so a STATUS_AF of 0 below replaces it with
                ' orange.
                If (item.Index Mod 2 = 0) Then
                    item.BackColor = Color.MintCream
                Else
                End If

                If Not IsDBNull(mrow.Item("STATUS_AF")) Then
                    If mrow.Item("STATUS_AF") = "0" Then
                        item.BackColor = Color.Orange
                    End If
                End If


                ' As in DisplayData, the dataset is emptied on each pass and gets its single table
                ' once the loop ends.
                dsRpt2.Tables.Clear()
                drAdd = dtAdd.NewRow()
                drAdd.Item("FIELD1") = "รายชื่อผู้เสียชีวิต"
                ' The unit name comes from vHname here, not from the vHcode lookup used in
                ' DisplayData. The same abbreviation is expanded.
                drAdd.Item("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                drAdd.Item("FIELD3") = seq
                drAdd.Item("FIELD4") = mrow.Item("PID")
                drAdd.Item("FIELD5") = mrow.Item("HN")
                drAdd.Item("FIELD6") = lCID
                drAdd.Item("FIELD7") = lName
                ' lAge is declared outside the loop and changed only when a valid past birth date
                ' is found, so a row without one reports the value left from an earlier row, or 0.
                drAdd.Item("FIELD8") = lAge.ToString
                drAdd.Item("FIELD9") = lHAddress
                drAdd.Item("FIELD10") = lDeathDate
                drAdd.Item("FIELD11") = lDeathCode
                dtAdd.Rows.Add(drAdd)
            Next

            dsRpt2.Tables.Add(dtAdd)
            ListView1.EndUpdate()

        Catch ex As Exception
            ' The PID of the row being processed is added to the message, to show where the loop
            ' stopped.
            MessageBox.Show(ex.Message & mrow.Item("PID"), "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim o As New frmReportView
        Dim RateId As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        ' The report layout is loaded from a Reports folder under the program's start-up
        ' directory.
        o.ReportViewer1.LocalReport.ReportPath = Application.StartupPath + "\Reports\rptDeathOrder.rdlc"
        o.ReportViewer1.LocalReport.DataSources.Clear()
        ' The name must match the dataset name that the rdlc layout binds to. Both reports use the
        ' same name.
        CurrentReportDataSource.Name = "DataSet20F"
        ' dsRpt has a table only once DisplayData has finished, which happens when ShowData finds
        ' rows and enables this button.
        CurrentReportDataSource.value = dsRpt.Tables(0)
        o.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When strForTest is "1", the viewer is fully set up but never shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If
        o.ShowDialog()
    End Sub
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        Dim o As New frmReportView
        Dim RateId As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        ' Same steps as cmdPrintReport1_Click, but with the person-level layout and dsRpt2.
        o.ReportViewer1.LocalReport.ReportPath = Application.StartupPath + "\Reports\rptDeathName.rdlc"
        o.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        o.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If
        o.ShowDialog()
    End Sub

    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        Dim a As frmDeathEdit
        Dim Item As ListViewItem
        Dim tmpPid As String = ""
        ' The item text is the hidden ROWID, and column 1 is PID. With several rows selected, the
        ' last one is used. With none, pPID becomes empty and pROWID keeps its old value.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Item = ListView1.SelectedItems.Item(i)
            pROWID = Item.SubItems.Item(0).Text
            tmpPid = Item.SubItems.Item(1).Text
        Next
        ' pPID is set only while the modal edit dialog is open and is reset to empty after it
        ' closes. ListView1 is not reloaded afterwards.
        pPID = tmpPid
        a = New frmDeathEdit
        a.ShowDialog()
        pPID = ""
    End Sub
End Class
