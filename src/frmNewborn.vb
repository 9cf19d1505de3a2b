' Declares frmNewborn, a designer-generated partial Windows Forms class that pairs its WithEvents
' controls with private state fields whose defaults apply to each new instance.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmNewborn
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent runs first so the controls exist before any handler touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only on an explicit Dispose, not when the finalizer passes
            ' False, and only if it was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sitting in Finally, this lets the base Form release its resources even if disposing
            ' the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach event handlers to these controls.
    ''' </summary>
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cboPrename As System.Windows.Forms.ComboBox
    Friend WithEvents txtPrename As System.Windows.Forms.MaskedTextBox
    Friend WithEvents chkNoCID As System.Windows.Forms.CheckBox
    Friend WithEvents lblCIDError As System.Windows.Forms.Label
    Friend WithEvents lblUpdate As System.Windows.Forms.Label
    Friend WithEvents txtBTIME As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtASPHYXIA As System.Windows.Forms.TextBox
    Friend WithEvents cmdOnline As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button

    ''' <summary>
    ''' Strings start empty rather than Nothing and flags start False, so each instance begins
    ''' cleared.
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
    Dim chkDataNB As Boolean = False

End Class
