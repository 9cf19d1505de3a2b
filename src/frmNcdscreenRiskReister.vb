' Declares the controls and form-level state of a Windows Forms data-entry screen for one person.
' The controls cover identity and contact fields, body measurements, two pairs of systolic and
' diastolic readings, a blood-sugar test, smoking and alcohol choices, risk checkboxes, a
' provider, a discharge status with date, and save and search buttons. The Dispose override
' releases the component container before handing off to the base form. Every form-level field
' below the control list starts empty, False or newly created, so code reading them must set them
' first. The constructor creates the controls through InitializeComponent, which must run before
' any control field is used.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Imports System.Drawing.Image
Imports System.Drawing.Imaging
Imports ThaiIDCard
Imports JHCISN.Zip

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmNcdscreenRiskReister
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes the base form's Dispose run even if disposing the container
        ' throws, so the form's window handle and child controls are still released.
        Try
            ' Components are released only on an explicit Dispose call, when disposing is True.
            ' During finalization, other managed objects may already be collected. The Nothing
            ' check covers a form that never created a component container.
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
    ''' WithEvents lets handler methods attach to these controls with Handles clauses. Friend gives
    ''' other code in the same assembly direct access to each control.
    ''' </summary>
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTELEPHONE As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents txtAGE As System.Windows.Forms.TextBox
    Friend WithEvents txtBIRTH As System.Windows.Forms.TextBox
    Friend WithEvents txtSex As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtPID As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtHN As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtLName As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' Because txtCID is a MaskedTextBox, its Text may include the mask's literal characters,
    ''' depending on its TextMaskFormat setting. Code reading the ID should allow for that.
    ''' </summary>
    Friend WithEvents txtCID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtBMI As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtWAIST_CM As System.Windows.Forms.TextBox
    Friend WithEvents txtHEIGHT As System.Windows.Forms.TextBox
    Friend WithEvents txtWEIGHT As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtDATE_SERV As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cboBSTEST As System.Windows.Forms.ComboBox
    Friend WithEvents txtBSTEST As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtDBP_2 As System.Windows.Forms.TextBox
    Friend WithEvents txtSBP_2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtDBP_1 As System.Windows.Forms.TextBox
    Friend WithEvents txtSBP_1 As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtPROVIDER As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cboPROVIDER As System.Windows.Forms.ComboBox
    Friend WithEvents txtBSLEVEL As System.Windows.Forms.TextBox
    Friend WithEvents cboDischarge As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDDISCHARGE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtRisk As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents lblDISCHARGE As System.Windows.Forms.Label
    Friend WithEvents txtALCOHOL As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Radio buttons that share one parent container are mutually exclusive. Which panel each
    ''' option sits in therefore decides which smoking or alcohol choices can be checked together.
    ''' </summary>
    Friend WithEvents optALCOHOL4 As System.Windows.Forms.RadioButton
    Friend WithEvents optALCOHOL3 As System.Windows.Forms.RadioButton
    Friend WithEvents optALCOHOL2 As System.Windows.Forms.RadioButton
    Friend WithEvents optALCOHOL1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtSMOKE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents optSMOKE4 As System.Windows.Forms.RadioButton
    Friend WithEvents optSMOKE3 As System.Windows.Forms.RadioButton
    Friend WithEvents optSMOKE2 As System.Windows.Forms.RadioButton
    Friend WithEvents optSMOKE1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label30 As System.Windows.Forms.Label
    ''' <summary>
    ''' Check boxes act independently of each other, so any combination of these risk flags can be
    ''' checked at the same time.
    ''' </summary>
    Friend WithEvents chkFamily As System.Windows.Forms.CheckBox
    Friend WithEvents chkBMI As System.Windows.Forms.CheckBox
    Friend WithEvents chkDM As System.Windows.Forms.CheckBox
    Friend WithEvents chkHT As System.Windows.Forms.CheckBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents cmdSearchNCDSCREEN As System.Windows.Forms.Button
    Friend WithEvents chkBEHAV As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Form-level fields keep their values between event handlers for the lifetime of this form
    ''' instance. Each form instance gets its own copies.
    ''' </summary>
    Dim tmpCID As String = ""
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    ''' <summary>
    ''' All four strings are declared on one line, and each starts as an empty string.
    ''' </summary>
    Dim tmpSex As String = "", tmpAge As String = "", tmpAgeM As String = "", tmpAgeD As String = ""
    Dim chkData As Boolean = False
    ''' <summary>
    ''' Both DataSets are created with the form and live as long as it does. If they are reused,
    ''' tables filled earlier stay in place until they are cleared or replaced.
    ''' </summary>
    Dim dsRpt As New DataSet, dsRpt2 As New DataSet
    Dim tmpUpdate As Boolean = False
    ''' <summary>
    ''' The field is declared As Object, so member calls on it are late-bound and checked only at
    ''' run time, even though it starts as a new ReportDataSource. Late binding compiles only with
    ''' Option Strict Off.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource

    ''' <summary>
    ''' InitializeComponent runs first so that every control field above exists and is placed before
    ''' any later constructor or Load code touches it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
