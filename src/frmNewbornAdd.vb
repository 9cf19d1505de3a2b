' Declares the designer-maintained part of a Windows Forms form that collects birth-related
' entries. It uses radio-button groups, masked text boxes, plain text boxes, check boxes and
' command buttons, and it also holds a few private working fields. Disposal releases the
' designer's component container before handing off to the base form. The constructor builds the
' controls through InitializeComponent, so every control field stays Nothing until that call has
' run.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmNewbornAdd
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form's disposal still runs even if disposing the
        ' component container throws.
        Try
            ' The container is released only on an explicit Dispose(True), never from
            ' finalization, and it can be Nothing when the designer added no components.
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
    ''' WithEvents lets Handles clauses elsewhere in the class bind to these controls' events, and
    ''' Friend exposes them to other code in the same assembly.
    ''' </summary>
    Friend WithEvents cmdDetail As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents optBDOCTOR6 As System.Windows.Forms.RadioButton
    Friend WithEvents optBDOCTOR5 As System.Windows.Forms.RadioButton
    Friend WithEvents optBDOCTOR4 As System.Windows.Forms.RadioButton
    Friend WithEvents optBDOCTOR2 As System.Windows.Forms.RadioButton
    Friend WithEvents optBDOCTOR1 As System.Windows.Forms.RadioButton
    Friend WithEvents optBDOCTOR3 As System.Windows.Forms.RadioButton
    Friend WithEvents txtBDOCTOR As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents optBTYPE6 As System.Windows.Forms.RadioButton
    Friend WithEvents optBTYPE5 As System.Windows.Forms.RadioButton
    Friend WithEvents optBTYPE4 As System.Windows.Forms.RadioButton
    Friend WithEvents optBTYPE2 As System.Windows.Forms.RadioButton
    Friend WithEvents optBTYPE1 As System.Windows.Forms.RadioButton
    Friend WithEvents optBTYPE3 As System.Windows.Forms.RadioButton
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtBTYPE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtBDATE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cmdLABORSAVE As System.Windows.Forms.Button
    Friend WithEvents txtGRAVIDA As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblBHOSP As System.Windows.Forms.Label
    Friend WithEvents cmdHospDeath As System.Windows.Forms.Button
    Friend WithEvents txtBHOSP As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents optBPLACE5 As System.Windows.Forms.RadioButton
    Friend WithEvents optBPLACE4 As System.Windows.Forms.RadioButton
    Friend WithEvents optBPLACE2 As System.Windows.Forms.RadioButton
    Friend WithEvents optBPLACE1 As System.Windows.Forms.RadioButton
    Friend WithEvents optBPLACE3 As System.Windows.Forms.RadioButton
    Friend WithEvents txtBPLACE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtGA As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdOnline As System.Windows.Forms.Button
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtASPHYXIA As System.Windows.Forms.TextBox
    Friend WithEvents Button8 As System.Windows.Forms.Button

#Region "Variable"
    ''' <summary>
    ''' Dim at class level makes these fields Private. Code that reads them before assigning
    ''' anything gets an empty string or False rather than Nothing.
    ''' </summary>
    Dim tmpCID As String = ""
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    Dim tmpSex As String = ""
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    Dim chkDataNB As Boolean = False

#End Region

    ''' <summary>
    ''' InitializeComponent must run first, because until it creates the controls, any access to the
    ''' control fields above would hit Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
