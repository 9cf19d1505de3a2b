' Shows a service queue for one day and a per-day summary over a date range, and prints the day's
' list as a local report. cmdProcess_Click runs ShowData2, which counts queue rows per DATE_SERV
' between the two pickers and fills ListView2 through DisplayData2. Clicking a summary row stores
' its raw date in tmpDateServ and calls ShowData. ShowData queries that day's queue joined to
' m_person, filters by the checked option button, and passes the rows to DisplayData. DisplayData
' fills ListView1 and builds the table in dsRpt2 that cmdPrintReport1_Click binds to the report,
' so printing is enabled only after a detail query returns rows.
Imports System.Drawing.Imaging
Imports System.Data
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient

Public Class frmServiceQueue
    ''' <summary>
    ''' Raw DATE_SERV of the summary row last clicked in ListView2; ShowData filters on it, so
    ''' detail queries use the day picked most recently, not the picker range.
    ''' </summary>
    Private tmpDateServ As String = ""
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the report table built by DisplayData; cmdPrintReport1_Click reads its Tables(0), so
    ''' it must be filled before printing.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared without a type, so the Name and value assignments in cmdPrintReport1_Click are
    ''' resolved at run time on the ReportDataSource object.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()

    Private Sub frmServiceQueue_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Print starts disabled because dsRpt2 has no table until a detail query returns rows.
        cmdPrintReport1.Enabled = False

        ' The blank first column holds the STATUS icon from ImageList1; the other six match, in
        ' order, the subitems DisplayData adds for each row.
        With ListView1
            .Columns.Add("", 30, HorizontalAlignment.Center) '---- 1
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center) '---- 1
            .Columns.Add("PID", 80, HorizontalAlignment.Center) '---- 2
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left) '---- 5
            .Columns.Add("เพศ", 60, HorizontalAlignment.Center) '---- 5
            .Columns.Add("อายุ", 120, HorizontalAlignment.Center) '---- 5
            .Columns.Add("อาการสำคัญ", 300, HorizontalAlignment.Left) '---- 5
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' Zero width hides the raw yyyyMMdd key; it is the item text that ListView2_Click
            ' copies into tmpDateServ.
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("ทั้งหมด", 100, HorizontalAlignment.Right)
            .Columns.Add("เข้ารับบริการ", 100, HorizontalAlignment.Right)
            .Columns.Add("ยังไม่เข้ารับบริการ", 100, HorizontalAlignment.Right)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
    End Sub

    Private Sub ShowData()
        ' The picker's yyyyMMdd year is taken to be Buddhist era, so 543 is subtracted: 15 Mar
        ' 2567 gives "25670315", SYear1 2024 and SDate1 "20240315".
        Dim SYear1 As String = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543
        Dim SYear2 As String = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543
        Dim SDate1 As String = SYear1 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        Dim SDate2 As String = SYear2 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        ' Doubles backslashes and single quotes so the stored date stays inside the quoted SQL
        ' literal below.
        Dim vDateServ As String = tmpDateServ.Replace("\", "\\").Replace("'", "''")
        Dim dssql As DataSet
        ' Only one option button is expected to be checked; if none is, no query runs and
        ' ListView1 and Label30 keep their contents.
        If optSeeAll.Checked = True Then
            ' IFNULL treats a missing QNOW as 0 in the descending sort, and QNO+0 makes MySQL
            ' compare the queue number as a number, so "10" sorts above "9".
            dssql = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_service_queue A JOIN m_person B ON(A.PID = B.PID)", " WHERE (DATE_SERV = '" & vDateServ & "') " & _
                                                " ORDER BY IFNULL(QNOW,0) DESC,QNO+0 DESC ")
            If dssql.Tables(0).Rows.Count > 0 Then
                cmdPrintReport1.Enabled = True
                DisplayData(dssql)
                Label30.Text = "จำนวน " & dssql.Tables(0).Rows.Count.ToString("#,##0") & " คน"
            Else
                cmdPrintReport1.Enabled = False
                ListView1.Items.Clear()
                Label30.Text = "จำนวน 0 คน"
            End If
        ElseIf optService.Checked = True Then
            ' Same query limited to STATUS '1', the rows DisplayData marks as served.
            dssql = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_service_queue A JOIN m_person B ON(A.PID = B.PID)", " WHERE (DATE_SERV = '" & vDateServ & "') AND STATUS = '1' " & _
                                          " ORDER BY IFNULL(QNOW,0) DESC,QNO+0 DESC ")
            If dssql.Tables(0).Rows.Count > 0 Then
                cmdPrintReport1.Enabled = True
                DisplayData(dssql)
                Label30.Text = "จำนวน " & dssql.Tables(0).Rows.Count.ToString("#,##0") & " คน"
            Else
                cmdPrintReport1.Enabled = False
                ListView1.Items.Clear()
                Label30.Text = "จำนวน 0 คน"
            End If
        ElseIf optSeeWait.Checked = True Then
            ' Same query limited to STATUS '0', the rows still waiting.
            dssql = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_service_queue A JOIN m_person B ON(A.PID = B.PID)", " WHERE (DATE_SERV = '" & vDateServ & "') AND STATUS = '0' " & _
                                           " ORDER BY IFNULL(QNOW,0) DESC,QNO+0 DESC ")
            If dssql.Tables(0).Rows.Count > 0 Then
                cmdPrintReport1.Enabled = True
                DisplayData(dssql)
                Label30.Text = "จำนวน " & dssql.Tables(0).Rows.Count.ToString("#,##0") & " คน"
            Else
                cmdPrintReport1.Enabled = False
                ListView1.Items.Clear()
                Label30.Text = "จำนวน 0 คน"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds ListView1 from the query rows and, in the same pass, builds dt with one report row
    ''' per person; FIELD10 to FIELD16 exist in the table but are not filled here.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim PrintLine() As String = Nothing
        Dim vPrename As String = ""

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
        Dim FIELD14 As DataColumn
        Dim FIELD15 As DataColumn
        Dim FIELD16 As DataColumn

        Dim dt As DataTable
        Dim dr As DataRow
        dt = New DataTable

        dt.Clear()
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
        FIELD14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        FIELD15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        FIELD16 = New DataColumn("FIELD16", Type.GetType("System.String"))
        dt.Columns.Add(FIELD1)
        dt.Columns.Add(FIELD2)
        dt.Columns.Add(FIELD3)
        dt.Columns.Add(FIELD4)
        dt.Columns.Add(FIELD5)
        dt.Columns.Add(FIELD6)
        dt.Columns.Add(FIELD7)
        dt.Columns.Add(FIELD8)
        dt.Columns.Add(FIELD9)
        dt.Columns.Add(FIELD10)
        dt.Columns.Add(FIELD11)
        dt.Columns.Add(FIELD12)
        dt.Columns.Add(FIELD13)
        dt.Columns.Add(FIELD14)
        dt.Columns.Add(FIELD15)
        dt.Columns.Add(FIELD16)

        Dim txtName As String = ""
        Dim vYearBirth As String = ""
        Dim txtLname As String = ""
        Dim txtAge As String = ""
        Dim txtWeight As String = ""
        Dim txtHigh As String = ""
        Dim vSex As String = ""

        ListView1.SmallImageList = ImageList1

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            Dim li As ListViewItem
            For Jnx As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step +1
                dr = ds.Tables(0).Rows(Jnx)

                ' STATUS "1" picks image 0 and any other value picks image 1, matching the served
                ' and waiting texts written to FIELD9.
                If dr("STATUS") = "1" Then
                    li = ListView1.Items.Add("", 0)
                Else
                    li = ListView1.Items.Add("", 1)
                End If

                'วันที่รับบริการ
                If dr("DATE_SERV") <> "" Then
                    ' Stored dates are Gregorian yyyyMMdd, so 543 is added back before parsing
                    ' with the current culture: "20240315" becomes "25670315" and displays as 15
                    ' Mar 2567 when that culture uses the Buddhist calendar.
                    li.SubItems.Add(Date.ParseExact(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    li.SubItems.Add("")
                End If
                'PID
                If dr("PID") <> "" Then
                    li.SubItems.Add(dr("PID"))
                Else
                    li.SubItems.Add("")
                End If
                '1.ชื่อ
                vPrename = ""
                If Not IsDBNull(dr("PRENAME")) Then
                    ' PRENAME is a code looked up through SELECT_NAME_PRENAME; the result is
                    ' prefixed to the name with no space between.
                    vPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If
                ' NAME and LNAME go through ModEnCrypt.Decode before display; the same text is
                ' built again for FIELD4.
                li.SubItems.Add(vPrename & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME")))

                '2.เพศ
                If dr("SEX") = "1" Then
                    li.SubItems.Add("ชาย")
                Else
                    li.SubItems.Add("หญิง")
                End If


                '4.อายุ
                vYearBirth = ""
                If IsDBNull(dr("BIRTH")) Then
                    li.SubItems.Add("ไม่มีข้อมูล")
                    li.SubItems.Add("")
                Else
                    If dr("BIRTH") <> "" Then
                        ' Same 543 shift as the service date, so the birth date can be parsed by
                        ' the current culture.
                        Dim vBirth As String = CDbl(dr("BIRTH").ToString.Substring(0, 4)) + 543 & dr("BIRTH").ToString.Substring(4, 4)
                        Dim vTmpDateBirth As Date = Date.ParseExact(vBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        ' Age is computed only when ModEnCrypt.CheckDate accepts the dd/MM/yyyy
                        ' form of the date; otherwise the age cell is left blank.
                        If ModEnCrypt.CheckDate(vTmpDateBirth.ToString("dd/MM/yyyy")) = True Then
                            Dim birthDate As Date
                            birthDate = Date.ParseExact(vBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim years As Integer = 0
                            Dim months As Integer = 0
                            Dim days As Integer = 0
                            Dim vAge As String = Nothing
                            If birthDate < DateTime.Now Then
                                ' The elapsed time becomes a DateTime counted from 1 Jan of year
                                ' 1, so subtracting one from its year, month and day gives years,
                                ' months and days. For example, a 10-day span becomes 11 Jan 0001,
                                ' which reads as 0 years, 0 months, 10 days. Longer spans follow
                                ' the month lengths counted from year 1, not those after the birth
                                ' date.
                                Dim difference As TimeSpan = DateTime.Now - birthDate
                                Dim startDate As DateTime = New DateTime(difference.Ticks)
                                years = startDate.Year - 1
                                months = startDate.Month - 1
                                days = startDate.Day - 1
                                vAge = years.ToString & " ปี " & months.ToString & " เดือน " & days.ToString & " วัน "
                                ' Only whole years go to the report's FIELD6.
                                vYearBirth = years.ToString
                            Else
                                ' A birth date at or after the current time shows a warning text
                                ' in the age cell and leaves FIELD6 empty.
                                vAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                                vYearBirth = ""
                            End If
                            li.SubItems.Add(vAge)
                        Else
                            li.SubItems.Add("")
                        End If
                    Else
                        li.SubItems.Add("")
                    End If
                End If

                If dr("CHIEFCOMP") <> "" Then
                    li.SubItems.Add(dr("CHIEFCOMP"))
                Else
                    li.SubItems.Add("")
                End If

                ' Shades even-indexed rows to give alternating stripes.
                If (li.Index Mod 2 = 0) Then
                    li.BackColor = Color.MintCream
                End If

                ' Removes the table left by the previous call, so after the loop dsRpt2 holds only
                ' this call's dt, which printing reads as Tables(0).
                dsRpt2.Tables.Clear()

                Dim dr2 As DataRow
                dr2 = dt.NewRow()
                ' The unit name from vHname has its abbreviated unit type written out in full for
                ' the report header.
                dr2("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                ' The header shows the picker range in the current culture's format, although the
                ' rows come from the single day in tmpDateServ.
                dr2("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy")
                ' Same 543 conversion as the list's date column, so report and list show the
                ' service date alike.
                dr2("FIELD3") = Date.ParseExact(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                dr2("FIELD4") = vPrename & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME"))
                If dr("SEX") = "1" Then
                    dr2("FIELD5") = "ชาย"
                Else
                    dr2("FIELD5") = "หญิง"
                End If
                dr2("FIELD6") = vYearBirth
                dr2("FIELD7") = dr("CHIEFCOMP")
                If dr("STATUS") = "1" Then
                    dr2("FIELD9") = "รับบริการแล้ว"
                Else
                    dr2("FIELD9") = "ยังไม่รับบริการ"
                End If
                dr2("FIELD8") = dr("PID")
                dt.Rows.Add(dr2)
            Next
            With dsRpt2
                .Tables.Add(dt)
            End With
            ListView1.EndUpdate()
        Catch ex As Exception
            ' A failure while filling ends here with the exception text; rows already added stay
            ' in ListView1.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub





    ''' <summary>
    ''' Printing is switched off while the summary reloads and is switched back on only when
    ''' ShowData finds rows for a clicked day.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        cmdPrintReport1.Enabled = False
        ShowData2()
        Cursor.Current = Cursors.Default
    End Sub



    Private Sub cmdShow2_Click(sender As Object, e As EventArgs) Handles cmdShow2.Click
        Cursor.Current = Cursors.WaitCursor
        ShowData()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ShowData2()
        Dim SYear1 As String = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543
        Dim SYear2 As String = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543
        Dim SDate1 As String = SYear1 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        Dim SDate2 As String = SYear2 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)
        ' Unlike ShowData, DATE_SERV is compared to unquoted numbers, so the range is inclusive at
        ' both ends in yyyyMMdd order; 20240301 to 20240331 covers March 2024. COUNT(*) counts
        ' every row of a day, while COUNT1 and COUNT0 count only STATUS '1' and '0', so rows with
        ' any other status appear only in the total.
        Dim dssql As DataSet
        '---- Detail
        dssql = ClsBusiness.Lc_Business.SELECT_TABLE("DATE_SERV,COUNT(*) AS C_COUNT,COUNT(CASE WHEN STATUS = '1' THEN PID END) COUNT1,COUNT(CASE WHEN STATUS = '0' THEN PID END) COUNT0", _
                                          " m_service_queue", _
                                          " WHERE (DATE_SERV >= " & SDate1 & " AND DATE_SERV <= " & SDate2 & " ) " & _
                                          "GROUP BY DATE_SERV ORDER BY DATE_SERV ")
        ' With no days in the range, the summary is emptied and the count label is reset to zero,
        ' but ListView1 keeps its rows.
        If dssql.Tables(0).Rows.Count > 0 Then
            DisplayData2(dssql)
        Else
            ListView2.Items.Clear()
            Label30.Text = "จำนวน 0 คน"
        End If

    End Sub

    ''' <summary>
    ''' Fills ListView2 with one row per day; counts use digit grouping, so 1234 shows as "1,234".
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim PrintLine() As String = Nothing
        Dim dr As DataRow
        Dim li As ListViewItem
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For Jnx As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step +1
                dr = ds.Tables(0).Rows(Jnx)
                ' The item text is the raw DATE_SERV in the hidden first column, the value
                ' ListView2_Click reads later.
                li = ListView2.Items.Add(dr("DATE_SERV"))
                li.SubItems.Add(Date.ParseExact(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                li.SubItems.Add(CInt(dr("C_COUNT")).ToString("#,##0"))
                li.SubItems.Add(CInt(dr("COUNT1")).ToString("#,##0"))
                li.SubItems.Add(CInt(dr("COUNT0")).ToString("#,##0"))
                If (li.Index Mod 2 = 0) Then
                    li.BackColor = Color.MintCream
                End If
            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the report viewer on the table DisplayData left in dsRpt2; rptQueueName.rdlc is loaded
    ''' from the Reports folder beside the executable.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim frmdlg As New frmReportView()

        Dim rpPara As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        frmdlg.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\" & "rptQueueName.rdlc"

        frmdlg.ReportViewer1.LocalReport.DataSources.Clear()
        ' This name must match the dataset name the rdlc expects, or the report finds no data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)

        frmdlg.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1", the report is prepared but the dialog is not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frmdlg.ShowDialog()
        End If
    End Sub

    Private Sub ListView2_Click(sender As Object, e As EventArgs) Handles ListView2.Click
        ' With several rows selected, the last one in SelectedItems sets tmpDateServ; a click with
        ' nothing selected keeps the previous date and reloads it.
        For Lsx As Integer = 0 To ListView2.SelectedItems.Count - 1 Step +1
            Dim li As ListViewItem = ListView2.SelectedItems(Lsx)
            tmpDateServ = li.SubItems(0).Text
        Next
        Cursor.Current = Cursors.WaitCursor
        ShowData()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each option button reruns ShowData for the stored date, so changing the filter needs no new
    ''' summary click.
    ''' </summary>
    Private Sub optSeeAll_Click(sender As Object, e As EventArgs) Handles optSeeAll.Click
        Cursor.Current = Cursors.WaitCursor
        ShowData()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub optSeeWait_Click(sender As Object, e As EventArgs) Handles optSeeWait.Click
        Cursor.Current = Cursors.WaitCursor
        ShowData()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub optService_Click(sender As Object, e As EventArgs) Handles optService.Click
        Cursor.Current = Cursors.WaitCursor
        ShowData()
        Cursor.Current = Cursors.Default
    End Sub
End Class
