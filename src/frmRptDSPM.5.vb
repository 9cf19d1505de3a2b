' Builds printable child-development screening reports from the rows shown in two list views. Each
' button handler copies its list view's rows into a new DataTable of string columns named FIELD1,
' FIELD2 and so on, and stores it in a form-level DataSet. It then points a new frmReportView at
' an RDLC file and binds the table through the shared CurrentReportDataSource. The viewer is shown
' modally unless the test flag is "1".
Imports Microsoft.Reporting.WinForms

Partial Public Class frmRptDSPM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reused on every click of the first button. Its Tables collection is cleared inside the row
    ''' loop, so after a run with at least one row it holds only the newly added table at index 0,
    ''' which is what the report binds to.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Plays the same role as dsRpt for the second button, so the two reports never share a table.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Late-bound: both handlers set Name and value on it without a cast and then cast it with
    ''' CType to ReportDataSource. It must therefore already hold a ReportDataSource instance when
    ''' either button is clicked.
    ''' </summary>
    Dim CurrentReportDataSource As Object

    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click

        ' The report layout expects thirteen columns, but this handler fills only FIELD1 to
        ' FIELD9. FIELD10 to FIELD13 stay DBNull in every row.
        Dim Col1, Col2, Col3, Col4, Col5, Col6, Col7, Col8, Col9, Col10, Col11, Col12, Col13 As DataColumn
        Dim dtb As New DataTable

        Dim Drow As DataRow
        Dim ii As Integer
        'สร้างคอลัมล์ ให้ตรงกับที่เรียก
        dtb.Clear()
        Col1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        Col2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        Col3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        Col4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        Col5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        Col6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        Col7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        Col8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        Col9 = New DataColumn("FIELD9", Type.GetType("System.String"))

        Col10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        Col11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        Col12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        Col13 = New DataColumn("FIELD13", Type.GetType("System.String"))

        dtb.Columns.Add(Col1)
        dtb.Columns.Add(Col2)
        dtb.Columns.Add(Col3)
        dtb.Columns.Add(Col4)
        dtb.Columns.Add(Col5)
        dtb.Columns.Add(Col6)
        dtb.Columns.Add(Col7)
        dtb.Columns.Add(Col8)
        dtb.Columns.Add(Col9)

        dtb.Columns.Add(Col10)
        dtb.Columns.Add(Col11)
        dtb.Columns.Add(Col12)
        dtb.Columns.Add(Col13)

        Dim i As Integer = 0
        For ii = i To ListView1.Items.Count - 1
            dsRpt.Tables.Clear()
            Drow = dtb.NewRow
            ' Every row carries the same title and date-range text in FIELD1 and FIELD2, so the
            ' report can read them from any row. In the facility name from SELECT_NAME_HCODE, the
            ' abbreviated prefix is replaced by its full wording.
            Drow.Item("FIELD1") = "รายงานสรุปการคัดกรองพัฒนาการเด็กอายุ 9, 18, 30, 42 และ 60 เดือน " & vbNewLine & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
            ' Both dates use the "d MMM yyyy" pattern under the current culture: no leading zero
            ' on the day, an abbreviated month name and a four-digit year.
            Drow("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy")
            ' FIELD3 to FIELD9 take SubItems 0 to 6 in order, so each list item needs at least
            ' seven subitems or the indexer throws.
            Drow("FIELD3") = ListView1.Items(ii).SubItems(0).Text
            Drow("FIELD4") = ListView1.Items(ii).SubItems(1).Text
            Drow("FIELD5") = ListView1.Items(ii).SubItems(2).Text
            Drow("FIELD6") = ListView1.Items(ii).SubItems(3).Text
            Drow("FIELD7") = ListView1.Items(ii).SubItems(4).Text
            Drow("FIELD8") = ListView1.Items(ii).SubItems(5).Text
            Drow("FIELD9") = ListView1.Items(ii).SubItems(6).Text


            dtb.Rows.Add(Drow)
        Next
        dsRpt.Tables.Add(dtb)

        Dim ff As New frmReportView()
        Dim reportDate = New ReportParameter("RateId")

        ' The path is built from the executable's folder, so the Reports subfolder has to sit
        ' beside the program.
        ff.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptCHILDDEVELOP2.rdlc"
        ff.ReportViewer1.LocalReport.DataSources.Clear()

        ' This name has to match the dataset name declared inside the RDLC file, or the report
        ' finds no data for its tables.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        ff.ReportViewer1.LocalReport.DataSources.Add(CType(CurrentReportDataSource, ReportDataSource))
        ' With the test flag set, the viewer is fully configured but never shown, so the handler
        ' can run without a dialog.
        If ClsLicense.strForTest = "1" Then Exit Sub
        ff.ShowDialog()

    End Sub

    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click

        ' Same steps as the first handler, but it uses ListView2, dsRpt2, sixteen columns and a
        ' name-list report.
        Dim Col1, Col2, Col3, Col4, Col5, Col6, Col7, Col8, Col9, Col10, Col11, Col12, Col13, Col14, Col15, Col16 As DataColumn
        Dim dtb As New DataTable

        Dim Drow As DataRow
        Dim ii As Integer
        'สร้างคอลัมล์ ให้ตรงกับที่เรียก
        dtb.Clear()
        Col1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        Col2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        Col3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        Col4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        Col5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        Col6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        Col7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        Col8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        Col9 = New DataColumn("FIELD9", Type.GetType("System.String"))

        Col10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        Col11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        Col12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        Col13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        Col14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        Col15 = New DataColumn("FIELD15", Type.GetType("System.String"))
        Col16 = New DataColumn("FIELD16", Type.GetType("System.String"))

        dtb.Columns.Add(Col1)
        dtb.Columns.Add(Col2)
        dtb.Columns.Add(Col3)
        dtb.Columns.Add(Col4)
        dtb.Columns.Add(Col5)
        dtb.Columns.Add(Col6)
        dtb.Columns.Add(Col7)
        dtb.Columns.Add(Col8)
        dtb.Columns.Add(Col9)

        dtb.Columns.Add(Col10)
        dtb.Columns.Add(Col11)
        dtb.Columns.Add(Col12)
        dtb.Columns.Add(Col13)

        dtb.Columns.Add(Col14)
        dtb.Columns.Add(Col15)
        dtb.Columns.Add(Col16)
        Dim i As Integer = 0
        For ii = i To ListView2.Items.Count - 1
            dsRpt2.Tables.Clear()
            Drow = dtb.NewRow
            Drow.Item("FIELD1") = "รายชื่อการคัดกรองพัฒนาการเด็กอายุ 9, 18, 30, 42 และ 60 เดือน " & vbNewLine & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
            Drow("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy")
            ' This mapping skips SubItems(0) and SubItems(7). FIELD3 to FIELD8 take subitems 1 to
            ' 6, and FIELD9 to FIELD16 take subitems 8 to 15. For example, SubItems(8) lands in
            ' FIELD9, so each item needs at least sixteen subitems.
            Drow("FIELD3") = ListView2.Items(ii).SubItems(1).Text
            Drow("FIELD4") = ListView2.Items(ii).SubItems(2).Text
            Drow("FIELD5") = ListView2.Items(ii).SubItems(3).Text
            Drow("FIELD6") = ListView2.Items(ii).SubItems(4).Text
            Drow("FIELD7") = ListView2.Items(ii).SubItems(5).Text
            Drow("FIELD8") = ListView2.Items(ii).SubItems(6).Text
            Drow("FIELD9") = ListView2.Items(ii).SubItems(8).Text
            Drow("FIELD10") = ListView2.Items(ii).SubItems(9).Text
            Drow("FIELD11") = ListView2.Items(ii).SubItems(10).Text
            Drow("FIELD12") = ListView2.Items(ii).SubItems(11).Text
            Drow("FIELD13") = ListView2.Items(ii).SubItems(12).Text
            Drow("FIELD14") = ListView2.Items(ii).SubItems(13).Text
            Drow("FIELD15") = ListView2.Items(ii).SubItems(14).Text
            Drow("FIELD16") = ListView2.Items(ii).SubItems(15).Text


            dtb.Rows.Add(Drow)
        Next
        dsRpt2.Tables.Add(dtb)

        Dim ff As New frmReportView()
        Dim reportDate = New ReportParameter("RateId")

        ' This report uses the same data source name as the first one, so both RDLC files declare
        ' their dataset as DataSet20F.
        ff.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptCHILDDEVELOP2NAME.rdlc"
        ff.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        ff.ReportViewer1.LocalReport.DataSources.Add(CType(CurrentReportDataSource, ReportDataSource))
        ' This is the same test-flag exit as the first handler, placed after binding and before
        ' the modal display.
        If ClsLicense.strForTest = "1" Then Exit Sub
        ff.ShowDialog()

    End Sub


End Class
