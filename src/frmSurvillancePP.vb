' Part of a Windows Forms form class holding the controls it declares, such as masked date and
' coordinate boxes, date pickers, provider and diagnosis fields, list views and save, delete and
' drug buttons, plus form-level working fields. The constructor builds the controls through
' InitializeComponent, and Dispose frees the components container before handing off to the base
' Form. The working fields start as empty strings, "0" or False, so the form's code reads defined
' values before anything sets them.
Imports System.Data.SqlClient
Imports System.Globalization.CultureInfo
Imports System.Drawing.Font
Imports System.Drawing.Color
Imports System.Math
Imports System.Diagnostics.Process
Imports System.ComponentModel.Component
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports System.Net.Mail
Imports ZipForge2003

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSurvillancePP
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls' events, and assigning a new instance
    ''' to a field moves those handlers onto it.
    ''' </summary>
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDATE_DEATH As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmdDATE_DEATH As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtLONGITUDE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtLATITUDE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtHOUSE As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents chkHome As System.Windows.Forms.CheckBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtILLDATE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmdILLDATE As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents chkDateToday As System.Windows.Forms.CheckBox
    Friend WithEvents txtPROVIDER As System.Windows.Forms.TextBox
    Friend WithEvents cboPROVIDER As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents txtPDxDesc As System.Windows.Forms.TextBox
    Friend WithEvents picPdx As System.Windows.Forms.PictureBox
    Friend WithEvents txtPDX As System.Windows.Forms.TextBox
    Friend WithEvents ListView5 As System.Windows.Forms.ListView
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdDataError As System.Windows.Forms.Button
    Friend WithEvents lblErrorCode As System.Windows.Forms.Label
    Friend WithEvents chkAddeess2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAddeess1 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdDrugAdd As System.Windows.Forms.Button
    Friend WithEvents cmdDrugDel As System.Windows.Forms.Button

    ''' <summary>
    ''' These fields belong to each form instance, not to the class, so two open copies of the form
    ''' keep separate values.
    ''' </summary>
    Dim tmpCID As String = ""
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    Dim tmpSex As String = ""
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    Dim chkData As Boolean = False
    ''' <summary>
    ''' icdTHAI and icdTHAI2 start as the string "0" rather than empty, unlike the other string
    ''' fields.
    ''' </summary>
    Dim icdTHAI As String = "0"
    Dim icdTHAI2 As String = "0"
    Dim tmpUpdate As Boolean = False
    Dim tmpROWID As String = ""
    Dim tmpDiagcode As String = ""
    Dim tmpDATE_SERV As String = ""
    Dim tmpErrorDesc2 As String = ""

    ''' <summary>
    ''' Every control field above is Nothing until InitializeComponent runs, so any setup touching
    ''' them must follow this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if freeing the components container throws.
        Try
            ' disposing is False on the finalizer path, where managed objects must not be touched,
            ' and components stays Nothing when the designer added no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base call disposes the form itself and the controls it contains.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
