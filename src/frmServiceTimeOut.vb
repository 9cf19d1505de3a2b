' Builds a day-by-day count of out-of-hours services for a date range, optionally limited to one
' provider, and shows it in ListView1 with a totals row. cmdProcess_Click first fills missing or
' stale principal diagnoses in m_service, then runs one grouped query and passes the result to
' DisplayData. DisplayData fills the list and also builds a report table in the form-level dsRpt2.
' cmdPrintReport1_Click reads that table, so the report can only be printed after a process run
' has filled dsRpt2.
Imports System.Globalization

Public Class frmServiceTimeOut
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the single report table built by DisplayData and read by cmdPrintReport1_Click.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is an Object and its members (such as .value) are reached by
    ''' late binding; the same instance is reused for every print.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource

    ''' <summary>
    ''' Sets up the list columns and loads active providers into cboPROVIDER for the optional
    ''' provider filter.
    ''' </summary>
    Private Sub frmServiceTimeOut_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ListView1
            ' Width 0 hides this column; it receives the running row number j + 1 from
            ' DisplayData.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่บริการ", 150, HorizontalAlignment.Center)
            .Columns.Add("ผู้ป่วยนอก (ครั้ง)", 120, HorizontalAlignment.Right)
            .Columns.Add("คุมกำเนิด (ครั้ง)", 120, HorizontalAlignment.Right)
            .Columns.Add("ฝากครรภ์ (ครั้ง)", 120, HorizontalAlignment.Right)
            .Columns.Add("งานสร้างเสริมอื่นๆ", 120, HorizontalAlignment.Right)
            .Columns.Add("รวมนอกเวลา", 120, HorizontalAlignment.Right)
            .Columns.Add("รวมในเวลา*", 120, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' Providers are grouped by PROVIDER so each appears once in the combo, ordered by provider
        ' type.
        Dim dsP As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PROVIDER,CONCAT(C.PRENAME,NAME,' ',LNAME) AS PROVIDER_NAME", _
                                                    " m_provider A JOIN l_prename C ON(A.PRENAME = C.PRENAME_CODE) ", _
                                                    " WHERE A.STATUS_AF = '1' GROUP BY A.PROVIDER ORDER BY A.PROVIDERTYPE  ")
        If dsP.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = dsP.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = 0
            End With
        End If
    End Sub

    ''' <summary>
    ''' The diagnosis update must run before the SELECT, because the visit categories are decided by
    ''' matching PDX patterns.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet


        Dim C As String = ""
        If CheckBox9.Checked = True Then
            ' Doubling backslashes and single quotes keeps the provider code inside its quoted SQL
            ' literal; the subquery keeps only visits whose SEQ has a diagnosis by that provider.
            C = " AND SEQ IN(SELECT SEQ FROM m_diagnosis_opd WHERE PROVIDER = '" & Replace(Replace(CStr(cboPROVIDER.SelectedValue & ""), "\", "\\"), "'", "''") & "')"
        Else
            C = ""
        End If

        ' Copies B.DIAGCODE into A.PDX for type-1 diagnoses when PDX is empty or the diagnosis row
        ' was updated after the service row.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service A JOIN m_diagnosis_opd B ON(A.HOSPCODE = B.HOSPCODE AND A.PID = B.PID AND A.SEQ = B.SEQ AND A.DATE_SERV = B.DATE_SERV)", _
                                        " A.PDX = B.DIAGCODE ", _
                                        " B.DIAGTYPE = '1' AND (IFNULL(A.PDX,'') = '' OR A.D_UPDATE < B.D_UPDATE)")


        ' Each date gets two sets of counts: those with the TIME_SERV > vOUTTIME condition (VISIT,
        ' OP_VISIT, FP_VISIT, ANC_VISIT) and all-day ones with suffix 2. The picker year is
        ' formatted in the current calendar and reduced by 543 to match the stored DATE_SERV. For
        ' example, 2567-01-15 becomes 2024 then 20240115, which is compared as a bare number.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE(
            "HOSPCODE, DATE_SERV, " & _
            "COUNT(CASE WHEN TIME_SERV+0 > " & vOUTTIME & " THEN ROWID END) AS VISIT, " & _
            " COUNT(CASE WHEN " & vICD10OP & " AND TIME_SERV+0 > " & vOUTTIME & " THEN ROWID END) OP_VISIT, " & _
            "COUNT(CASE WHEN PDX LIKE 'Z30%' AND TIME_SERV+0 > " & vOUTTIME & " THEN ROWID END) AS FP_VISIT, " & _
            " COUNT(CASE WHEN (PDX LIKE 'Z34%' OR PDX LIKE 'Z35%') AND TIME_SERV+0 > " & vOUTTIME & " THEN ROWID END) AS ANC_VISIT, " & _
            " COUNT(ROWID) AS VISIT2, " & _
            " COUNT(CASE WHEN " & vICD10OP & " THEN ROWID END) OP_VISIT2, " & _
            "COUNT(CASE WHEN PDX LIKE 'Z30%' THEN ROWID END) AS FP_VISIT2, " & _
            " COUNT(CASE WHEN (PDX LIKE 'Z34%' OR PDX LIKE 'Z35%') THEN ROWID END) AS ANC_VISIT2 ", _
            " m_service ", _
            " WHERE STATUS_AF <> '8' AND (DATE_SERV >= " & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND " & _
            "DATE_SERV <= " & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ) " & _
            C & "  " & _
            " GROUP BY DATE_SERV  ORDER BY DATE_SERV ")
        ' With no matching dates the list is just cleared; dsRpt2 keeps whatever the previous run
        ' left there.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Fills ListView1 and a fresh report table from the grouped rows, adding up running totals for
    ''' the final "รวม" row.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)

        Dim a() As String = Nothing
        Dim dv As DataRow

        Dim AAA As Integer = 0
        Dim BBB As Integer = 0
        Dim CCC As Integer = 0
        Dim DDD As Integer = 0
        Dim EEE As Integer = 0
        Dim FFF As Integer = 0
        Dim GGG As Integer = 0
        Dim III As Integer = 0
        Dim JJJ As Integer = 0
        Dim strinsidetime As String = ""

        ' Each call creates a new table; only FIELD1 to FIELD9 are filled below, all as strings.
        Dim tblz As New DataTable
        Dim rowz As DataRow
        tblz.Clear()
        Dim COL1 As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim COL2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim COL3 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim COL4 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim COL5 As DataColumn = New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim COL6 As DataColumn = New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim COL7 As DataColumn = New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim COL8 As DataColumn = New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim COL9 As DataColumn = New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim COL10 As DataColumn = New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim COL11 As DataColumn = New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim COL12 As DataColumn = New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim COL13 As DataColumn = New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim COL14 As DataColumn = New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim COL15 As DataColumn = New DataColumn("FIELD15", Type.GetType("System.String"))

        tblz.Columns.Add(COL1)
        tblz.Columns.Add(COL2)
        tblz.Columns.Add(COL3)
        tblz.Columns.Add(COL4)
        tblz.Columns.Add(COL5)
        tblz.Columns.Add(COL6)
        tblz.Columns.Add(COL7)
        tblz.Columns.Add(COL8)
        tblz.Columns.Add(COL9)
        tblz.Columns.Add(COL10)
        tblz.Columns.Add(COL11)
        tblz.Columns.Add(COL12)
        tblz.Columns.Add(COL13)
        tblz.Columns.Add(COL14)
        tblz.Columns.Add(COL15)

        Try
            ListView1.Items.Clear()

            For j As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dv = ds.Tables(0).Rows(j)
                ' Clearing removes the previous run's table from dsRpt2 so tblz can be added once
                ' after the loop.
                dsRpt2.Tables.Clear()
                rowz = tblz.NewRow()
                Dim lvi As ListViewItem = ListView1.Items.Add(j + 1)
                If dv("DATE_SERV") <> "" Then
                    ' DATE_SERV is stored with a Gregorian year, so 543 is added back before
                    ' parsing with the current culture, which reads the year in that calendar. For
                    ' example, 20240115 becomes 25670115 before parsing.
                    lvi.SubItems.Add(DateTime.ParseExact((CDbl(dv("DATE_SERV").ToString.Substring(0, 4)) + 543) & dv("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dddd d MMM yyyy"))
                Else
                    lvi = ListView1.Items.Add("")
                End If
                ' Weekend detection relies on the current culture producing Thai day names. On
                ' Saturday and Sunday the whole day counts as out of hours, so the all-day (suffix
                ' 2) counts are used; on other days only visits after vOUTTIME count.
                If DateTime.ParseExact((CDbl(dv("DATE_SERV").ToString.Substring(0, 4)) + 543) & dv("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dddd d MMM yyyy").Contains("เสาร์") = True Or DateTime.ParseExact((CDbl(dv("DATE_SERV").ToString.Substring(0, 4)) + 543) & dv("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dddd d MMM yyyy").Contains("อาทิตย์") = True Then
                    lvi.SubItems.Add(CInt(dv("OP_VISIT2")).ToString("#,##0"))
                    lvi.SubItems.Add(CInt(dv("FP_VISIT2")).ToString("#,##0"))
                    lvi.SubItems.Add(CInt(dv("ANC_VISIT2")).ToString("#,##0"))
                    ' The "other" column is the total minus the three named categories. For
                    ' example, VISIT2 10, OP 6, FP 1 and ANC 2 gives 1.
                    lvi.SubItems.Add((CInt(dv("VISIT2")) - CInt(dv("OP_VISIT2")) - CInt(dv("FP_VISIT2")) - CInt(dv("ANC_VISIT2"))).ToString("#,##0"))
                    lvi.SubItems.Add(CInt(dv("VISIT2")).ToString("#,##0"))
                    lvi.SubItems.Add((CInt(dv("OP_VISIT2")) + CInt(dv("FP_VISIT2")) + CInt(dv("ANC_VISIT2"))).ToString("#,##0"))

                    rowz("FIELD4") = dv("OP_VISIT2")
                    rowz("FIELD5") = dv("FP_VISIT2")
                    rowz("FIELD6") = dv("ANC_VISIT2")
                    rowz("FIELD7") = CInt(dv("VISIT2")) - CInt(dv("OP_VISIT2")) - CInt(dv("FP_VISIT2")) - CInt(dv("ANC_VISIT2"))
                    rowz("FIELD8") = dv("VISIT2")
                    rowz("FIELD9") = CInt(dv("OP_VISIT2")) + CInt(dv("FP_VISIT2")) + CInt(dv("ANC_VISIT2"))

                Else
                    lvi.SubItems.Add(CInt(dv("OP_VISIT")).ToString("#,##0"))
                    lvi.SubItems.Add(CInt(dv("FP_VISIT")).ToString("#,##0"))
                    lvi.SubItems.Add(CInt(dv("ANC_VISIT")).ToString("#,##0"))
                    lvi.SubItems.Add((CInt(dv("VISIT")) - CInt(dv("OP_VISIT")) - CInt(dv("FP_VISIT")) - CInt(dv("ANC_VISIT"))).ToString("#,##0"))
                    lvi.SubItems.Add(CInt(dv("VISIT")).ToString("#,##0"))
                    ' The last column always sums the all-day OP, FP and ANC counts, on weekdays
                    ' as well as weekends.
                    lvi.SubItems.Add((CInt(dv("OP_VISIT2")) + CInt(dv("FP_VISIT2")) + CInt(dv("ANC_VISIT2"))).ToString("#,##0"))

                    rowz("FIELD4") = dv("OP_VISIT")
                    rowz("FIELD5") = dv("FP_VISIT")
                    rowz("FIELD6") = dv("ANC_VISIT")
                    rowz("FIELD7") = CInt(dv("VISIT")) - CInt(dv("OP_VISIT")) - CInt(dv("FP_VISIT")) - CInt(dv("ANC_VISIT"))
                    rowz("FIELD8") = dv("VISIT")
                    rowz("FIELD9") = CInt(dv("OP_VISIT2")) + CInt(dv("FP_VISIT2")) + CInt(dv("ANC_VISIT2"))

                End If


                ' The totals follow the same weekend and weekday choice as the row values, so the
                ' totals row matches the sum of the displayed rows.
                If DateTime.ParseExact((CDbl(dv("DATE_SERV").ToString.Substring(0, 4)) + 543) & dv("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dddd d MMM yyyy").Contains("เสาร์") = True Or DateTime.ParseExact((CDbl(dv("DATE_SERV").ToString.Substring(0, 4)) + 543) & dv("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dddd d MMM yyyy").Contains("อาทิตย์") = True Then
                    AAA += CInt(dv("OP_VISIT2"))
                    BBB += CInt(dv("FP_VISIT2"))
                    CCC += CInt(dv("ANC_VISIT2"))
                    DDD += CInt(dv("VISIT2")) - CInt(dv("OP_VISIT2")) - CInt(dv("FP_VISIT2")) - CInt(dv("ANC_VISIT2"))
                    EEE += CInt(dv("VISIT2"))
                    FFF += CInt(dv("OP_VISIT2")) + CInt(dv("FP_VISIT2")) + CInt(dv("ANC_VISIT2"))
                Else
                    AAA += CInt(dv("OP_VISIT"))
                    BBB += CInt(dv("FP_VISIT"))
                    CCC += CInt(dv("ANC_VISIT"))
                    DDD += CInt(dv("VISIT")) - CInt(dv("OP_VISIT")) - CInt(dv("FP_VISIT")) - CInt(dv("ANC_VISIT"))
                    EEE += CInt(dv("VISIT"))
                    FFF += CInt(dv("OP_VISIT2")) + CInt(dv("FP_VISIT2")) + CInt(dv("ANC_VISIT2"))

                End If
                ' Alternate rows are shaded first; weekend colours set next replace that shading,
                ' with Saturday and Sunday each given their own colour.
                If lvi.Index Mod 2 = 0 Then lvi.BackColor = Color.MintCream
                If DateTime.ParseExact((CDbl(dv("DATE_SERV").ToString.Substring(0, 4)) + 543) & dv("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dddd d MMM yyyy").Contains("เสาร์") = True Then
                    lvi.BackColor = Color.Cornsilk
                End If
                If DateTime.ParseExact((CDbl(dv("DATE_SERV").ToString.Substring(0, 4)) + 543) & dv("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dddd d MMM yyyy").Contains("อาทิตย์") = True Then
                    lvi.BackColor = Color.Moccasin
                End If

                ' The header fields repeat on every report row, so the report can read them from
                ' any row.
                rowz("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")

                ' The provider name is added to the heading only when the provider filter was
                ' applied in the query.
                If CheckBox9.Checked = True Then
                    rowz("FIELD2") = "ผู้ให้บริการ " & cboPROVIDER.Text & " แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Me.DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & Me.DateTimePicker2.Value.ToString("d MMM yyyy")
                Else
                    rowz("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Me.DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & Me.DateTimePicker2.Value.ToString("d MMM yyyy")
                End If
                ' FIELD3 carries the same formatted date text that is shown in the list's date
                ' column.
                rowz("FIELD3") = DateTime.ParseExact((CDbl(dv("DATE_SERV").ToString.Substring(0, 4)) + 543) & dv("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dddd d MMM yyyy")

                tblz.Rows.Add(rowz)
            Next
            ' Added only after the loop completes; an exception inside the loop skips this line
            ' and the totals row.
            dsRpt2.Tables.Add(tblz)

            ' The blank first cell keeps the totals row aligned under the date column.
            Dim lvg As ListViewItem = ListView1.Items.Add("")
            lvg.SubItems.Add("รวม")
            lvg.SubItems.Add(AAA.ToString("#,##0"))
            lvg.SubItems.Add(BBB.ToString("#,##0"))
            lvg.SubItems.Add(CCC.ToString("#,##0"))
            lvg.SubItems.Add(DDD.ToString("#,##0"))
            lvg.SubItems.Add(EEE.ToString("#,##0"))
            lvg.SubItems.Add(FFF.ToString("#,##0"))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Loads rptServiceTimeOut.rdlc from the Reports folder under the application folder and binds
    ''' the table built by DisplayData under the data source name DataSet20F.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim FRpt As New frmReportView
        Dim reportParameter1 As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        FRpt.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptServiceTimeOut.rdlc"
        FRpt.ReportViewer1.LocalReport.DataSources.Clear()

        ' This name has to match the dataset name the report definition expects.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        FRpt.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When strForTest is "1", the report is fully prepared but the viewer dialog is never
        ' shown.
        If ClsLicense.strForTest = "1" Then Exit Sub
        FRpt.ShowDialog()
    End Sub
End Class
