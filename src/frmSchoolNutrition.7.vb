' Opens RDLC reports in a modal frmReportView and fills a room list for the chosen school and
' class. Each print handler picks a report file from the Reports folder beside the executable and
' attaches the first table of dsRpt2 or dsRpt under the name DataSet20F. All three handlers reuse
' CurrentReportDataSource, overwriting its Name and value on each click.
Imports System.Data
Partial Public Class frmSchoolNutrition
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Because this is typed as Object, the Name and value assignments below are late-bound and
    ''' resolved only at run time.
    ''' </summary>
    Private CurrentReportDataSource As Object

    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim fr As New frmReportView
        Dim param As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        With fr
            ' If no option button is checked, ReportPath keeps whatever value the viewer already
            ' had.
            If optType1.Checked Then
                .ReportViewer1.LocalReport.ReportPath = Application.StartupPath + "\Reports\rptNLEVEL1.rdlc"
            ElseIf optType2.Checked Then
                .ReportViewer1.LocalReport.ReportPath = Application.StartupPath + "\Reports\rptNLEVEL1_2.rdlc"
            ElseIf optType3.Checked Then
                .ReportViewer1.LocalReport.ReportPath = Application.StartupPath + "\Reports\rptNLEVEL3.rdlc"
            End If

            ' Clearing first leaves DataSet20F as the viewer's only data source.
            .ReportViewer1.LocalReport.DataSources.Clear()
            CurrentReportDataSource.Name = "DataSet20F"
            CurrentReportDataSource.value = dsRpt2.Tables(0)
            .ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

            ' When strForTest is "1", the viewer is built and bound but never shown.
            If ClsLicense.strForTest = "1" Then
            Else
                .ShowDialog()
            End If
        End With
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport3.Click
        Dim fr As New frmReportView
        Dim param As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        With fr
            ' The flow matches cmdPrintReport1_Click, but this handler picks the A variant of each
            ' report file.
            If optType1.Checked Then
                .ReportViewer1.LocalReport.ReportPath = Application.StartupPath + "\Reports\rptNLEVEL1A.rdlc"
            ElseIf optType2.Checked Then
                .ReportViewer1.LocalReport.ReportPath = Application.StartupPath + "\Reports\rptNLEVEL1_2A.rdlc"
            ElseIf optType3.Checked Then
                .ReportViewer1.LocalReport.ReportPath = Application.StartupPath + "\Reports\rptNLEVEL3A.rdlc"
            End If

            .ReportViewer1.LocalReport.DataSources.Clear()
            CurrentReportDataSource.Name = "DataSet20F"
            CurrentReportDataSource.value = dsRpt2.Tables(0)
            .ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

            If ClsLicense.strForTest = "1" Then
            Else
                .ShowDialog()
            End If
        End With
    End Sub

    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim fr As New frmReportView
        Dim param As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        With fr
            .ReportViewer1.LocalReport.ReportPath = Application.StartupPath + "\Reports\rptNLevelName2.rdlc"
            .ReportViewer1.LocalReport.DataSources.Clear()
            CurrentReportDataSource.Name = "DataSet20F"
            ' This handler binds dsRpt, while the other two bind dsRpt2.
            CurrentReportDataSource.value = dsRpt.Tables(0)
            .ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

            If ClsLicense.strForTest = "1" Then
            Else
                .ShowDialog()
            End If
        End With
    End Sub

    Private Sub cboClass_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboClass.SelectionChangeCommitted
        ' The school value must equal SCHOOL_TYPE and HID concatenated. CLASS_ROOM+0 sorts rooms
        ' by number, so 1, 2, 10 come out in that order rather than 1, 10, 2.
        Dim dt As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CLASS_ROOM", "n_school_class ", "WHERE CONCAT(SCHOOL_TYPE,HID) = '" & SqlText(cboSchool.SelectedValue) & "'  AND CLASS = '" & SqlText(cboClass.SelectedValue) & "' AND STATUS_AF = '1' GROUP BY CLASS_ROOM ORDER BY CLASS_ROOM+0")
        ' When no rows come back, ComboBox1 keeps its previous list and selection.
        If dt.Tables(0).Rows.Count > 0 Then
            With ComboBox1
                .DataSource = dt.Tables(0)
                .DisplayMember = "CLASS_ROOM"
                .ValueMember = "CLASS_ROOM"
                .SelectedIndex = 0
            End With
        End If
    End Sub

    Private Function SqlText(ByVal value As Object) As String
        ' Backslashes and single quotes are doubled so the text fits inside a quoted SQL literal:
        ' O'Neil becomes O''Neil. A Nothing value becomes an empty string.
        Return Convert.ToString(value).Replace("\", "\\").Replace("'", "''")
    End Function
End Class
