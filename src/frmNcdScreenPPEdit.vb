' Partial Windows form with date, place and option controls, plus a handler that fills in the
' screening place. The constructor builds the controls and Dispose releases the component
' container. The place button opens frmHospSearch as a modal dialog and reads the chosen code back
' through the shared vTmpHcode value, then looks up the place's name.
Imports System.Data.SqlClient
Imports System.Security
Imports Microsoft.VisualBasic.FileIO
Imports System.Math
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmNcdScreenPPEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run first so every control exists before any handler touches it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is still disposed even if releasing the
        ' components throws.
        Try
            ' The components are released only on an explicit Dispose call, not from the finalizer
            ' path where disposing is False.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents optSMOKE4 As System.Windows.Forms.RadioButton
    Friend WithEvents optSMOKE9 As System.Windows.Forms.RadioButton
    Friend WithEvents optSMOKE3 As System.Windows.Forms.RadioButton
    Friend WithEvents optSMOKE2 As System.Windows.Forms.RadioButton
    Friend WithEvents optSMOKE1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents optServPlace2 As System.Windows.Forms.RadioButton
    Friend WithEvents optServPlace1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDATE_SERV As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmdDATE_SERV As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblSCREENPLACE As System.Windows.Forms.Label
    Friend WithEvents cmdHospDeath As System.Windows.Forms.Button
    Friend WithEvents txtSCREENPLACE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtSERVPLACE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lblErrorCode As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmdHealthStatus As System.Windows.Forms.Button

    Dim chkData As Boolean = False
    Dim tmpUPDATE As Boolean = False
    Dim tmpDATESERV As String = ""
    Dim tmpErrorDesc2 As String = ""
    ''' <summary>
    ''' This is declared As Object, so code using it must cast it back to ReportDataSource to reach
    ''' its members.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource
    Dim dsRpt As New DataSet

    ''' <summary>The screening place picked in frmHospSearch, shown with its name.</summary>
    Private Sub cmdHospDeath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHospDeath.Click
        ' This is cleared before the dialog opens so that a code left from an earlier pick is not
        ' taken as a new choice.
        vTmpHcode = ""
        Dim frm As New frmHospSearch
        frm.ShowDialog()
        ' An empty value after the dialog means nothing was chosen, so the text box and label keep
        ' their current contents.
        If vTmpHcode = "" Then Exit Sub
        txtSCREENPLACE.Text = vTmpHcode
        ' This is cleared again so a later reader does not pick up this code as stale.
        vTmpHcode = ""
        ' The displayed name is looked up from the code just placed in the text box.
        lblSCREENPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtSCREENPLACE.Text)
    End Sub

End Class
