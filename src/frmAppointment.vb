' A Windows Forms designer partial class that declares the appointment form's controls and some
' per-instance working state. The constructor builds the form through InitializeComponent, and
' Dispose releases the designer's component container before handing off to the base Form.
' Alongside the controls, the class holds string fields, two DataSets, a report data source, a
' page counter and a stream list, all created or defaulted when the form instance is constructed.
Imports Microsoft.Reporting.WinForms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAppointment
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent is called first, so any statements added to this constructor should come
    ''' after it, once the designer controls exist.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Child components are released only on an explicit Dispose call (disposing is True).
            ' The Nothing check covers a form whose designer created no container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Because this sits in Finally, the base Form's disposal still runs even if disposing
            ' the component container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a different control to
    ''' a field moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDATE_SERV As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents txtAPTYPE As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdDelData As System.Windows.Forms.Button
    Friend WithEvents cmdAddData As System.Windows.Forms.Button
    Friend WithEvents txtPDxDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtPDx As System.Windows.Forms.TextBox
    Friend WithEvents cmdLabSearch As System.Windows.Forms.Button
    Friend WithEvents ListView5 As System.Windows.Forms.ListView
    Friend WithEvents lblAPTYPE As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents picPdx As System.Windows.Forms.PictureBox
    Friend WithEvents cmdPrintDrug As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboRemark As System.Windows.Forms.ComboBox
    Friend WithEvents cmdDrugDoseEdit As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtPROVIDER As System.Windows.Forms.TextBox
    Friend WithEvents cboPROVIDER As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ListView3 As System.Windows.Forms.ListView
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents cmdRbID As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button

    ''' <summary>
    ''' Both icdTHAI fields start as the string "0", while the tmp fields below start as empty
    ''' strings.
    ''' </summary>
    Dim icdTHAI As String = "0"
    Dim icdTHAI2 As String = "0"
    Dim tmpDiagcode As String = ""
    Dim tmpDiagDesc As String = ""
    Dim tmpAPTYPE As String = ""
    ''' <summary>
    ''' Declared As Object, so callers must cast it to ReportDataSource to reach its members.
    ''' </summary>
    Private CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource()
    ''' <summary>
    ''' Both DataSets are created by field initialisers before the constructor body runs, so they
    ''' are never Nothing unless reassigned.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet

    ''' <summary>
    ''' m_currentPageIndex defaults to 0, and m_streams stays Nothing until a list is assigned, so
    ''' iterating it needs a Nothing check first.
    ''' </summary>
    Private m_currentPageIndex As Integer
    Private m_streams As IList(Of System.IO.Stream)
    Dim tmpRowID As String = ""
End Class
