' Declares a Windows Forms window that frees its component container before the base form on
' disposal, and holds flags, text values, two datasets and a report data source.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDental
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are freed only on an explicit dispose, and the Nothing check covers a
            ' form that never created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is still disposed even if freeing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtDENTTYPE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboGUM2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmdPrintReport2 As System.Windows.Forms.Button

    Dim chkData As Boolean = False
    Dim tmpUPDATE As Boolean = False
    Dim tmpDATESERV As String = ""
    Dim tmpRowID As String = ""
    Dim tmpErrorDesc2 As String = ""
    Dim tmpPID As String = ""
    Dim dsRpt, dsRpt2 As New DataSet
    ''' <summary>
    ''' Typed as Object but starts as an empty ReportDataSource.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
