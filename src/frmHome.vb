' Declares part of a Windows Forms form class: its child controls as WithEvents fields, plus
' form-level state fields with their starting values. The constructor runs InitializeComponent,
' and Dispose releases the component container before the base form disposes itself.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports System.Threading
Imports System.Data.SqlClient
Imports System.Data.OracleClient
Imports WebCam_Capture
Imports Microsoft.Reporting.WinForms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmHome
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of this class handle these controls' events through Handles clauses,
    ''' and Friend makes the fields reachable from elsewhere in the same assembly.
    ''' </summary>
    Friend WithEvents cmdPrintReport1 As System.Windows.Forms.Button
    Friend WithEvents txtLATITUDE As System.Windows.Forms.TextBox
    Friend WithEvents txtLONGITUDE As System.Windows.Forms.TextBox
    Friend WithEvents cmdUTM As System.Windows.Forms.Button
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtHOME_TYPE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents cboHTYPE As System.Windows.Forms.ComboBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents cmdOnline As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents txtTELEPHONE As System.Windows.Forms.TextBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Label95 As System.Windows.Forms.Label
    Friend WithEvents Timer2 As System.Windows.Forms.Timer

    Dim ChkData As Boolean = True
    Dim TmpAdd As Boolean = False
    Dim tmpupdate As Boolean = False
    Dim MS As Integer = 0
    Dim t As Thread
    Dim t2 As Thread
    Dim tmpHouse As String = ""
    Private ID As String = ""
    Private tmpErrorDesc2 As String = ""
    Private tmpROWID As String = ""
    Private tmpDATE_SERV As String = ""

    Dim tmpAssress As String = ""
    Dim tmpAPI_KEY As String = ""
    ''' <summary>
    ''' dsRpt and CurrentReportDataSource are created along with the form, so they already exist
    ''' before any code uses them.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim CurrentReportDataSource As New ReportDataSource

    Dim x As Integer = 5
    ''' <summary>
    ''' imgThumb starts as Nothing, and the unset size and location integers below default to 0.
    ''' </summary>
    Dim imgThumb As System.Drawing.Image = Nothing
    Dim PicWidth As Integer
    Dim PicHeight As Integer
    Dim XLocation As Integer
    Dim YLocation As Integer
    Private tmpHTYPE_Update As Boolean = False
    Dim Path As String = ""
    Dim tmpVillageName As Boolean = False

    ''' <summary>
    ''' The control fields stay Nothing until InitializeComponent runs, so it must come first.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base form's Dispose run even if disposing the components throws.
        Try
            ' The components are released only on an explicit Dispose call, not from finalization,
            ' and only if the container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
