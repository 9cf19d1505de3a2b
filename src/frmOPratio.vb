' Builds an illness-ratio summary of the registered population in two tables, one row per village
' and one row per age band, each with head counts by sex, ill counts and percentages.
' cmdProcess_Click runs ShowData, which queries per village and hands the result to DisplayData to
' fill ListView1 and dsRpt2, and then ShowData2, which runs one query per row of l_pop_age_lookup
' to fill ListView2 and dsRpt. Clicking a village row stores that row's hidden codes in
' tmpVillCode and reruns ShowData2, so the age table then covers only that village. Each print
' button passes the table built last to frmReportView through the shared CurrentReportDataSource.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing
Imports Microsoft.Reporting.WinForms

''' <summary>
''' Form state carries over between clicks: tmpVillCode and Label8 hold the village picked in
''' ListView1, and dsRpt and dsRpt2 hold the tables that the print buttons read.
''' </summary>
Public Class frmOPratio
    Dim ds As DataSet
    ''' <summary>
    ''' Holds the age-band table built by ShowData2, which the second print button reads.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the village table built by DisplayData, which the first print button reads.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared As Object, so the Name and value assignments in the print handlers are late-bound;
    ''' both handlers reuse this one instance.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource
    Dim tmpUpdate As String = ""
    Dim tmpVill As String = ""
    ''' <summary>
    ''' Province+district+subdistrict+village code of the row picked in ListView1; when empty,
    ''' ShowData2 adds no village filter.
    ''' </summary>
    Dim tmpVillCode As String = ""
    Private Sub frmOPratio_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label4.Text = ""
        Label5.Text = ""
        Label8.Text = ""

        ' The print buttons stay off until a run has built the report tables.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        With Me.ListView1
            ' The first two columns have zero width, so they are hidden, but they carry the TAMBON
            ' and VILLAGE codes that ListView1Action joins into tmpVillCode.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("ประชากร", 100, HorizontalAlignment.Right)
            .Columns.Add("ชาย", 80, HorizontalAlignment.Right)
            .Columns.Add("หญิง", 80, HorizontalAlignment.Right)
            .Columns.Add("เจ็บป่วย (ช)", 120, HorizontalAlignment.Right)
            .Columns.Add("เจ็บป่วย (ญ)", 120, HorizontalAlignment.Right)
            .Columns.Add("เจ็บป่วย", 120, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        With Me.ListView2
            .Columns.Add("กลุ่มอายุ", 120, HorizontalAlignment.Center)
            .Columns.Add("ประชากร", 100, HorizontalAlignment.Right)
            .Columns.Add("ชาย", 80, HorizontalAlignment.Right)
            .Columns.Add("หญิง", 80, HorizontalAlignment.Right)
            .Columns.Add("เจ็บป่วย (ช)", 120, HorizontalAlignment.Right)
            .Columns.Add("เจ็บป่วย (ญ)", 120, HorizontalAlignment.Right)
            .Columns.Add("เจ็บป่วย", 120, HorizontalAlignment.Right)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
    End Sub

    ''' <summary>
    ''' Clearing tmpVillCode and Label8 first makes ShowData2 cover the whole area rather than the
    ''' village picked last.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        tmpVillCode = ""
        Label8.Text = ""
        Cursor.Current = Cursors.WaitCursor
        ShowData()
        ShowData2()
        ' The labels echo the range that was used, so they show the dates of the last run even if
        ' the pickers change afterwards.
        Label4.Text = DateTimePicker1.Value.ToString("d MMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMM yyyy")
        cmdPrintReport1.Enabled = True
        cmdPrintReport2.Enabled = True
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Queries one row per HOSPCODE, subdistrict and village: TAGET1, SEX1 and SEX2 count distinct
    ''' people, and ILL, ILLSEX1 and ILLSEX2 count distinct people with a service that meets
    ''' vICD10OP inside the picked range.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        Dim sDate As String = ""

        ' ShowData2 only appends to ListView2, so it is emptied here before the age rows are
        ' rebuilt.
        ListView2.Items.Clear()
        ' Each date bound is the picker's yyyyMMdd text with 543 taken off its first four digits
        ' and MMdd appended; for example 2567 on 15 March becomes 20240315. The LEFT JOIN to
        ' m_service keeps people with no service in TAGET1, while the CASE limits the ill counts
        ' to matching services.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON," _
                                                  & "COUNT(DISTINCT(A.PID)) AS TAGET1," _
                                                  & "COUNT(DISTINCT(CASE WHEN SEX = '1' THEN A.PID END)) AS SEX1," _
                                                  & "COUNT(DISTINCT(CASE WHEN SEX = '2' THEN A.PID END)) AS SEX2," _
                                                  & "COUNT(DISTINCT(CASE WHEN " & vICD10OP _
                                                  & " AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                                  & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                                  & ") THEN A.PID END)) AS ILL," _
                                                  & "COUNT(DISTINCT(CASE WHEN SEX = '1' AND " & vICD10OP _
                                                  & " AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                                  & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                                  & ") THEN A.PID END)) AS ILLSEX1," _
                                                  & "COUNT(DISTINCT(CASE WHEN SEX = '2' AND " & vICD10OP _
                                                  & " AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                                  & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                                  & ") THEN A.PID END)) AS ILLSEX2" _
                                                  , "m_person A LEFT JOIN m_service B ON(A.PID = B.PID)" _
                                                  & " LEFT JOIN m_home C ON(A.HID = C.HID) " _
                                                  , "WHERE (A.STATUS_AF <> '8') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') " _
                                                  & "  GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE" _
                                                  & " ORDER BY C.TAMBON,C.VILLAGE ")
        ' With no rows, the village list is emptied and report 1 is disabled, and dsRpt2 keeps
        ' whatever an earlier run left in it.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Writes one ListView1 row and one report row per query row, keeps running sums, and then
    ''' appends a total row whose percentages come from those sums.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim data() As String = Nothing
        Dim MyLitem As ListViewItem 'Declare ListView item 
        Dim SumTaget1 As Integer = 0
        Dim SumSex1 As Integer = 0
        Dim SumSex2 As Integer = 0
        Dim SumILLSex1 As Integer = 0
        Dim SumILLSex2 As Integer = 0
        Dim SumILL As Integer = 0
        Dim sTmp As String = ""
        ' Every report column is String, so the counts are stored as their text.
        Dim tb1 As New DataTable
        Dim FIELD1, FIELD2, FIELD3, FIELD4, FIELD5, FIELD6, FIELD7, FIELD8, FIELD9, FIELD10 As DataColumn


        tb1.Clear()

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

        tb1.Columns.Add(FIELD1)
        tb1.Columns.Add(FIELD2)
        tb1.Columns.Add(FIELD3)
        tb1.Columns.Add(FIELD4)
        tb1.Columns.Add(FIELD5)
        tb1.Columns.Add(FIELD6)
        tb1.Columns.Add(FIELD7)
        tb1.Columns.Add(FIELD8)
        tb1.Columns.Add(FIELD9)
        tb1.Columns.Add(FIELD10)


        Try
            ListView1.Items.Clear()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(i)
                    ' Runs on every pass, so dsRpt2 is empty before the finished table is added to
                    ' it after the loop.
                    dsRpt2.Tables.Clear()
                    Dim dRow As DataRow = tb1.NewRow

                    ' The raw TAMBON and VILLAGE codes go into the hidden first two columns.
                    MyLitem = ListView1.Items.Add(.Item("TAMBON")) 'Add items sequence into 1st column of listview
                    MyLitem.SubItems.Add(.Item("VILLAGE")) 'Add records of subitems as, 2nd column of ListView1

                    ' A code of "000000" gets a fixed label with no name lookup; any other code is
                    ' resolved to a name, and CInt drops the village's leading zeros, so "03"
                    ' shows as 3.
                    If .Item("TAMBON") <> "000000" Then
                        ' The same text becomes FIELD3 of the report row, so the list and the
                        ' report label villages alike.
                        sTmp = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(.Item("TAMBON")) & " หมู่ " & CInt(.Item("VILLAGE")).ToString("0")
                        MyLitem.SubItems.Add(sTmp)
                    Else
                        sTmp = "นอกเขตฯ"
                        MyLitem.SubItems.Add(sTmp)
                    End If
                    MyLitem.SubItems.Add(CInt(.Item("TAGET1")).ToString("#,##0")) 'Add records of subitems as, 4nd column of ListView1
                    MyLitem.SubItems.Add(CInt(.Item("SEX1")).ToString("#,##0"))
                    MyLitem.SubItems.Add(CInt(.Item("SEX2")).ToString("#,##0"))
                    ' Shown as count then percent of the matching base; for example ILLSEX1 12
                    ' over SEX1 150 gives 12*100/150 = 8, which shows as "12 (8.00)".
                    MyLitem.SubItems.Add(CInt(.Item("ILLSEX1")).ToString("#,##0") & " (" & CDbl((.Item("ILLSEX1") * 100) / .Item("SEX1")).ToString("#0.00") & ")")
                    MyLitem.SubItems.Add(CInt(.Item("ILLSEX2")).ToString("#,##0") & " (" & CDbl((.Item("ILLSEX2") * 100) / .Item("SEX2")).ToString("#0.00") & ")")
                    MyLitem.SubItems.Add(CInt(.Item("ILL")).ToString("#,##0") & " (" & CDbl((.Item("ILL") * 100) / .Item("TAGET1")).ToString("#0.00") & ")")
                    ' Even-indexed rows are tinted to give striped rows.
                    If MyLitem.Index Mod 2 = 0 Then
                        MyLitem.BackColor = Color.MintCream
                    End If

                    ' The totals add up the per-village counts, so a person is counted in every
                    ' village row the query puts them in.
                    SumTaget1 += CInt(.Item("TAGET1"))
                    SumSex1 += CInt(.Item("SEX1"))
                    SumSex2 += CInt(.Item("SEX2"))
                    SumILLSex1 += CInt(.Item("ILLSEX1"))
                    SumILLSex2 += CInt(.Item("ILLSEX2"))
                    SumILL += CInt(.Item("ILL"))

                    ' FIELD1, FIELD2 and FIELD4 carry the same heading text on every row; the unit
                    ' name from SELECT_NAME_HCODE has one fixed substring replaced by a longer
                    ' fixed text.
                    dRow("FIELD1") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    dRow("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy")
                    dRow("FIELD3") = sTmp
                    dRow("FIELD4") = "แสดงสัดส่วนการเจ็บป่วยของประชากรในเขตพื้นที่รับผิดชอบ"
                    dRow("FIELD5") = .Item("TAGET1")
                    dRow("FIELD6") = .Item("SEX1")
                    dRow("FIELD7") = .Item("SEX2")
                    dRow("FIELD8") = .Item("ILLSEX1")
                    dRow("FIELD9") = .Item("ILLSEX2")
                    dRow("FIELD10") = .Item("ILL")
                    tb1.Rows.Add(dRow)
                End With
            Next
            ' The table is added once, after the loop, so the report gets every village row.
            dsRpt2.Tables.Add(tb1)

            ' The total row leaves the two hidden code columns empty, so clicking it in
            ' ListView1Action sets tmpVillCode to "" and the age table shows the whole area again.
            MyLitem = ListView1.Items.Add("") 'Add items sequence into 1st column of listview
            MyLitem.SubItems.Add("")
            MyLitem.SubItems.Add("รวม")
            MyLitem.SubItems.Add(SumTaget1.ToString("#,##0"))
            MyLitem.SubItems.Add(SumSex1.ToString("#,##0"))
            MyLitem.SubItems.Add(SumSex2.ToString("#,##0"))
            ' Percentages are taken from the summed counts, not averaged from the per-village
            ' percentages.
            MyLitem.SubItems.Add(SumILLSex1.ToString("#,##0") & " (" & ((SumILLSex1 * 100) / SumSex1).ToString("#0.00") & ")")
            MyLitem.SubItems.Add(SumILLSex2.ToString("#,##0") & " (" & ((SumILLSex2 * 100) / SumSex2).ToString("#0.00") & ")")
            MyLitem.SubItems.Add(SumILL.ToString("#,##0") & " (" & ((SumILL * 100) / SumTaget1).ToString("#0.00") & ")")

        Catch ex As Exception
            ' An exception ends the loop, but rows already added stay in ListView1, and dsRpt2 is
            ' not given the new table.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Loads rptOPratio.rdlc from the Reports folder beside the executable and binds the village
    ''' table built by DisplayData.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim svForm As New frmReportView
        Dim Param As ReportParameter = New ReportParameter("RateId")
        svForm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptOPratio.rdlc"
        svForm.ReportViewer1.LocalReport.DataSources.Clear()
        ' The name has to match the dataset name that the RDLC expects.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        svForm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When strForTest is "1", the report is set up but the dialog is not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            svForm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Runs one query for each age band in l_pop_age_lookup and adds a ListView2 row and a report
    ''' row for each band that returns data, then a total row; the caller clears ListView2 first.
    ''' </summary>
    Private Sub ShowData2()
        Dim ds As DataSet
        Dim ds2 As DataSet
        Dim FIELD1, FIELD2, FIELD3, FIELD4, FIELD5, FIELD6, FIELD7, FIELD8, FIELD9, FIELD10 As DataColumn
        Dim dRow As DataRow
        Dim Sum1 As Integer = 0
        Dim Sum2 As Integer = 0
        Dim Sum3 As Integer = 0
        Dim Sum4 As Integer = 0
        Dim Sum5 As Integer = 0
        Dim Sum6 As Integer = 0
        Dim Sum7 As Integer = 0
        Dim Sum8 As Integer = 0
        Dim tb1 As New DataTable
        Dim tmpAgeGroup As String = ""
        Dim tmpAgeMin As String = ""
        Dim tmpAgeMax As String = ""

        tb1.Clear()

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

        tb1.Columns.Add(FIELD1)
        tb1.Columns.Add(FIELD2)
        tb1.Columns.Add(FIELD3)
        tb1.Columns.Add(FIELD4)
        tb1.Columns.Add(FIELD5)
        tb1.Columns.Add(FIELD6)
        tb1.Columns.Add(FIELD7)
        tb1.Columns.Add(FIELD8)
        tb1.Columns.Add(FIELD9)
        tb1.Columns.Add(FIELD10)

        ' The selected code is compared with the concatenation of the four address codes, which is
        ' the same format ListView1Action builds from the hidden columns.
        If tmpVillCode <> "" Then
            tmpVill = " AND CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON,C.VILLAGE) = '" & tmpVillCode & "'"
        Else
            tmpVill = ""
        End If

        ' Every band in the lookup table gets its own query, so the number of database calls grows
        ' with the number of bands.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE(" * ", "l_pop_age_lookup", "")
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(i)
                    dsRpt.Tables.Clear()
                    Dim dRow2 As DataRow = tb1.NewRow

                    ' The MIN and MAX values are spliced into the SQL as they stand, so they must
                    ' be numeric text.
                    tmpAgeGroup = ds.Tables(0).Rows(i).Item("AGE_GROUP")
                    tmpAgeMin = ds.Tables(0).Rows(i).Item("AGE_MIN")
                    tmpAgeMax = ds.Tables(0).Rows(i).Item("AGE_MAX")

                    ' Age is counted in whole years at the end date: the year difference minus 1
                    ' when the end month-day comes before the birth month-day. For example, an end
                    ' date of 20240315 and a birth on 2000-06-01 give 24-1 = 23, and both band
                    ' limits are inclusive.
                    ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE," _
                                                       & "COUNT(DISTINCT(A.PID)) AS TAGET1," _
                                                       & "COUNT(DISTINCT(CASE WHEN SEX = '1' THEN A.PID END)) AS SEX1," _
                                                       & "COUNT(DISTINCT(CASE WHEN SEX = '2' THEN A.PID END)) AS SEX2," _
                                                       & "COUNT(DISTINCT(CASE WHEN " & vICD10OP _
                                                       & " AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                                       & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                                       & ") THEN A.PID END)) AS ILL," _
                                                       & "COUNT(DISTINCT(CASE WHEN SEX = '1' AND " & vICD10OP _
                                                       & " AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                                       & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                                       & ") THEN A.PID END)) AS ILLSEX1," _
                                                       & "COUNT(DISTINCT(CASE WHEN SEX = '2' AND " & vICD10OP _
                                                       & " AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                                       & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                                       & ") THEN A.PID END)) AS ILLSEX2" _
                                                       , "m_person A LEFT JOIN m_service B ON(A.PID = B.PID)" _
                                                       & " LEFT JOIN m_home C ON(A.HID = C.HID) " _
                                                       , "WHERE (A.STATUS_AF <> '8') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') " _
                                                       & "AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                                       & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                                       & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " _
                                                       & tmpAgeMin _
                                                       & "  AND (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                                       & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
                                                       & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " _
                                                       & tmpAgeMax & " ) " _
                                                       & tmpVill & "  GROUP BY A.HOSPCODE ")
                    ' Bands with no people return no row after GROUP BY and are skipped, so they
                    ' add nothing to the list, the totals or the report.
                    If ds2.Tables(0).Rows.Count > 0 Then
                        Dim MyLitem As New ListViewItem
                        ' This has to be False for the per-subitem BackColor below to show.
                        MyLitem.UseItemStyleForSubItems = False
                        MyLitem.Text = tmpAgeGroup
                        MyLitem.SubItems.Add(CInt(ds2.Tables(0).Rows(0).Item("TAGET1")).ToString("#,##0"))
                        MyLitem.SubItems.Add(CInt(ds2.Tables(0).Rows(0).Item("SEX1")).ToString("#,##0"))
                        MyLitem.SubItems.Add(CInt(ds2.Tables(0).Rows(0).Item("SEX2")).ToString("#,##0"))
                        MyLitem.SubItems.Add(CInt(ds2.Tables(0).Rows(0).Item("ILLSEX1")).ToString("#,##0") & " (" & CDbl((ds2.Tables(0).Rows(0).Item("ILLSEX1") * 100) / ds2.Tables(0).Rows(0).Item("SEX1")).ToString("#0.00") & ")")
                        MyLitem.SubItems.Add(CInt(ds2.Tables(0).Rows(0).Item("ILLSEX2")).ToString("#,##0") & " (" & CDbl((ds2.Tables(0).Rows(0).Item("ILLSEX2") * 100) / ds2.Tables(0).Rows(0).Item("SEX2")).ToString("#0.00") & ")")
                        MyLitem.SubItems.Add(CInt(ds2.Tables(0).Rows(0).Item("ILL")).ToString("#,##0") & " (" & CDbl((ds2.Tables(0).Rows(0).Item("ILL") * 100) / ds2.Tables(0).Rows(0).Item("TAGET1")).ToString("#0.00") & ")")
                        ListView2.Items.Add(MyLitem)
                        ' Each pass sets the same colours on the row just added, and the effect
                        ' depends only on whether its index is even.
                        For j As Integer = 0 To ListView2.Items.Count - 1
                            If MyLitem.Index Mod 2 = 0 Then
                                MyLitem.BackColor = Color.Honeydew
                                MyLitem.SubItems(0).BackColor = Color.Honeydew
                                MyLitem.SubItems(1).BackColor = Color.Honeydew
                                MyLitem.SubItems(2).BackColor = Color.Honeydew
                                MyLitem.SubItems(3).BackColor = Color.Honeydew
                                MyLitem.SubItems(4).BackColor = Color.Honeydew
                                MyLitem.SubItems(5).BackColor = Color.Honeydew
                                MyLitem.SubItems(6).BackColor = Color.Honeydew
                            End If
                        Next
                        ListView2.Refresh()

                        ' The bands are evaluated separately, and a person falls into each band
                        ' whose range covers their age.
                        Sum1 += CInt(ds2.Tables(0).Rows(0).Item("TAGET1"))
                        Sum2 += CInt(ds2.Tables(0).Rows(0).Item("SEX1"))
                        Sum3 += CInt(ds2.Tables(0).Rows(0).Item("SEX2"))
                        Sum4 += CInt(ds2.Tables(0).Rows(0).Item("ILLSEX1"))
                        Sum5 += CInt(ds2.Tables(0).Rows(0).Item("ILLSEX2"))
                        Sum6 += CInt(ds2.Tables(0).Rows(0).Item("ILL"))

                        dRow2("FIELD1") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                        dRow2("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy")
                        dRow2("FIELD3") = tmpAgeGroup
                        ' Label8 holds the village picked in ListView1, or nothing after
                        ' cmdProcess, so the report heading names the village when one was picked.
                        dRow2("FIELD4") = "แสดงสัดส่วนการเจ็บป่วยของประชากรในเขตพื้นที่รับผิดชอบแยกตามช่วงอายุ " & Label8.Text
                        dRow2("FIELD5") = ds2.Tables(0).Rows(0).Item("TAGET1")
                        dRow2("FIELD6") = ds2.Tables(0).Rows(0).Item("SEX1")
                        dRow2("FIELD7") = ds2.Tables(0).Rows(0).Item("SEX2")
                        dRow2("FIELD8") = ds2.Tables(0).Rows(0).Item("ILLSEX1")
                        dRow2("FIELD9") = ds2.Tables(0).Rows(0).Item("ILLSEX2")
                        dRow2("FIELD10") = ds2.Tables(0).Rows(0).Item("ILL")
                        tb1.Rows.Add(dRow2)
                    End If
                End With
            Next
            ' This runs only when the lookup table has rows; otherwise dsRpt is left unchanged.
            dsRpt.Tables.Add(tb1)

            ' The total row is added after all the bands and is never striped.
            Dim MyLitem1 As New ListViewItem
            MyLitem1.Text = "รวม"
            MyLitem1.SubItems.Add(Sum1.ToString("#,##0"))
            MyLitem1.SubItems.Add(Sum2.ToString("#,##0"))
            MyLitem1.SubItems.Add(Sum3.ToString("#,##0"))
            MyLitem1.SubItems.Add(Sum4.ToString("#,##0") & " (" & ((Sum4 * 100) / Sum2).ToString("#0.00") & ")")
            MyLitem1.SubItems.Add(Sum5.ToString("#,##0") & " (" & ((Sum5 * 100) / Sum3).ToString("#0.00") & ")")
            MyLitem1.SubItems.Add(Sum6.ToString("#,##0") & " (" & ((Sum6 * 100) / Sum1).ToString("#0.00") & ")")
            ListView2.Items.Add(MyLitem1)
        End If
    End Sub

    ''' <summary>
    ''' Same as the first print handler, but it uses rptOPratio2.rdlc with the age-band table from
    ''' ShowData2.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        Dim svForm As New frmReportView
        Dim Param As ReportParameter = New ReportParameter("RateId")
        svForm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptOPratio2.rdlc"
        svForm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        ' Reads whatever ShowData2 built last, so after a village click the report shows that
        ' village's bands.
        CurrentReportDataSource.value = dsRpt.Tables(0)
        svForm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then
        Else
            svForm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Reads the hidden codes and the label of the selected row, then rebuilds the age table
    ''' filtered to that village.
    ''' </summary>
    Private Sub ListView1Action()
        ' With more than one row selected, the values of the last one are the ones kept.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            With ListView1.SelectedItems(i)
                ' The TAMBON column already joins province, district and subdistrict, so adding
                ' VILLAGE gives the four-part code that ShowData2 filters on.
                tmpVillCode = .SubItems(0).Text & .SubItems(1).Text
                Label8.Text = .SubItems(2).Text
            End With

        Next
        ' ShowData2 does not clear ListView2, so it is cleared here to avoid stacking two sets of
        ' rows.
        ListView2.Items.Clear()
        ShowData2()
    End Sub

    ''' <summary>
    ''' Reacts to any click on the list and recomputes the age table from the current selection.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub
End Class
