' Designer-side half of a Windows Forms dialog class. Its constructor builds the controls through
' InitializeComponent, and Dispose releases the components container before the base form. It also
' declares the control references and string and flag fields that the rest of the partial class
' works with.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCheckConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls exist only after InitializeComponent has run, so any code added to this constructor
    ''' must come after the call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the components
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose, not during finalization, and
            ' only when the container was created.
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
    ''' WithEvents lets Handles clauses in the partial class attach to these controls' events, and
    ''' assigning a new control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents cmdAddFieldDup As System.Windows.Forms.Button
    Friend WithEvents txtFieldDup As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cboFieldDup As System.Windows.Forms.ComboBox
    Friend WithEvents cmdExportCID As System.Windows.Forms.Button
    Friend WithEvents cmdImportCID As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents txtFilename2 As System.Windows.Forms.TextBox
    Friend WithEvents txtFilename As System.Windows.Forms.TextBox

    ''' <summary>
    ''' These fields belong to the form instance, so their values carry over between method calls on
    ''' the same form.
    ''' </summary>
    Dim tmpTableAB As String = ""
    Dim tmpErrorType As String = ""
    Dim tmpErrorcode As String = ""
    Dim tmpCheckType As String = ""
    Dim tmpUpdate As Boolean = False
    Dim S1 As String = "0"
    Dim S2 As String = "0"
    Dim S3 As String = "0"
    Dim S4 As String = "0"
    Dim S5 As String = "0"
    Dim S6 As String = "0"
    Dim S_TODAY As String = "0"
    Dim tmpROWID As String = ""
    Dim tmpFilename As String = ""
End Class
