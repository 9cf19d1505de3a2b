' Declares a Windows Forms window for patient intake: text boxes and masked boxes for patient
' identity and visit details, a ListView, option buttons, action buttons and a timer. The
' constructor builds every control through InitializeComponent before any other code can touch
' them. Dispose releases the designer component container and then the base form. Private fields
' hold form-wide state that any method of the class can read or overwrite, including a card-reader
' object, report objects and page-printing state.
Imports Microsoft.Win32
Imports System.IO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmQueueService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run first, because the WithEvents control fields stay Nothing until
    ''' it creates and wires them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the container throws, so the
        ' form's own handle is still released.
        Try
            ' When disposing is False the call comes from the finalizer, where managed objects
            ' such as the container must not be touched. The container can also be Nothing if no
            ' designer components were added.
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
    ''' Declaring each control WithEvents lets Handles clauses attach to it; assigning a new control
    ''' to the field moves those handlers to the new one.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdSearchAppoint As System.Windows.Forms.Button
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
    ''' A MaskedTextBox checks typed characters against its Mask property, so the text read back can
    ''' include literal mask characters as well as digits.
    ''' </summary>
    Friend WithEvents txtCID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTYPEIN As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboTYPEIN As System.Windows.Forms.ComboBox
    Friend WithEvents cmdSearchHome As System.Windows.Forms.Button
    Friend WithEvents chkACCIDENT As System.Windows.Forms.CheckBox
    Friend WithEvents optSeeAll As System.Windows.Forms.RadioButton
    Friend WithEvents optSeeWait As System.Windows.Forms.RadioButton
    Friend WithEvents optService As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtDATE_SERV As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmdDDISCHARGE As System.Windows.Forms.Button
    Friend WithEvents chkREFERIN As System.Windows.Forms.CheckBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can update controls
    ''' directly without Invoke.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents txtCHIEFCOMP As System.Windows.Forms.TextBox
    Friend WithEvents txtBTEMP As System.Windows.Forms.TextBox
    Friend WithEvents txtHEADCIRCUM As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdPrintMoney As System.Windows.Forms.Button
    Friend WithEvents STATUS_NHSO As System.Windows.Forms.Label
    Friend WithEvents cmdHealthStatus As System.Windows.Forms.Button
    Friend WithEvents cmdPersonill As System.Windows.Forms.Button

    ''' <summary>
    ''' Class-level Dim fields are Private to this form instance and keep their values between event
    ''' handlers until reassigned.
    ''' </summary>
    Dim tmpCID As String = ""
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False

    ''' <summary>
    ''' These patient fields start as empty strings rather than Nothing, so string members such as
    ''' Length or Trim can be called before any assignment.
    ''' </summary>
    Dim tmpSex As String = ""
    Dim tmpAge As String = ""
    Dim tmpFName As String = ""
    Dim tmpLNmae As String = ""
    Dim tmpTitle As String = ""
    Dim tmpBDATE As String = ""
    Dim tmpSEQ As String = ""
    Dim tmpDOB As String = ""
    Dim tmpINSTYPE As String = ""
    ''' <summary>
    ''' Two insurance-type fields are kept side by side, so a current value and an earlier one can
    ''' be held at the same time.
    ''' </summary>
    Dim tmpINSTYPE_OLD As String = ""
    Dim tmpINSID As String = ""
    Dim tmpMAIN As String = ""

    Dim tmpTypeArea As String = ""

    ''' <summary>
    ''' reader and Status have no initializer and stay Nothing until assigned.
    ''' </summary>
    Dim reader As String
    ''' <summary>
    ''' The field initializer runs whenever a form instance is built, so a failure creating the card
    ''' object makes constructing the form fail. Typed As Object, its calls are late-bound and
    ''' resolved only at run time.
    ''' </summary>
    Dim ICardR As Object = New GemCard.CardNative()
    Dim Status As String
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource

    ''' <summary>
    ''' Both DataSets are created empty along with the form and keep their tables for the form's
    ''' lifetime unless cleared.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Holds a list of streams plus an integer index, both left unset here: the list is Nothing and
    ''' the index is zero.
    ''' </summary>
    Private m_streams As IList(Of System.IO.Stream)
    Private m_currentPageIndex As Integer


End Class
