' Holds the state fields and control references of a Windows Forms form, along with its
' construction and disposal. Field initializers run before the constructor body. So the card
' object, the report data source and the two datasets already exist when InitializeComponent runs.
' Dispose frees the component container and then always hands over to the base form's disposal.
Imports System.IO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPersonIllness
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' String working values start as empty strings and the flags start as False, so anything read
    ''' before it is set gives a blank or false value rather than Nothing.
    ''' </summary>
    Dim tmpCID As String = ""
    Dim tmpPID As String = ""
    Dim tmpHN As String = ""
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    Dim tmpSex As String = ""
    ''' <summary>
    ''' tmpAge starts at zero.
    ''' </summary>
    Dim tmpAge As Integer = 0
    Dim tmpFName As String = ""
    Dim tmpLNmae As String = ""
    Dim tmpTitle As String = ""
    Dim tmpBDATE As String = ""
    Dim tmpSEQ As String = ""
    Dim tmpDOB As String = ""
    Dim tmpINSTYPE As String = ""
    Dim tmpINSTYPE_OLD As String = ""
    Dim tmpINSID As String = ""
    Dim tmpMAIN As String = ""
    Dim tmpHSUB As String = ""
    Dim tmpTypeArea As String = ""
    Dim tmpUpdate As Boolean = False

    ''' <summary>
    ''' reader and Status have no initializer, so they stay Nothing until something assigns them.
    ''' </summary>
    Dim reader As String
    ''' <summary>
    ''' Each form instance gets its own card object, created as the form is constructed.
    ''' </summary>
    Dim ICardR = New GemCard.CardNative()
    Dim Status As String
    ''' <summary>
    ''' One statement declares three fields, each created per instance; both datasets start with no
    ''' tables.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource, dsRpt As New DataSet, dsRpt2 As New DataSet
    ''' <summary>
    ''' m_streams stays Nothing until it is assigned, and m_currentPageIndex starts at zero.
    ''' </summary>
    Dim m_streams As IList(Of Stream)
    Dim m_currentPageIndex As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even when disposing the components throws.
        Try
            ' The components are freed only on an explicit Dispose (disposing True) and only if
            ' the container exists; during finalization they are left alone.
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
    ''' The controls are declared WithEvents so that Handles clauses can bind their events; each one
    ''' is Nothing until it is assigned.
    ''' </summary>
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtLName As System.Windows.Forms.TextBox
    Friend WithEvents txtAGE As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label

    Friend WithEvents cmdDetail As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents ListView14 As System.Windows.Forms.ListView
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents STATUS_NHSO As System.Windows.Forms.Label
    Friend WithEvents cmdRight As System.Windows.Forms.Button
    Friend WithEvents lblEXPIREDATE As System.Windows.Forms.Label
    Friend WithEvents lblINTYPE_OLD As System.Windows.Forms.Label
    Friend WithEvents lblINTYPE_NEW As System.Windows.Forms.Label
    Friend WithEvents lblSUB As System.Windows.Forms.Label
    Friend WithEvents lblMAIN As System.Windows.Forms.Label
    Friend WithEvents lblINSID As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label

    Friend WithEvents txtINSTYPE_NEW As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboINSTYPE_NEW As System.Windows.Forms.ComboBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents cmdWarning As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label

End Class
