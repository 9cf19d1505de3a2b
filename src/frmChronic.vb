' Defines the form's controls and its state, and cleans them up on close. The constructor builds
' the controls through InitializeComponent. The control fields, per-record working values and
' report datasets are shared by every method of the partial class. Dispose releases the designer's
' component container before handing off to the base form.
Imports Microsoft.Reporting.WinForms
Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmChronic
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers declared with Handles clauses attach to these fields, and assigning
    ''' a new control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents cboTYPEDISCH As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdDATE_SERV As System.Windows.Forms.Button
    Friend WithEvents txtDATE_SERV As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents ListView5 As System.Windows.Forms.ListView
    Friend WithEvents picPdx As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblErrorCode As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdChronicRegis As System.Windows.Forms.Button
    Friend WithEvents cmdSearchFromService As System.Windows.Forms.Button
    Friend WithEvents cmdCohrnicOther As System.Windows.Forms.Button
    Friend WithEvents cmdChronicDeath As System.Windows.Forms.Button
    Friend WithEvents cmdADL As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmdCvdRisk As System.Windows.Forms.Button
    Friend WithEvents cmdLabfu As System.Windows.Forms.Button
    Friend WithEvents cmdSpecailpp As System.Windows.Forms.Button
    Friend WithEvents cmdComservice As System.Windows.Forms.Button
    Friend WithEvents cmdDental As System.Windows.Forms.Button
    Friend WithEvents cmdDepression As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button

    ''' <summary>
    ''' Per-record working values start as empty strings or False, so a read before any assignment
    ''' never yields Nothing.
    ''' </summary>
    Dim tmpCID As String = ""
    Dim tmpPID As String = ""
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    Dim tmpSex As String = ""
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    Dim chkData As Boolean = False
    Dim tmpSEQ As String = ""
    Dim tmpDATESERV As String = ""
    Dim tmpROWID As String = ""
    Dim tmpErrorDesc2 As String = ""
    Dim tmpHocde As String = ""
    Dim tmpUpdate As Boolean = False
    ''' <summary>
    ''' Unlike the other text fields, these two start at "0" rather than empty.
    ''' </summary>
    Dim icdTHAI As String = "0"
    Dim icdTHAI2 As String = "0"
    Dim tmpDiagCode As String = ""
    Dim tmpShowData As Boolean = False
    ''' <summary>
    ''' Both datasets are created with the form and live as long as it does, but they are not in the
    ''' components container.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Typed as Object although it holds a ReportDataSource, so its members must be reached through
    ''' a cast or late binding.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource

    ''' <summary>
    ''' InitializeComponent must run first, so the controls exist before any other code touches
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally guarantees the base form is disposed even if releasing the components throws.
        Try
            ' A False disposing value skips the managed components, and components stays Nothing
            ' when the designer needed no container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
