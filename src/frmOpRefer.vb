''' <summary>
''' Lists patient service visits in a chosen date range whose TYPEOUT is '3' and sends them to a
''' report. A search click runs ShowData, which shifts both picker dates into the stored yyyyMMdd
''' year form and queries services joined to persons and ICD-10 codes. DisplayData then fills one
''' ListView row per record, decoding encoded fields and looking up name prefixes and hospital
''' names. Button2 is enabled only after a search returns rows. It copies fixed sub-item positions
''' of each ListView row into a string table, binds that table to a local RDLC report and opens the
''' report viewer.
''' </summary>
Public Class frmOpRefer
    ''' <summary>
    ''' Holds the one table bound to the report; it lives as long as the form, so its tables are
    ''' cleared before each print.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Reused on every print; its Name must match the dataset name declared inside rptOPrefer.rdlc.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
    ''' <summary>
    ''' Result of the last search; DisplayData reads only Tables(0).
    ''' </summary>
    Dim ds2 As DataSet

    Private Sub frmOpRefer_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        '************ Listview
        Button2.Enabled = False
        With ListView1
            ' Column 0 only shows the sex icon. Columns added with width 0 (the second "CID" and
            ' sex) stay hidden but still hold values. Sub-item positions follow this order, and
            ' Button2_Click reads cells by these indexes.
            .Columns.Add("", 25, HorizontalAlignment.Center)
            .Columns.Add("CID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 80, HorizontalAlignment.Center)
            .Columns.Add("CID", 100, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 180, HorizontalAlignment.Left)
            .Columns.Add("เพศ", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 60, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("เวลา", 60, HorizontalAlignment.Center)
            .Columns.Add("อาการสำคัญ", 250, HorizontalAlignment.Left)
            .Columns.Add("การวินิจฉัย", 250, HorizontalAlignment.Left)
            .Columns.Add("หน่วยบริการที่ส่งไป", 200, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
    End Sub

    Private Sub cmdProcSearch_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcSearch.Click
        Call ShowData()
    End Sub

    Private Sub ShowData()
        Dim Date1, Date2 As String
        Dim xAmpur, xTambon As String
        Dim vNewWard As Boolean

        Cursor.Current = Cursors.WaitCursor

        xTambon = ""
        xAmpur = ""

        ' Both bounds become strings of the form yyyyMMdd, so the query can compare DATE_SERV as
        ' text.
        Date1 = Me.DateTimePicker1.Value.ToString("yyyyMMdd")
        Date2 = Me.DateTimePicker2.Value.ToString("yyyyMMdd")

        ' The first four characters are the year, reduced by 543, and month and day are appended
        ' unchanged; a picker year of 2566 with day 0115 gives "20230115".
        Date1 = CDbl(Date1.ToString.Substring(0, 4) - 543) & Date1.ToString.Substring(4, 4)
        Date2 = CDbl(Date2.ToString.Substring(0, 4) - 543) & Date2.ToString.Substring(4, 4)

        '************* count
        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_service A  JOIN m_person B ON(A.PID = B.PID) LEFT JOIN l_icd10 ON(PDX = CODE) ", " WHERE (A.DATE_SERV >= '" & Date1 & "' AND A.DATE_SERV <= '" & CDbl(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "') AND (A.STATUS_AF <> '8' AND B.STATUS_AF <> '8') AND TYPEOUT = '3' ORDER BY A.DATE_SERV,A.TIME_SERV   ")
        If ds2.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds2)
            ' The count is formatted with thousands separators, e.g. 1234 rows shows as "1,234".
            Label3.Text = "จำนวน " & ds2.Tables(0).Rows.Count.ToString("#,##0") & " คน"
            Button2.Enabled = True
        Else
            ' On an empty result the old rows are cleared, so the label, the list and the print
            ' button stay consistent.
            ListView1.Items.Clear()
            Label3.Text = "จำนวน 0 คน"
            Button2.Enabled = False
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim xName() As String = Nothing
        Dim dr As DataRow
        Dim lvItem As ListViewItem
        Dim i As Integer
        Dim key2 As String
        Dim key As String
        Dim key3 As String
        Dim xName2 As String
        xName2 = ""
        key = ""
        key3 = ""
        i = 0

        ' Image 0 is used for SEX "1" and image 1 for any other value, both taken from ImageList1.
        Me.ListView1.SmallImageList = ImageList1

        Try
            ListView1.Items.Clear()
            ' BeginUpdate suppresses repainting while the rows are added; EndUpdate is reached
            ' only if the loop finishes.
            ListView1.BeginUpdate()
            For n As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(n)
                If dr("SEX") = "1" Then
                    lvItem = ListView1.Items.Add("", 0)
                Else
                    lvItem = ListView1.Items.Add("", 1)
                End If
                '*************** CID Decode
                dr = ds.Tables(0).Rows(n)
                If dr("CID") <> "" Then
                    ' The decoded CID goes into both the hidden sub-item 1 and the visible
                    ' sub-item 3; the report reads sub-item 1.
                    lvItem.SubItems.Add(ModEnCrypt.Decode(dr("CID")))
                Else
                    lvItem.SubItems.Add("")
                End If
                '**************
                If dr("PID") <> "" Then
                    lvItem.SubItems.Add(dr("PID"))
                    ' key keeps the last PID seen, so the error message names the record being
                    ' processed when an exception stops the loop.
                    key = dr("PID")
                Else
                    lvItem.SubItems.Add("")
                End If
                '***************
                If dr("CID") <> "" Then
                    lvItem.SubItems.Add(ModEnCrypt.Decode(dr("CID")))
                Else
                    lvItem.SubItems.Add("")
                End If
                '***************
                If Not IsDBNull(dr("PRENAME")) Then
                    ' The prefix text from the lookup is prepended directly to the decoded first
                    ' name.
                    xName2 = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If
                Try
                    ' A decoding failure puts error text in this cell instead of ending the whole
                    ' loop.
                    lvItem.SubItems.Add(xName2 & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME")))
                Catch ex As Exception
                    lvItem.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try
                If dr("SEX") = "1" Then
                    lvItem.SubItems.Add("ชาย")
                Else
                    lvItem.SubItems.Add("หญิง")
                End If

                '*************** BIRTH date
                If IsDBNull(dr("BIRTH")) Then
                    lvItem.SubItems.Add("ไม่มีข้อมูล")
                Else
                    If dr("BIRTH") <> "" Then
                        ' Stored BIRTH is yyyyMMdd; adding 543 to its year before parsing with
                        ' CurrentCulture mirrors the shift done for the search dates. "19800315"
                        ' becomes "25230315".
                        Dim xDate As String = (CDbl(dr("BIRTH").ToString.Substring(0, 4)) + 543) & dr("BIRTH").ToString.Substring(4, 4)
                        Dim vCheckDate As DateTime = DateTime.ParseExact(xDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        ' Only birth dates that ModEnCrypt.CheckDate accepts in dd/MM/yyyy form
                        ' get an age; others leave the cell blank.
                        If ModEnCrypt.CheckDate(vCheckDate.ToString("dd/MM/yyyy")) Then
                            Dim vDate As DateTime = DateTime.ParseExact(xDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim vYear As Integer = 0
                            Dim vMonth As Integer = 0
                            Dim vDay As Integer = 0
                            Dim xAge As String = Nothing
                            '**********
                            If vDate < DateTime.Now Then
                                Dim ts As TimeSpan = DateTime.Now - vDate
                                ' The elapsed ticks are placed on a calendar that starts at 1
                                ' January of year 1, so Year-1, Month-1 and Day-1 give approximate
                                ' elapsed years, months and days. 400 elapsed days is 5 February
                                ' of year 2, giving 1 year, 1 month, 4 days.
                                Dim dob As DateTime = New DateTime(ts.Ticks)

                                vYear = dob.Year - 1
                                vMonth = dob.Month - 1
                                vDay = dob.Day - 1

                                xAge = vYear.ToString & " ปี " & vMonth.ToString & " เดือน " & vDay.ToString & " วัน "
                            Else
                                xAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If
                            ' Only the whole years go into the cell; a birth date not before now
                            ' leaves vYear at 0.
                            lvItem.SubItems.Add(vYear)
                        Else
                            lvItem.SubItems.Add("")
                        End If
                    Else
                        lvItem.SubItems.Add("ไม่มีข้อมูล")
                    End If

                End If

                '*************** date_serv
                If dr("DATE_SERV") <> "" Then
                    ' The same year shift as BIRTH is applied before formatting the date as "d MMM
                    ' yyyy" in the current culture.
                    Dim xDate As String = (CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543) & dr("DATE_SERV").ToString.Substring(4, 4)
                    Dim sDate As DateTime = DateTime.ParseExact(xDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    lvItem.SubItems.Add(sDate.ToString("d MMM yyyy"))
                Else
                    lvItem.SubItems.Add("")
                End If
                '***************
                If dr("TIME_SERV") <> "" Then
                    ' TIME_SERV is split after its second and fourth characters, so "143000" shows
                    ' as "14:30"; it needs at least four characters.
                    lvItem.SubItems.Add(dr("TIME_SERV").ToString.Substring(0, 2) & ":" & dr("TIME_SERV").ToString.Substring(2, 2))
                Else
                    lvItem.SubItems.Add("")
                End If
                '***************
                If dr("CHIEFCOMP") <> "" Then
                    lvItem.SubItems.Add(dr("CHIEFCOMP"))
                Else
                    lvItem.SubItems.Add("")
                End If
                '**************
                If Not IsDBNull(dr("PDX")) Then
                    ' The global vICD10TH picks the Thai description when it is "1" and the
                    ' English description otherwise, shown after the code.
                    If vICD10TH = "1" Then
                        lvItem.SubItems.Add(dr("PDX") & " " & dr("DESC_THAI"))
                    Else
                        lvItem.SubItems.Add(dr("PDX") & " " & dr("DESC_ENG"))
                    End If
                Else
                    lvItem.SubItems.Add("")
                End If
                '****************
                If Not IsDBNull(dr("REFEROUTHOSP")) Then
                    ' Shows the referral hospital code followed by the name returned by the
                    ' lookup.
                    lvItem.SubItems.Add(dr("REFEROUTHOSP") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dr("REFEROUTHOSP")))
                Else
                    lvItem.SubItems.Add("")
                End If
                '***************
                If lvItem.Index Mod 2 = 0 Then
                    lvItem.BackColor = Color.MintCream
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            ' A single exception ends filling for all remaining rows.
            MessageBox.Show(ex.Message & ":" & key & ":" & key3, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Dim dtTmp As New DataTable
        Dim drTmp As DataRow
        Dim colField1 As DataColumn
        Dim colField2 As DataColumn
        Dim colField3 As DataColumn
        Dim colField4 As DataColumn
        Dim colField5 As DataColumn
        Dim colField6 As DataColumn
        Dim colField7 As DataColumn
        Dim colField8 As DataColumn
        Dim colField9 As DataColumn
        Dim colField10 As DataColumn
        Dim colField11 As DataColumn
        Dim colField12 As DataColumn

        dtTmp.Clear()
        ' Twelve string columns FIELD1 to FIELD12 form the table shape the report expects; all
        ' values are copied as text.
        colField1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        colField2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        colField3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        colField4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        colField5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        colField6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        colField7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        colField8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        colField9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        colField10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        colField11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        colField12 = New DataColumn("FIELD12", Type.GetType("System.String"))

        dtTmp.Columns.Add(colField1)
        dtTmp.Columns.Add(colField2)
        dtTmp.Columns.Add(colField3)
        dtTmp.Columns.Add(colField4)
        dtTmp.Columns.Add(colField5)
        dtTmp.Columns.Add(colField6)
        dtTmp.Columns.Add(colField7)
        dtTmp.Columns.Add(colField8)
        dtTmp.Columns.Add(colField9)
        dtTmp.Columns.Add(colField10)
        dtTmp.Columns.Add(colField11)
        dtTmp.Columns.Add(colField12)

        For i As Integer = 0 To ListView1.Items.Count - 1
            ' The table is cleared on each pass, so dsRpt ends up holding only dtTmp as Tables(0).
            dsRpt.Tables.Clear()
            drTmp = dtTmp.NewRow
            ' The title in FIELD1 and the facility and date-range header in FIELD2 are repeated on
            ' every row for the report header.
            drTmp("FIELD1") = "รายงานแสดงจำนวนการส่งต่อผู้ป่วย"
            drTmp("FIELD2") = ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine & "ข้อมูลระหว่างวันที่ " & _
                DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy")
            ' FIELD3 is a running number that starts at 1 and follows the ListView order.
            drTmp("FIELD3") = i + 1
            ' Reads the sub-item indexes fixed by the columns built in frmOpRefer_Load: 2 PID, 1
            ' CID, 4 name, 6 age, 7 service date, 8 time, 10 diagnosis, 11 referral hospital.
            ' Changing the column order there changes what is printed here.
            drTmp("FIELD4") = ListView1.Items(i).SubItems(2).Text
            drTmp("FIELD5") = ListView1.Items(i).SubItems(1).Text
            drTmp("FIELD6") = ListView1.Items(i).SubItems(4).Text
            drTmp("FIELD7") = ListView1.Items(i).SubItems(6).Text
            drTmp("FIELD8") = ListView1.Items(i).SubItems(7).Text
            drTmp("FIELD9") = ListView1.Items(i).SubItems(8).Text
            drTmp("FIELD10") = ListView1.Items(i).SubItems(10).Text
            drTmp("FIELD11") = ListView1.Items(i).SubItems(11).Text
            dtTmp.Rows.Add(drTmp)
        Next
        dsRpt.Tables.Add(dtTmp)
        Dim frm As New frmReportView
        Dim param As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        Dim sReportPath As String
        ' The report file is loaded from a Reports folder under the application's startup path.
        sReportPath = Application.StartupPath & "\Reports\" & "rptOPrefer.rdlc"
        frm.ReportViewer1.LocalReport.ReportPath = sReportPath
        '**********************
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        '********************** End bind data to report

        If ClsLicense.strForTest = "1" Then
        Else
            frm.ShowDialog()
        End If

    End Sub
End Class
