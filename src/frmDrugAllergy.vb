' Declares the designer half of a Windows Forms form: its disposal logic, its control fields,
' form-level working values and a constructor. Dispose releases the shared component container
' before the base form. The constructor calls only InitializeComponent.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Math
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports System.Runtime.InteropServices.Marshal
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDrugAllergy
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's Dispose run even if disposing the component
        ' container throws.
        Try
            ' The container is disposed only on an explicit Dispose (disposing True), not during
            ' finalization. The Nothing check covers a form that has no container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdAddDrug As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ListView8 As System.Windows.Forms.ListView
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents txtRx_Remark As System.Windows.Forms.TextBox
    Friend WithEvents cmdOnline As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents cmdPrintReport2 As System.Windows.Forms.Button
    Friend WithEvents txtPROVIDER As System.Windows.Forms.TextBox
    Friend WithEvents cboPROVIDER As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label

    ''' <summary>
    ''' Form-level working values start as empty strings or False. Age, sequence and date values are
    ''' held as strings.
    ''' </summary>
    Dim tmpCID As String = ""
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    Dim tmpSex As String = ""
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    Dim chkData As Boolean = False
    Dim tmpSEQ As String = ""
    Dim tmpDATESERV As String = ""
    Dim tmpFPTYPE As String = ""
    Dim tmpROWID As String = ""
    Dim tmpErrorDesc2 As String = ""
    Dim tmpHocde As String = ""
    Dim chkDataDrug As Boolean = False

    ''' <summary>
    ''' These three DataSets are created with the form and live as long as it does.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    Dim dsRpt3 As New DataSet
    ''' <summary>
    ''' Typed as Object, so using it as a ReportDataSource needs a cast.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
