' Holds the declaration side of a Windows Forms form class: two DataSets and a report data source
' created when the form is constructed, two text fields that start empty, the designer component
' container, and the control fields. The constructor must call InitializeComponent before anything
' uses the controls, and Dispose releases the component container before handing cleanup to the
' base Form.
Imports System.Data
Imports System.Data.OleDb
Imports MySql.Data
Imports MySql.Data.MySqlClient

Imports Microsoft.Reporting.WinForms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPingPong
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both DataSets are created as field initializers, so they exist before the constructor body
    ''' runs and are never Nothing unless reassigned.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Both strings start as "" rather than Nothing, so they can be compared or concatenated
    ''' without a null check.
    ''' </summary>
    Dim tmpVillage As String = ""
    Dim tmpTambon As String = ""
    ''' <summary>
    ''' Declared without an As clause, so this field is typed Object and any member call on it is
    ''' late-bound, which only compiles with Option Strict Off.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource

    ''' <summary>
    ''' InitializeComponent creates and wires the controls declared below; touching them before this
    ''' call finds them set to Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Form is disposed even if disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from finalization, so managed objects like
            ' the container are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods in this class subscribe to each control's events with a Handles
    ''' clause.
    ''' </summary>
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdProcess As System.Windows.Forms.Button
    Friend WithEvents cmdConfig As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents optSex As System.Windows.Forms.RadioButton
    Friend WithEvents optAll As System.Windows.Forms.RadioButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents cmdPrintReport1 As System.Windows.Forms.Button
    Friend WithEvents cmdPrintReport2 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents optTYPEALL As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkType1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkType2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkType3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkType4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkType5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkType6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkType7 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents optHT As System.Windows.Forms.RadioButton
    Friend WithEvents optDM As System.Windows.Forms.RadioButton
    Friend WithEvents optNCDall As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optDMHT As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents cmdGIS As System.Windows.Forms.Button
    Friend WithEvents chkVill As System.Windows.Forms.CheckBox
    Friend WithEvents cboVillage As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
End Class
