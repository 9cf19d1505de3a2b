' Builds a two-level chronic disease register on one form: first a count of records per chronic
' code, then, after a code is clicked, the list of patients holding that code. ShowData queries
' the grouped counts, and DisplayData fills ListView2 and a report table in dsRpt2. Clicking a row
' stores the code and description in form fields, and ShowData2 with DisplayData2 then fills
' ListView1 and dsRpt. The Load handler disables both print buttons, and each is enabled only when
' its matching query returns rows; each then hands its data set to a local report through the
' shared CurrentReportDataSource. Two check boxes act as exclusive filters on the treating unit,
' and double-clicking a patient passes its PID to an edit form through pPID.
Imports System.Globalization
Imports Microsoft.Reporting.WinForms
Public Class frmChronicDisease
    ''' <summary>
    ''' Code and description of the last chronic row picked in ListView2. ShowData2 filters on the
    ''' code, and the patient report heading shows both. They keep their values between clicks.
    ''' </summary>
    Dim tmpChronicDx As String = ""
    Dim tmpChronicDesc As String = ""

    ''' <summary>
    ''' dsRpt holds the patient list built by DisplayData2, and dsRpt2 holds the per-code counts
    ''' built by DisplayData. Each print button reads Tables(0) of its own set.
    ''' </summary>
    Dim dsRpt As New DataSet, dsRpt2 As New DataSet
    ''' <summary>
    ''' One ReportDataSource is shared by both print buttons. Its Name and value are overwritten
    ''' each time a report is prepared.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource
    ''' <summary>
    ''' Sets up the list columns and keeps both print buttons off until a query has filled their
    ''' report tables.
    ''' </summary>
    Private Sub frmChronicDisease_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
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
            ' The ROWID column has width 0, so it is hidden but still holds each row's key as the
            ' item text. PID lands in SubItems(1), which the double-click handler reads.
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
    End Sub

    Private Sub cmdProcess_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcess.Click
        ' The wait cursor covers the whole synchronous query and list fill.
        Cursor.Current = Cursors.WaitCursor
        ShowData()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds a filtered, grouped query over m_chronic joined to l_chronic and shows one row per
    ''' chronic code with its record count.
    ''' </summary>
    Private Sub ShowData()
        Dim DS As DataSet
        Dim HOSP_RX As String = ""
        Dim DATE_DIAG As String = ""
        ' CheckBox1 keeps records whose HOSP_RX equals the current unit code. CheckBox2 keeps
        ' records with a different or empty HOSP_RX. With neither checked, no unit filter is
        ' added. The click handlers below keep at most one box checked.
        If CheckBox1.Checked = True Then
            HOSP_RX = " AND  (IFNULL(HOSP_RX,'') = '" & vHcode & "') "
        ElseIf CheckBox2.Checked = True Then
            HOSP_RX = " AND  (IFNULL(HOSP_RX,'') <> '" & vHcode & "' OR IFNULL(HOSP_RX,'')  = '') "
        Else
            HOSP_RX = ""
        End If
        If chkDiag.Checked = True Then
            ' Each picker date is formatted as yyyyMMdd. Its first four characters are converted
            ' to a number and reduced by 543, and the month-day part is appended. For example, a
            ' formatted value of 25670315 gives 2024 followed by 0315, so DATE_DIAG is compared
            ' with '20240315'. Both bounds are inclusive.
            DATE_DIAG = " AND (DATE_DIAG >= '" & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "' AND DATE_DIAG <=  '" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "' )"
        Else
            DATE_DIAG = ""
        End If

        ' Rows with STATUS_AF '8' are left out, and only TYPEDISCH '03' is counted. Grouping by
        ' A.CHRONIC and ordering by COUNT(*) descending puts the most frequent code first.
        DS = ClsBusiness.Lc_Business.SELECT_TABLE("A.CHRONIC,B.DESC_T,COUNT(*) AS C_COUNT", "m_chronic A JOIN l_chronic B ON(A.CHRONIC = B.CODE) ", " WHERE A.STATUS_AF <> '8'  AND TYPEDISCH = '03' " & HOSP_RX & DATE_DIAG & " GROUP BY A.CHRONIC ORDER BY COUNT(*) DESC ")

        ' The label shows the number of distinct codes, not the number of patients.
        If DS.Tables(0).Rows.Count > 0 Then

            DisplayData(DS)
            Label17.Text = "จำนวน " & DS.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Fills ListView2 from the grouped result and builds a parallel 13-column string table for the
    ''' summary report. Only FIELD1 and FIELD3 to FIELD6 are set here.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strData() As String = Nothing

        Dim drow As DataRow
        Dim item As ListViewItem
        Dim i As Integer
        Dim GCOL As String = ""
        Dim dTable As New DataTable

        Dim C1 As DataColumn
        Dim C2 As DataColumn
        Dim C3 As DataColumn
        Dim C4 As DataColumn
        Dim C5 As DataColumn
        Dim C6 As DataColumn
        Dim C7 As DataColumn
        Dim C8 As DataColumn
        Dim C9 As DataColumn
        Dim C10 As DataColumn
        Dim C11 As DataColumn
        Dim C12 As DataColumn
        Dim C13 As DataColumn

        Dim R1 As DataRow

        dTable.Clear()

        ' All report columns are strings named FIELD1 to FIELD13, so the report definition binds
        ' by these names whatever each query returns.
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

        dTable.Columns.Add(C1)
        dTable.Columns.Add(C2)
        dTable.Columns.Add(C3)
        dTable.Columns.Add(C4)
        dTable.Columns.Add(C5)
        dTable.Columns.Add(C6)
        dTable.Columns.Add(C7)
        dTable.Columns.Add(C8)
        dTable.Columns.Add(C9)
        dTable.Columns.Add(C10)
        dTable.Columns.Add(C11)
        dTable.Columns.Add(C12)
        dTable.Columns.Add(C13)
        ' If any exception is raised, its message is shown and the rest of the fill is skipped,
        ' including adding the report table.
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1
                drow = ds.Tables(0).Rows(i)

                ' GCOL is a 1-based running number, shown as the item text and copied into FIELD3.
                GCOL = i + 1
                item = ListView2.Items.Add(GCOL)

                If Not IsDBNull(drow("CHRONIC")) Then
                    item.SubItems.Add(drow("CHRONIC"))
                Else
                    item.SubItems.Add("")
                End If

                If Not IsDBNull(drow("DESC_T")) Then
                    item.SubItems.Add(drow("DESC_T"))
                Else
                    item.SubItems.Add("")
                End If

                ' C_COUNT is converted to an integer and shown with thousands separators, so 1234
                ' becomes 1,234.
                item.SubItems.Add(CInt(drow("C_COUNT")).ToString("#,##0"))

                ' Even indexes (the first, third and so on) are shaded to alternate row colours.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If

                ' Clearing inside the loop leaves dsRpt2 without tables until the finished table
                ' is added once after the loop.
                dsRpt2.Tables.Clear()
                R1 = dTable.NewRow
                ' The unit name comes from a lookup on vHcode, with its short prefix replaced by
                ' the full wording. It is repeated on every report row.
                R1("FIELD1") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(ModVariable.vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                R1("FIELD3") = GCOL
                R1("FIELD4") = drow("CHRONIC")
                R1("FIELD5") = drow("DESC_T")
                R1("FIELD6") = drow("C_COUNT")

                dTable.Rows.Add(R1)

            Next
            ' From here dsRpt2.Tables(0) exists, and cmdPrintReport1 reads it.
            dsRpt2.Tables.Add(dTable)
            ListView2.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Takes the code and description from the selected row and lists that code's patients. With
    ''' several rows selected, the last one wins. With none selected, the previous values stay, and
    ''' nothing happens until a code has been picked at least once.
    ''' </summary>
    Private Sub ListView2_Click(sender As System.Object, e As System.EventArgs) Handles ListView2.Click
        Dim i As Integer
        Dim item As ListViewItem


        For i = 0 To ListView2.SelectedItems.Count - 1
            item = ListView2.SelectedItems(i)
            tmpChronicDx = item.SubItems(1).Text
            tmpChronicDesc = item.SubItems(2).Text
        Next

        If tmpChronicDx <> "" Then
            ShowData2()
        End If
    End Sub

    ''' <summary>
    ''' Lists one row per patient holding the selected code. It applies the same unit filter as
    ''' ShowData but not the diagnosis date range.
    ''' </summary>
    Private Sub ShowData2()
        Dim DS As DataSet
        Dim HOSP_RX As String = ""
        Dim VISITNO As String = ""
        Dim DATE_DIAG As String = ""

        Dim datestart As String
        Dim dateEnd As String

        datestart = ""
        dateEnd = ""

        Dim NumberOfEffects As Integer = 0
        Dim strDateList As String = ""
        Dim startDate As String = ""
        Dim endDate As String = ""
        If CheckBox1.Checked = True Then
            HOSP_RX = " AND  (IFNULL(HOSP_RX,'') = '" & vHcode & "') "
        ElseIf CheckBox2.Checked = True Then
            HOSP_RX = " AND  (IFNULL(HOSP_RX,'') <> '" & vHcode & "' OR IFNULL(HOSP_RX,'')  = '') "
        Else
            HOSP_RX = ""
        End If

        endDate = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        ' The LEFT JOINs keep chronic records whose person or home row is missing. GROUP BY A.PID
        ' collapses several records of one patient into one row. Sorting uses the stored NAME and
        ' LNAME values, before any decoding.
        DS = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,TYPEAREA", "m_chronic A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) ", "WHERE A.STATUS_AF <> '8'  AND TYPEDISCH = '03' AND A.CHRONIC = '" & tmpChronicDx & "' " & HOSP_RX & " GROUP BY A.PID  ORDER BY NAME,LNAME ")

        ' The label shows the number of patients, and the second print button is enabled only when
        ' at least one patient is found.
        If DS.Tables(0).Rows.Count > 0 Then
            DisplayData2(DS)
            Label1.Text = "จำนวน " & DS.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView1.Items.Clear()
            Label1.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Fills ListView1 with one patient per row: it decodes the identity and name fields, computes
    ''' age from BIRTH and collects all of the patient's chronic codes. At the same time it builds
    ''' the report rows for dsRpt.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim strData() As String = Nothing

        Dim drow As DataRow
        Dim item As ListViewItem
        Dim i As Integer
        Dim GCOL As String = ""
        Dim cid As String = ""
        Dim fullname As String = ""
        Dim Prename As String = ""
        Dim EMP As String = ""

        Dim FULLADD As String = ""

        Dim nowdate As New DateTime
        ' The database clock string is parsed as yyyyMMddHHmmss with the current culture. The age
        ' calculation below uses the local clock instead.
        nowdate = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate, "yyyyMMddHHmmss", CultureInfo.CurrentCulture)

        Dim agg As String = Nothing
        Dim intYears As Integer = 0
        Dim intMonths As Integer = 0
        Dim intDays As Integer = 0

        Dim VALADO As String = ""
        Dim CHR As String = ""
        Dim CHRCODE As String = ""
        Dim CHRDesc As String = ""


        Dim dTable As New DataTable

        Dim C1 As DataColumn
        Dim C2 As DataColumn
        Dim C3 As DataColumn
        Dim C4 As DataColumn
        Dim C5 As DataColumn
        Dim C6 As DataColumn
        Dim C7 As DataColumn
        Dim C8 As DataColumn
        Dim C9 As DataColumn
        Dim C10 As DataColumn
        Dim C11 As DataColumn
        Dim C12 As DataColumn
        Dim C13 As DataColumn

        Dim R1 As DataRow

        dTable.Clear()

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

        dTable.Columns.Add(C1)
        dTable.Columns.Add(C2)
        dTable.Columns.Add(C3)
        dTable.Columns.Add(C4)
        dTable.Columns.Add(C5)
        dTable.Columns.Add(C6)
        dTable.Columns.Add(C7)
        dTable.Columns.Add(C8)
        dTable.Columns.Add(C9)
        dTable.Columns.Add(C10)
        dTable.Columns.Add(C11)
        dTable.Columns.Add(C12)
        dTable.Columns.Add(C13)

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1
                drow = ds.Tables(0).Rows(i)

                GCOL = i + 1
                ' The item text is the ROWID, placed in the hidden first column.
                If Not IsDBNull(drow("ROWID")) Then
                    item = ListView1.Items.Add(drow("ROWID"))
                Else
                    item = ListView1.Items.Add("")
                End If

                If Not IsDBNull(drow("PID")) Then
                    item.SubItems.Add(drow("PID"))
                Else
                    item.SubItems.Add("-")
                End If

                If Not IsDBNull(drow("HN")) Then
                    item.SubItems.Add(drow("HN"))
                Else
                    item.SubItems.Add("-")
                End If

                ' CID is decoded here. If decoding throws, the cell shows an error text and the
                ' report gets an empty CID, so one bad value does not stop the fill.
                If drow("CID") <> "" Then
                    Try
                        cid = Decode(drow("CID"))
                        item.SubItems.Add(cid)
                    Catch ex As Exception
                        cid = ""
                        item.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try
                Else
                    cid = ""
                    item.SubItems.Add("")
                End If


                ' PRENAME holds a code that is looked up to its title text. That text is joined
                ' directly in front of the decoded first name.
                If Not IsDBNull(drow("PRENAME")) Then
                    Prename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(drow("PRENAME"))
                Else
                    Prename = ""
                End If

                ' Name and surname are decoded separately and joined with a space. A decode
                ' failure marks the cell and leaves fullname empty for the report.
                Try
                    fullname = Prename & Decode(drow("NAME")) & " " & Decode(drow("LNAME"))
                    item.SubItems.Add(fullname)
                Catch ex As Exception
                    fullname = ""
                    item.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try

                If IsDBNull(drow("BIRTH")) Then
                    item.SubItems.Add("")
                Else
                    Dim BirthDate As String
                    ' BIRTH is yyyyMMdd text, and 543 is added to its year before it is parsed
                    ' with the current culture, so 19800512 becomes 25230512. The same string
                    ' feeds the check, the age and the displayed date.
                    BirthDate = (drow("BIRTH").ToString.Substring(0, 4) + 543) & drow("BIRTH").ToString.Substring(4, 4)
                    ' CheckDate receives the parsed date as dd/MM/yyyy. When it returns False,
                    ' both the date cell and the age cell stay empty.
                    If CheckDate(DateTime.ParseExact(BirthDate, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                        Dim BD_START As DateTime = DateTime.ParseExact(BirthDate, "yyyyMMdd", CultureInfo.CurrentCulture)

                        ' A birth date that is not before now is reported as invalid in the age
                        ' cell, but the date itself is still shown.
                        If BD_START < DateTime.Now Then
                            'ตรวจสอบอายุ หากมากกว่า ปัจจุบัน แสดงว่าผิด            

                            Dim myage As TimeSpan = Date.Now - BD_START
                            ' The elapsed ticks become a DateTime counted from 1 January of year
                            ' 1, so subtracting 1 from its year, month and day gives the age. For
                            ' example, 366 days lands on 2 January of year 2, which gives 1 year,
                            ' 0 months and 1 day.
                            Dim dfrom As DateTime = New DateTime(myage.Ticks)


                            intYears = dfrom.Year - 1
                            intMonths = dfrom.Month - 1
                            intDays = dfrom.Day - 1


                            agg = (intYears).ToString + " ปี " + (intMonths).ToString + " เดือน " + (intDays).ToString + " วัน "
                        Else
                            agg = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If


                        item.SubItems.Add(DateTime.ParseExact(BirthDate, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))

                        item.SubItems.Add(agg)
                    Else
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                    End If
                End If

                Dim dd As DataSet
                Dim i2 As Integer
                ' A second query per patient collects every chronic code recorded for that PID
                ' under the same status and discharge filters, without the unit filter.
                dd = ClsBusiness.Lc_Business.SELECT_TABLE("CHRONIC,DESC_T", "m_chronic A JOIN l_chronic D ON(A.CHRONIC = D.CODE)", " WHERE PID = '" & drow("PID") & "' AND STATUS_AF <> '8'  AND TYPEDISCH = '03' ")
                CHR = ""
                If dd.Tables(0).Rows.Count > 0 Then
                    ' The list cell gets the codes joined by commas, such as E11,I10. The report
                    ' gets one "code (description)" line per code, joined by line breaks.
                    For i2 = 0 To dd.Tables(0).Rows.Count - 1
                        If i2 = 0 Then
                            CHR = dd.Tables(0).Rows(i2).Item("CHRONIC").ToString
                            CHRDesc = dd.Tables(0).Rows(i2).Item("CHRONIC") & " (" & dd.Tables(0).Rows(i2).Item("DESC_T") & ")"
                        Else
                            CHR = CHR & "," & dd.Tables(0).Rows(i2).Item("CHRONIC").ToString
                            CHRDesc = CHRDesc & vbNewLine & dd.Tables(0).Rows(i2).Item("CHRONIC") & " (" & dd.Tables(0).Rows(i2).Item("DESC_T") & ")"
                        End If
                    Next

                End If
                item.SubItems.Add(CHR)

                ' The address comes from a separate lookup by PID, and the same lookup runs again
                ' for FIELD7 below.
                item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(drow("PID")))

                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If
                ' TYPEAREA '4' rows are coloured pink after the alternate shading has been
                ' applied, so pink replaces the shading.
                If Not IsDBNull(drow("TYPEAREA")) Then
                    If drow("TYPEAREA") = "4" Then
                        item.BackColor = Color.LightPink
                    End If
                End If

                dsRpt.Tables.Clear()
                R1 = dTable.NewRow
                R1("FIELD1") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(ModVariable.vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                ' FIELD2 carries the report heading built from the selected code and description.
                ' FIELD6 holds only the whole years of the age.
                R1("FIELD2") = "เแสดงรายชื่อผู้ป่วยโรคเรื้อรัง : (" & tmpChronicDx & ") " & tmpChronicDesc
                R1("FIELD3") = GCOL
                R1("FIELD4") = cid
                R1("FIELD5") = fullname
                R1("FIELD6") = intYears.ToString
                R1("FIELD7") = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(drow("PID"))
                R1("FIELD8") = CHRDesc
                dTable.Rows.Add(R1)

            Next
            ' dsRpt.Tables(0) becomes the data for cmdPrintReport2.
            dsRpt.Tables.Add(dTable)
            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the patient list report from dsRpt. This button is enabled only after ShowData2 has
    ''' found rows.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim frm1 As New frmReportView
        Dim reportParameter As ReportParameter = New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        ' The report file is loaded from a Reports folder beside the executable.
        frm1.ReportViewer1.LocalReport.ReportPath = Application.StartupPath() & "\Reports\rptChronicRegis.rdlc"
        frm1.ReportViewer1.LocalReport.DataSources.Clear()
        ' The data source name must match the dataset name used inside the rdlc. Both reports use
        ' the same name and the same column names FIELD1 to FIELD13.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm1.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the report is prepared but not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frm1.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Passes the PID of the selected patient to frmChronicEdit through the shared pPID and shows
    ''' the editor modally.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As System.Object, e As System.EventArgs) Handles ListView1.DoubleClick
        Dim i As Integer
        Dim item As ListViewItem
        Dim frm As frmChronicEdit

        ' SubItems(1) is the PID column. With several rows selected, the last one is used.
        For i = 0 To ListView1.SelectedItems.Count - 1
            item = ListView1.SelectedItems(i)

            pPID = item.SubItems(1).Text
        Next

        frm = New frmChronicEdit
        frm.ShowDialog()
        ' pPID is cleared only after the modal dialog has closed, so it holds the PID for the
        ' editor's whole lifetime.
        pPID = ""
    End Sub

    ''' <summary>
    ''' Shows the per-code summary report from dsRpt2, which DisplayData built.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim frm1 As New frmReportView
        Dim reportParameter As ReportParameter = New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        frm1.ReportViewer1.LocalReport.ReportPath = Application.StartupPath() & "\Reports\rptChronicDisease.rdlc"
        frm1.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        frm1.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
        Else
            frm1.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Checking one unit filter box unchecks the other, so ShowData and ShowData2 never see both
    ''' checked. Unchecking a box leaves the other one as it is.
    ''' </summary>
    Private Sub CheckBox1_Click(sender As System.Object, e As System.EventArgs) Handles CheckBox1.Click
        If CheckBox1.Checked = True Then
            CheckBox2.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Works the same way as CheckBox1_Click, with the two boxes swapped.
    ''' </summary>
    Private Sub CheckBox2_Click(sender As System.Object, e As System.EventArgs) Handles CheckBox2.Click
        If CheckBox2.Checked = True Then
            CheckBox1.Checked = False
        End If
    End Sub
End Class
