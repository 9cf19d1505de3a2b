<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHomeData
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents txtLIGHT As System.Windows.Forms.MaskedTextBox
    Friend WithEvents optLIGHT9 As System.Windows.Forms.RadioButton
    Friend WithEvents optLIGHT1 As System.Windows.Forms.RadioButton
    Friend WithEvents optLIGHT0 As System.Windows.Forms.RadioButton
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents txtVENTILATION As System.Windows.Forms.MaskedTextBox
    Friend WithEvents optVENTILATION9 As System.Windows.Forms.RadioButton
    Friend WithEvents optVENTILATION1 As System.Windows.Forms.RadioButton
    Friend WithEvents optVENTILATION0 As System.Windows.Forms.RadioButton
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents txtCLEANLINESS As System.Windows.Forms.MaskedTextBox
    Friend WithEvents optCLEANLINESS9 As System.Windows.Forms.RadioButton
    Friend WithEvents optCLEANLINESS1 As System.Windows.Forms.RadioButton
    Friend WithEvents optCLEANLINESS0 As System.Windows.Forms.RadioButton
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents PanelDUR As System.Windows.Forms.Panel
    Friend WithEvents optDURABILITY9 As System.Windows.Forms.RadioButton
    Friend WithEvents txtDURABILITY As System.Windows.Forms.MaskedTextBox
    Friend WithEvents optDURABILITY3 As System.Windows.Forms.RadioButton
    Friend WithEvents optDURABILITY2 As System.Windows.Forms.RadioButton
    Friend WithEvents optDURABILITY1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents txtHOUSING As System.Windows.Forms.MaskedTextBox
    Friend WithEvents optHOUSING9 As System.Windows.Forms.RadioButton
    Friend WithEvents optHOUSING1 As System.Windows.Forms.RadioButton
    Friend WithEvents optHOUSING0 As System.Windows.Forms.RadioButton
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents optGARBAGE9 As System.Windows.Forms.RadioButton
    Friend WithEvents txtGARBAGE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents optGARBAGE4 As System.Windows.Forms.RadioButton
    Friend WithEvents optGARBAGE3 As System.Windows.Forms.RadioButton
    Friend WithEvents optGARBAGE2 As System.Windows.Forms.RadioButton
    Friend WithEvents optGARBAGE1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents optWATERTYPE9 As System.Windows.Forms.RadioButton
    Friend WithEvents optWATERTYPE6 As System.Windows.Forms.RadioButton
    Friend WithEvents optWATERTYPE5 As System.Windows.Forms.RadioButton
    Friend WithEvents txtWATERTYPE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents optWATERTYPE4 As System.Windows.Forms.RadioButton
    Friend WithEvents optWATERTYPE3 As System.Windows.Forms.RadioButton
    Friend WithEvents optWATERTYPE2 As System.Windows.Forms.RadioButton
    Friend WithEvents optWATERTYPE1 As System.Windows.Forms.RadioButton
    Friend WithEvents lblWATERTYPE As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents txtWATER As System.Windows.Forms.MaskedTextBox
    Friend WithEvents optWATER9 As System.Windows.Forms.RadioButton
    Friend WithEvents optWATER1 As System.Windows.Forms.RadioButton
    Friend WithEvents optWATER0 As System.Windows.Forms.RadioButton
    Friend WithEvents lblWATER As System.Windows.Forms.Label
    Friend WithEvents chkALL As System.Windows.Forms.CheckBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents txtTOILET As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents txtWATERTM As System.Windows.Forms.MaskedTextBox
    Friend WithEvents optWATERTM9 As System.Windows.Forms.RadioButton
    Friend WithEvents optWATERTM1 As System.Windows.Forms.RadioButton
    Friend WithEvents optWATERTM0 As System.Windows.Forms.RadioButton
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtMFOOD As System.Windows.Forms.MaskedTextBox
    Friend WithEvents optMFOOD9 As System.Windows.Forms.RadioButton
    Friend WithEvents optMFOOD1 As System.Windows.Forms.RadioButton
    Friend WithEvents optMFOOD0 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtBCONTROL As System.Windows.Forms.MaskedTextBox
    Friend WithEvents optBCONTROL9 As System.Windows.Forms.RadioButton
    Friend WithEvents optBCONTROL1 As System.Windows.Forms.RadioButton
    Friend WithEvents optBCONTROL0 As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents txtACONTROL As System.Windows.Forms.MaskedTextBox
    Friend WithEvents optACONTROL9 As System.Windows.Forms.RadioButton
    Friend WithEvents optACONTROL1 As System.Windows.Forms.RadioButton
    Friend WithEvents optACONTROL0 As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents txtCHEMICAL As System.Windows.Forms.MaskedTextBox
    Friend WithEvents optCHEMICAL9 As System.Windows.Forms.RadioButton
    Friend WithEvents optCHEMICAL1 As System.Windows.Forms.RadioButton
    Friend WithEvents optCHEMICAL0 As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents optTOILET0 As System.Windows.Forms.RadioButton
    Friend WithEvents optTOILET1 As System.Windows.Forms.RadioButton
    Friend WithEvents optTOILET9 As System.Windows.Forms.RadioButton
    Friend WithEvents optDURABILITY0 As System.Windows.Forms.RadioButton
End Class
