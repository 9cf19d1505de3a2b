' Partial form class that declares some of the form's controls, its working state fields and its
' lifetime plumbing. The constructor builds the controls, and Dispose releases the designer's
' component container before handing off to the base form.
Imports System.Data.OleDb
Imports System.Data
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmANCdetail
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtHF2 As System.Windows.Forms.TextBox
    Friend WithEvents Numson As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents optPregtype2 As System.Windows.Forms.RadioButton
    Friend WithEvents optPregtype1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmdPrintReport2 As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label

    ''' <summary>
    ''' These fields have no As clause, so they are typed Object and start out holding a boxed
    ''' False.
    ''' </summary>
    Dim tmpUpdate = False
    Dim tmpChkLabor = False
    Dim tmpROWID As String = ""
    Dim tmpROWID_ANC As String = ""
    Dim tmpCID As String = ""
    ''' <summary>
    ''' ds starts as Nothing until assigned, whereas dsRpt is created empty along with the form.
    ''' </summary>
    Dim ds As DataSet
    Dim dsRpt As New DataSet
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()

    ''' <summary>
    ''' InitializeComponent must run first so the WithEvents controls exist before any handler
    ''' touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is disposed even if releasing the components
        ' throws.
        Try
            ' components is released only on an explicit dispose, and only if the designer created
            ' it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
