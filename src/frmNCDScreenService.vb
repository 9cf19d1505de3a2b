' Partial form class holding report state (a ReportDataSource and a DataSet) plus two flags and a
' score counter, and disposing its designer components.
Imports Microsoft.Reporting.WinForms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmNCDScreenService
    Inherits System.Windows.Forms.Form

    Dim chkData As Boolean = False
    Dim tmpUPDATE As Boolean = False
    ''' <summary>
    ''' Typed as Object, so ReportDataSource members need a cast or late binding.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource()
    Dim dsRpt As DataSet = New DataSet
    Dim tmpScore As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally so the base form is disposed even if component disposal throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

End Class
