' Opens a modal report viewer for one of several local RDLC layouts and binds the first table of a
' held dataset to it under the data source name DataSet20F. Each button handler builds a new
' frmReportView, sets the report path under the application's startup folder, replaces the
' viewer's data sources with the shared CurrentReportDataSource, and then shows the dialog unless
' ClsLicense.strForTest is "1".
Imports Microsoft.Reporting.WinForms
Partial Public Class frmRptNLEVEL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The name report in cmdPrintReport2_Click binds this dataset's first table, so it needs at
    ''' least one table by the time that button is clicked.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' This field has no declared type, so it is Object, and its Name and value members are
    ''' resolved at run time.
    ''' </summary>
    Dim CurrentReportDataSource

    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim frmView As New frmReportView
        Dim rptParam As New ReportParameter("RateId")

        ' If none of the three options is checked, the report path is left unset.
        If optType1.Checked = True Then
            frmView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNLEVEL1.rdlc"
        ElseIf optType2.Checked = True Then
            frmView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNLEVEL1_2.rdlc"
        ElseIf optType3.Checked = True Then
            frmView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNLEVEL3.rdlc"
        End If
        ' Clearing first leaves DataSet20F as the only bound source, and that name has to match
        ' the dataset name inside the RDLC layout.
        frmView.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        frmView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When strForTest is "1", the viewer is fully configured but never displayed.
        If ClsLicense.strForTest = "1" Then

        Else
            frmView.ShowDialog()
        End If
    End Sub

    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim frmView As New frmReportView
        Dim rptParam As New ReportParameter("RateId")

        frmView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNLevelName.rdlc"
        frmView.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frmView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then

        Else
            frmView.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' This handler is wired to cmdPrintReport3 and loads the "A" variants of the same three
    ''' layouts.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport3.Click
        Dim frmView As New frmReportView
        Dim rptParam As New ReportParameter("RateId")

        If optType1.Checked = True Then
            frmView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNLEVEL1A.rdlc"
        ElseIf optType2.Checked = True Then
            frmView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNLEVEL1_2A.rdlc"
        ElseIf optType3.Checked = True Then
            frmView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNLEVEL3A.rdlc"
        End If
        frmView.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        frmView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then

        Else
            frmView.ShowDialog()
        End If
    End Sub
End Class
