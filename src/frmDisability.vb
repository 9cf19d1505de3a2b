' Declares a Windows Forms form as a partial class. Its child controls are WithEvents fields, so
' handler methods can attach to them through Handles clauses. The control fields have no
' initializer, so each stays Nothing until something assigns it; this is why the constructor calls
' InitializeComponent first. Alongside the controls, the form keeps string and Boolean state
' fields, which start as empty strings, False or "0", plus a DataSet and a report data source.
' Disposal frees the components container only on an explicit dispose, then always passes to the
' base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Public Class frmDisability
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Class-level Dim fields are Private, so each open instance of this form holds its own copies,
    ''' and nothing outside the class can read or set them directly.
    ''' </summary>
    Dim tmpCID As String = "", tmpPID As String = ""
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False

    Dim tmpSex As String = ""
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    Dim chkData As Boolean = False

    Dim tmpSEQ As String = "", tmpDATESERV As String = "", tmpROWID As String = ""
    Dim tmpErrorDesc2 As String = ""
    Dim tmpHocde As String = ""

    Dim tmpUpdate As Boolean = False
    ''' <summary>
    ''' These two are strings that start as the text "0", not numbers, so any arithmetic or numeric
    ''' comparison on them needs a conversion first.
    ''' </summary>
    Dim icdTHAI As String = "0"
    Dim icdTHAI2 As String = "0"

    Private tmpDiagCode As String = ""
    Dim tmpShowData As Boolean = False

    ''' <summary>
    ''' The DataSet is created with each form instance, so it exists before any code in the form
    ''' runs and needs no null check before first use.
    ''' </summary>
    Private dsRpt As New DataSet
    ''' <summary>
    ''' The field is typed As Object even though it holds a ReportDataSource. Calls on its members
    ''' are therefore late-bound: they compile only with Option Strict Off, or after a cast to
    ''' ReportDataSource, and mistakes surface at run time instead of compile time.
    ''' </summary>
    Private CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource

    ''' <summary>
    ''' InitializeComponent must run before any control field is used, because until then every
    ''' WithEvents control field is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even when disposing the components container
        ' throws, so the form's own handle and resources are still released.
        Try
            ' When disposing is False, the call comes from finalization, and other managed objects
            ' must not be touched. The AndAlso also skips the case where no container was ever
            ' created.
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
    ''' WithEvents means that assigning a new control to one of these fields moves any Handles-bound
    ''' handlers from the old control to the new one.
    ''' </summary>
    Friend WithEvents cmdDataError As System.Windows.Forms.Button
    Friend WithEvents cmdSearhFromHome As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdDetail As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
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
    ''' txtCID is a MaskedTextBox, so depending on its TextMaskFormat setting, its Text can include
    ''' mask literals or prompt characters rather than only the typed digits.
    ''' </summary>
    Friend WithEvents txtCID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents picPdx As System.Windows.Forms.PictureBox
    Friend WithEvents txtDISABTYPE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboDISABTYPE As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDATE_DISAB As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmdDATE_DISAB As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDIAG_DESC As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtDIAGCODE As System.Windows.Forms.TextBox
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDATE_DETECT As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmdDATE_DETECT As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblErrorCode As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdProcess As System.Windows.Forms.Button
    Friend WithEvents cboVillage As System.Windows.Forms.ComboBox
    Friend WithEvents chkVill As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDATE_SERV As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDISABID As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents optDISABCAUSE3 As System.Windows.Forms.RadioButton
    Friend WithEvents optDISABCAUSE2 As System.Windows.Forms.RadioButton
    Friend WithEvents optDISABCAUSE1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents ListView5 As System.Windows.Forms.ListView
    Friend WithEvents txtDISABCAUSE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmdPrintReport2 As System.Windows.Forms.Button
    Friend WithEvents cmdProcSearch As System.Windows.Forms.Button
    Friend WithEvents lblCareGiver As System.Windows.Forms.Label
    Friend WithEvents txtCareGiver As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label

End Class
