' Fills a nine-row report table from the values shown on this screening-summary form, and opens
' those rows in a local report viewer. Print2 builds a table of thirteen string columns and adds
' it to the shared dsRpt, after clearing dsRpt's existing tables. Each button handler first calls
' a fill routine (Print1 or Print2) and then binds dsRpt.Tables(0) to rptNCD1.rdlc through the
' shared CurrentReportDataSource, so the fill must run before binding. The viewer dialog opens
' only when ClsLicense.strForTest is not "1".
Imports Microsoft.Reporting.WinForms

Partial Public Class frmNCDSCREENdate
    Inherits System.Windows.Forms.Form

    Private Sub Print2()

        Dim strStm() As String = Nothing
        ' All thirteen columns are strings, so the counts and percentages are copied as the text
        ' boxes show them, with no parsing or number formatting.
        Dim col1, col2, col3, col4, col5, col6, col7, col8, col9, col10, col11, col12, col13 As DataColumn
        Dim row As DataRow
        Dim dt1 As New DataTable
        dt1.Clear()

        col1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        col2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        col3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        col4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        col5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        col6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        col7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        col8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        col9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        col10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        col11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        col12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        col13 = New DataColumn("FIELD13", Type.GetType("System.String"))

        ' Only FIELD1 to FIELD9 get values below; FIELD10 to FIELD13 stay DBNull in every row but
        ' still exist, because the report binds to the same column layout.
        dt1.Columns.Add(col1)
        dt1.Columns.Add(col2)
        dt1.Columns.Add(col3)
        dt1.Columns.Add(col4)
        dt1.Columns.Add(col5)
        dt1.Columns.Add(col6)
        dt1.Columns.Add(col7)
        dt1.Columns.Add(col8)
        dt1.Columns.Add(col9)
        dt1.Columns.Add(col10)
        dt1.Columns.Add(col11)
        dt1.Columns.Add(col12)
        dt1.Columns.Add(col13)
        Dim rowData As String = ""
        Dim icount As String = ""
        Dim I As Integer
        Try

            For I = 0 To 8
                ' Runs on every pass, so dsRpt is empty when dt1 is added after the loop, and dt1
                ' becomes Tables(0). If an exception stops the loop, dsRpt keeps no table from
                ' this call.
                dsRpt.Tables.Clear()
                row = dt1.NewRow
                ' FIELD1 and FIELD2 repeat the same header text on all nine rows. The abbreviated
                ' unit prefix in vHname is expanded to its full wording before display.
                row.Item("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                ' The period text comes from Label28 and Label26, so those labels must already
                ' hold the start and end dates when printing.
                row.Item("FIELD2") = "ข้อมูลตั้งแต่วันที่ " & Label28.Text & " ถึงวันที่ " & Label26.Text

                If I = 0 Then
                    row.Item("FIELD3") = "จำนวนประชากรที่คัดกรองเบาหวาน"
                    row.Item("FIELD4") = txtDMmale.Text
                    ' Total rows leave the percentage fields FIELD5, FIELD7 and FIELD9 empty. For
                    ' example, at I = 3 only FIELD3, FIELD4 (txtHTmale), FIELD6 and FIELD8 get
                    ' values.
                    row.Item("FIELD5") = ""
                    row.Item("FIELD6") = txtDMfemale.Text
                    row.Item("FIELD7") = ""
                    row.Item("FIELD8") = txtDMall.Text
                    row.Item("FIELD9") = ""
                ElseIf I = 1 Then
                    row.Item("FIELD3") = "ปกติ"
                    row.Item("FIELD4") = txtDMmale1.Text
                    ' FIELD4/5 pair male count and percent, FIELD6/7 female, and FIELD8/9 all.
                    ' Rows 1, 2, 4, 5, 7 and 8 follow this order.
                    row.Item("FIELD5") = txtDM1P1.Text
                    row.Item("FIELD6") = txtDMfemale1.Text
                    row.Item("FIELD7") = txtDM1P2.Text
                    row.Item("FIELD8") = txtDMall1.Text
                    row.Item("FIELD9") = txtDM1P3.Text

                ElseIf I = 2 Then
                    row.Item("FIELD3") = "กลุ่มเสี่ยง"
                    row.Item("FIELD4") = txtDMmale2.Text
                    row.Item("FIELD5") = txtDM2P1.Text
                    row.Item("FIELD6") = txtDMfemale2.Text
                    row.Item("FIELD7") = txtDM2P2.Text
                    row.Item("FIELD8") = txtDMall2.Text
                    row.Item("FIELD9") = txtDM2P3.Text

                ElseIf I = 3 Then
                    row.Item("FIELD3") = "จำนวนประชากรที่คัดกรองความดัน"
                    row.Item("FIELD4") = txtHTmale.Text
                    row.Item("FIELD5") = ""
                    row.Item("FIELD6") = txtHTfemale.Text
                    row.Item("FIELD7") = ""
                    row.Item("FIELD8") = txtHTall.Text
                    row.Item("FIELD9") = ""
                ElseIf I = 4 Then
                    row.Item("FIELD3") = "ปกติ"
                    row.Item("FIELD4") = txtHTmale1.Text
                    row.Item("FIELD5") = txtHT1P1.Text
                    row.Item("FIELD6") = txtHTfemale1.Text
                    row.Item("FIELD7") = txtHT1P2.Text
                    row.Item("FIELD8") = txtHTall1.Text
                    row.Item("FIELD9") = txtHT1P3.Text
                ElseIf I = 5 Then
                    row.Item("FIELD3") = "กลุ่มเสี่ยง"
                    row.Item("FIELD4") = txtHTmale2.Text
                    row.Item("FIELD5") = txtHT2P1.Text
                    row.Item("FIELD6") = txtHTfemale2.Text
                    row.Item("FIELD7") = txtHT2P2.Text
                    row.Item("FIELD8") = txtHTall2.Text
                    row.Item("FIELD9") = txtHT2P3.Text
                ElseIf I = 6 Then
                    row.Item("FIELD3") = "จำนวนประชากรที่ได้รับการวัดรอบเอว"
                    row.Item("FIELD4") = txtWAISTmale2.Text
                    row.Item("FIELD5") = ""
                    row.Item("FIELD6") = txtWAISTfemale2.Text
                    row.Item("FIELD7") = ""
                    row.Item("FIELD8") = txtWAISTall2.Text
                    row.Item("FIELD9") = ""
                ElseIf I = 7 Then
                    row.Item("FIELD3") = "ปร่ะชากรที่มีรอบเอวเกินเกณฑ์"
                    row.Item("FIELD4") = txtWAISTmale1.Text
                    row.Item("FIELD5") = txtWAISTmaleP1.Text
                    row.Item("FIELD6") = txtWAISTfemale1.Text
                    row.Item("FIELD7") = txtWAISTfemaleP1.Text
                    row.Item("FIELD8") = txtWAISTall1.Text
                    row.Item("FIELD9") = txtWAISTallP1.Text
                ElseIf I = 8 Then
                    row.Item("FIELD3") = "ดัชนีมวลกาย (BMI) มากกว่า 23"
                    row.Item("FIELD4") = txtBMImale.Text
                    row.Item("FIELD5") = txtBMImaleP1.Text
                    row.Item("FIELD6") = txtBMIfemale.Text
                    row.Item("FIELD7") = txtBMIfemaleP1.Text
                    row.Item("FIELD8") = txtBMIall.Text
                    row.Item("FIELD9") = txtBMIallP1.Text

                End If


                dt1.Rows.Add(row)
            Next

            dsRpt.Tables.Add(dt1)


        Catch ex As Exception
            ' Errors are only shown in a message box. The caller still goes on to read
            ' dsRpt.Tables(0).
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim reportForm As New frmReportView

        ' Print1 must leave a table at dsRpt.Tables(0) for the binding below.
        Call Print1() 'สรุปรายงาน

        'set Param to Report
        Dim paramRateID As New ReportParameter("RateId")

        'create a new report
        reportForm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNCD1.rdlc"
        ' Clearing first leaves exactly one data source on the report, so repeated clicks do not
        ' stack sources.
        reportForm.ReportViewer1.LocalReport.DataSources.Clear()
        ' The data source name has to match the dataset name defined in rptNCD1.rdlc, or the
        ' report cannot find its data.
        CurrentReportDataSource.Name = "DataSet20F"
        ' CurrentReportDataSource is shared state, so each click overwrites the table it pointed
        ' to before.
        CurrentReportDataSource.value = dsRpt.Tables(0)
        reportForm.ReportViewer1.LocalReport.DataSources.Add(CType(CurrentReportDataSource, ReportDataSource))


        ' When strForTest is "1", the report is fully set up but the dialog is never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            reportForm.ShowDialog()
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim reportForm As New frmReportView

        ' Print2 fills dsRpt with the nine summary rows, which feed the same report file and
        ' dataset name as cmdPrintReport1.
        Call Print2() 'สรุปรายงาน

        'set Param to Report
        Dim paramRateID As New ReportParameter("RateId")


        'create a new report
        reportForm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNCD1.rdlc"
        reportForm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        ' Binds the table Print2 just added. Its FIELD1 to FIELD13 columns must match what
        ' rptNCD1.rdlc expects.
        CurrentReportDataSource.value = dsRpt.Tables(0)
        reportForm.ReportViewer1.LocalReport.DataSources.Add(CType(CurrentReportDataSource, ReportDataSource))


        ' Same test gate as the other handler: with strForTest equal to "1", nothing is displayed.
        If ClsLicense.strForTest = "1" Then
        Else
            reportForm.ShowDialog()
        End If

    End Sub
End Class
