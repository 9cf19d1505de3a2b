' Declares part of a Windows Forms class for person records: its event-bound controls, the working
' state fields the form keeps between handlers, and the constructor and disposal logic. The
' constructor must build the designer controls before any handler touches them. Dispose releases
' the designer's component container before handing over to the base form.
Imports DPUruNet
Imports WebCam_Capture
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data
Imports System.data.SqlClient
Imports System.IO.Stream
Imports System.Math
Imports System.io.File
Imports System.Threading.Thread
Imports MySql.Data.MySqlClient
Imports System.Drawing.Bitmap
Imports Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices


Imports System.Xml.XPath
Imports System.Xml.Serialization

Imports Microsoft.Reporting.WinForms


Imports ThaiNationalIDCard
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPerson
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring these WithEvents lets Handles clauses bind methods to their events.
    ''' </summary>
    Friend WithEvents txtRELIGION As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboRELIGION As System.Windows.Forms.ComboBox
    Friend WithEvents lblUpdate As System.Windows.Forms.Label
    Friend WithEvents lblCIDError As System.Windows.Forms.Label
    Friend WithEvents chkNoCID As System.Windows.Forms.CheckBox
    Friend WithEvents chkHN As System.Windows.Forms.CheckBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtRACE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboRACE As System.Windows.Forms.ComboBox
    Friend WithEvents txtMSTATUS As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboMSTATUS As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmdDataError As System.Windows.Forms.Button
    Friend WithEvents lblErrorCode As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents cmdPrintReport2 As System.Windows.Forms.Button

    ''' <summary>
    ''' The string and flag fields start as "" and False, so they can be read before any handler
    ''' assigns them without meeting Nothing.
    ''' </summary>
    Dim ID As String = ""
    Dim tmpHID As String = ""
    Dim tmpVHID As String = ""
    Dim tmpCID As String = ""
    Dim ChkData As Boolean = False
    Dim tmpAdd As Boolean = False
    Dim tmpUpdate As Boolean = False
    Dim tmpTmpError As Boolean = False
    Dim tmpErrorDesc2 As String = ""
    ''' <summary>
    ''' Each form instance gets its own sorter, created along with the form.
    ''' </summary>
    Private lvwColumnSorter As New ClsListViewColumnSorter
    Dim x As Integer = 5

    Dim imgThumb As Image = Nothing
    Dim PicWidth As Integer
    Dim PicHeight As Integer
    Dim XLocation As Integer
    Dim YLocation As Integer
    Dim tmpHTYPE_Update As Boolean = False
    ''' <summary>
    ''' Both datasets exist from construction on, so report code can fill them without a null check.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet


    ''' <summary>
    ''' Declared as Object, so code using ReportDataSource members on it needs a cast.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource

    ''' <summary>
    ''' InitializeComponent creates the control fields; until it runs they are Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally ensures the base form is disposed even if disposing the container throws.
        Try
            ' When disposing is False, managed components are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
