' Declares one part of a Windows Form class: its designer-managed controls, the private fields
' that hold the form's working state, a constructor that builds the controls, and a Dispose
' override that frees the component container before base cleanup runs.
Imports System.Drawing.Text
Imports Microsoft.Reporting.WinForms
Imports System.IO.File

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSurveilance
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers declared with Handles attach to these controls, and assigning a
    ''' different control to a field moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents optPTSTATUS3 As System.Windows.Forms.RadioButton
    Friend WithEvents txtPROVIDER As System.Windows.Forms.TextBox
    Friend WithEvents cboPROVIDER As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblDATE_SAVE As System.Windows.Forms.Label
    Friend WithEvents cmdMap As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtLONGITUDE As System.Windows.Forms.TextBox
    Friend WithEvents txtLATITUDE As System.Windows.Forms.TextBox
    Friend WithEvents cmdPrintDrug As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblE0 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblE1 As System.Windows.Forms.Label
    Friend WithEvents lblUpdate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lblDateServ As System.Windows.Forms.MaskedTextBox
    Friend WithEvents chkAddeess1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAddeess2 As System.Windows.Forms.CheckBox
    Friend WithEvents cmd506 As System.Windows.Forms.Button
    Friend WithEvents cboRace1 As System.Windows.Forms.ComboBox
    Friend WithEvents txtRace1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cboSchool As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cboClass As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lblSchool As System.Windows.Forms.Label
    Friend WithEvents lblClass As System.Windows.Forms.Label
    Friend WithEvents chkStudent As System.Windows.Forms.CheckBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents cmdDrugDel As System.Windows.Forms.Button
    Friend WithEvents cmdDrugAdd As System.Windows.Forms.Button

    Private icdTHAI As String = "0"
    Private icdTHAI2 As String = "0"
    Private chkData As Boolean = False
    Private tmpUpdate As Boolean = False
    Private tmpROWID As String = ""
    ''' <summary>
    ''' Declared as Object though it holds a ReportDataSource, so ReportDataSource members are
    ''' reachable only through a cast or late binding.
    ''' </summary>
    Private CurrentReportDataSource As Object = New ReportDataSource
    ''' <summary>
    ''' One DataSet is created with each form instance and lasts as long as that form.
    ''' </summary>
    Private dsRpt As New DataSet
    Private chkNationResult As Boolean = False
    Private tmpSEQ As String = ""

    ''' <summary>
    ''' Every WithEvents control field stays Nothing until InitializeComponent has run, so no
    ''' control may be touched before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even when disposing the component container throws.
        Try
            ' When disposing is False, managed objects are left alone, and the Nothing check
            ' avoids a null reference when no container was assigned.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
