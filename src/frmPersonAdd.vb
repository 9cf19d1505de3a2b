' Declares part of a form class: WithEvents controls, form-level flags, saved text values, a
' thread slot, report data holders and page-tracking fields, with no logic of its own, so each
' value keeps its language default until other code sets it.
Imports System.IO
Imports System.Drawing.Printing
Imports System.IO.Ports
Imports System.Threading
Imports System.ComponentModel
Imports System.Web
Imports Microsoft.Reporting.WinForms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPersonAdd
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets Handles clauses in the class bind to this control, and assigning a new
    ''' instance to the field moves those handlers to it.
    ''' </summary>
    Friend WithEvents txtCHILD As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmdDelChild As System.Windows.Forms.Button
    Friend WithEvents cmdAddChild As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents cmdMap As System.Windows.Forms.Button

    ''' <summary>
    ''' Boolean flags start as False and String fields as Nothing until assigned.
    ''' </summary>
    Dim SearchPID As Boolean
    Dim SearchHN As Boolean
    Dim SearchCID As Boolean
    Dim tmpCID As String
    Dim tmpSEX As String
    Dim tmpAge As String
    Dim ChkData As Boolean
    Dim tmpEnter As Boolean
    ''' <summary>
    ''' Stays Nothing until a thread is created and assigned.
    ''' </summary>
    Dim trd As Thread
    Dim tmpAdd As Boolean
    Dim tmpUpdate As Boolean
    Dim chkDataDrug As Boolean
    Dim chkDataCard As Boolean
    Dim chkDataDeath As Boolean
    Dim tmpRowID As String
    Dim tmpRowCardID As String
    Dim tmpCardUpdate As Boolean
    Dim tmpAddPerson As Boolean

#Region "Report Object "
    Private CurrentReportDataSource As Object
    Private dsRpt As DataSet
#End Region
    Dim tmpFName As String
    Dim tmpLNmae As String
    Dim tmpTitle As String
    Dim tmpBDATE As String
    Dim tmpDOB As String
    Dim tmpAMOUNT As String
    ''' <summary>
    ''' Starts at 0, and the stream list stays Nothing until created.
    ''' </summary>
    Dim m_currentPageIndex As Integer
    Dim m_streams As IList(Of Stream)
End Class
