' Declares the controls and per-instance string state of a Windows Forms window, in the
' designer-kept part of the class. The constructor builds the controls before anything else
' touches them, and Dispose releases the shared component container before handing off to the base
' form's cleanup.
Imports System.IO
Imports System.IO.Path
Imports System.IO.Directory
Imports ICSharpCode.SharpZipLib
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports System.Text.Encoding
Imports System.Data.SqlClient
Imports ICSharpCode.SharpZipLib.Checksums

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmExport43
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods in the class attach to these controls with Handles clauses,
    ''' and the handlers follow whichever control instance is currently assigned to the field.
    ''' </summary>
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents optNew As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdSend As System.Windows.Forms.Button
    Friend WithEvents cmdPrepare As System.Windows.Forms.Button
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents chkANSI As System.Windows.Forms.RadioButton
    Friend WithEvents chkUTF8 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkZipNoFolder As System.Windows.Forms.RadioButton
    Friend WithEvents chkZipFolder As System.Windows.Forms.RadioButton
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkNOEdcode As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents chkPersonService As System.Windows.Forms.CheckBox
    Friend WithEvents chkNHSO As System.Windows.Forms.CheckBox
    Friend WithEvents chkClearPerson As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Inside this class the bare name Path refers to this String field, not to System.IO.Path.
    ''' Only the unqualified members brought in by Imports System.IO.Path remain reachable without a
    ''' full qualifier.
    ''' </summary>
    Dim tmpFolder As String = "", tmpFolder1 As String = "", tmpFileName As String = "", Path As String = ""

    Dim tmpRowID As String = ""

    Dim tmpAmountFile As String = "", tmpAmount As String = "", tmpPath As String = ""

    ''' <summary>
    ''' The WithEvents control fields stay Nothing until InitializeComponent assigns them, so any
    ''' setup that reads them must come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure MyBase.Dispose still runs when disposing the component container
        ' throws.
        Try
            ' Managed components are released only on an explicit Dispose (disposing True). The
            ' Nothing check covers the case where no container was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
