' Declares one partial piece of a designer-generated Windows Forms window. The constructor builds
' the controls with InitializeComponent, and Dispose releases the components container before the
' base form cleans up. The class also holds the form's labels and text boxes, plus a report
' DataSet, a ReportDataSource and two date strings that the form's members can share.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmNCDSCREENdate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent runs first so the WithEvents fields point at live controls before any
    ''' other code touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The components container can be Nothing, so it is checked first. It is released only
            ' when disposing is True, because on the finalizer path other managed objects must not
            ' be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sitting in Finally, the base form's cleanup still runs even if releasing the
            ' container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events through Handles clauses, and Friend
    ''' lets other code in the same assembly reach them.
    ''' </summary>
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents txtP2 As System.Windows.Forms.TextBox
    Friend WithEvents txtP1 As System.Windows.Forms.TextBox
    Friend WithEvents txtWAISTall2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox43 As System.Windows.Forms.TextBox
    Friend WithEvents txtWAISTfemale2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox45 As System.Windows.Forms.TextBox
    Friend WithEvents txtWAISTmale2 As System.Windows.Forms.TextBox
    Friend WithEvents txtHTall As System.Windows.Forms.TextBox
    Friend WithEvents TextBox38 As System.Windows.Forms.TextBox
    Friend WithEvents txtHTfemale As System.Windows.Forms.TextBox
    Friend WithEvents TextBox40 As System.Windows.Forms.TextBox
    Friend WithEvents txtHTmale As System.Windows.Forms.TextBox
    Friend WithEvents txtDMall As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDMfemale As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents txtDMmale As System.Windows.Forms.TextBox
    Friend WithEvents txtBMIallP1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents txtWAISTallP1 As System.Windows.Forms.TextBox
    Friend WithEvents txtHT2P3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents txtHT1P3 As System.Windows.Forms.TextBox
    Friend WithEvents txtDM2P3 As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents txtDM1P3 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Created along with the form, the DataSet starts out holding no tables.
    ''' </summary>
    Dim dsRpt As New System.Data.DataSet
    ''' <summary>
    ''' Typed As Object, so ReportDataSource members are reached only through a cast or late
    ''' binding.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource()
    ''' <summary>
    ''' Both date strings start as empty strings rather than Nothing.
    ''' </summary>
    Dim tmpDate2 As String = ""
    Dim tmpDate1 As String = ""

End Class
