' Declares a Windows Forms window whose designer-created controls show a person's identity fields:
' text boxes, a masked text box, a combo box, two buttons and a picture box. The constructor
' builds them through InitializeComponent, Dispose releases the component container, and private
' fields hold the form's working state, starting as False or empty strings.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPrenatalEdit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally ensures the base form is disposed even if releasing the component container
        ' throws.
        Try
            ' Components are released only on an explicit Dispose call; a finalizer call passes
            ' disposing as False and skips them.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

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
    Friend WithEvents txtCID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdSearhFromHome As System.Windows.Forms.Button
    Friend WithEvents cmdDetail As System.Windows.Forms.Button
    Friend WithEvents txtPROVIDER As System.Windows.Forms.TextBox
    Friend WithEvents cboPROVIDER As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label

    ''' <summary>
    ''' Declared as Object yet initialized with the Boolean False, so code reading it works with a
    ''' boxed value.
    ''' </summary>
    Private tmpUpdate As Object = False
    Private tmpErrorDesc2 As String = ""
    Private tmpChkLabor As Object = False

    Private tmpPrename As String = ""
    Private tmpName As String = ""
    Private tmpLName As String = ""
    Private tmpPid As String = ""
    Private tmpCID As String = ""

    Private tmpEnter As Boolean = False
    Private tmpAdd As Boolean = False

    Private tmpSex As String = ""
    Private tmpAge As String = ""
    Private tmpAgeM As String = ""
    Private tmpAgeD As String = ""

    ''' <summary>
    ''' InitializeComponent must run first: until it does, every WithEvents control field above is
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
