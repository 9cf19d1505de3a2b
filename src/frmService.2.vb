' Holds the working state of a service-entry form as fields that start at an empty string, zero,
' "0", 1 or False, plus a report data source and four datasets for report output. It also supplies
' construction and disposal. The constructor builds the designer controls, and Dispose releases
' the designer's component container before the base form cleans up.
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms
Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    Dim tmpCID As String = "", tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    Dim tmpSex As String = ""
    Dim tmpFName As String = "", tmpLNmae As String = "", tmpTitle As String = "", tmpBDATE As String = ""
    Dim tmpAge As String = "", tmpAgeM As String = "", tmpAgeD As String = ""
    Dim tmpDiagcode As String = "", tmpDiagDesc As String = "", tmpPROCEDCODE As String = ""
    ''' <summary>
    ''' These string fields start as "0" rather than an empty string, unlike most of the other text
    ''' fields.
    ''' </summary>
    Dim icdTHAI As String = "0", icdTHAI2 As String = "0", tmpTypeArea As String = ""
    ''' <summary>
    ''' CountProced starts at 1, not 0.
    ''' </summary>
    Dim tmpINSTYPE As String = "", tmpINSTYPE_OLD As String = "", tmpINSID As String = "", tmpMAIN As String = "", tmpHSUB As String = "", CountProced As Integer = 1
    Dim tmpDIDSTD As String = "", tmpLOT_NO As String = "", tmpWITHDRAW_NO As String = "", tmpCHARGEITEM As String = "", tmpDRUGPRICE As Double = 0, tmpDRUGCOST As Double = 0, tmpUNIT As String = ""
    Dim tmpLABCOST As Double = 0, tmpLABFU As String = "", tmpLAB_TYPE As String = "", tmpPROFILE As String = "", tmpResultType As String = "", tmpOtherCOST As Double = 0, tmpOtherCHARGEITEM As String = ""
    Dim tmpCOSTALL As Double = 0, tmpSumPriceAll As Double = 0, tmpSumPayAll As Double = 0
    ''' <summary>
    ''' tmpHEIGHT, tmpLAST_DATE_SERV and tmpServiceRemark also default to "0" instead of an empty
    ''' string.
    ''' </summary>
    Dim tmpSaveAdd As Boolean = False, tmpLongDateSave As String = "", tmpRowID As String = "", tmpHEIGHT As String = "0", tmpLAST_DATE_SERV As String = "0", tmpServiceRemark As String = "0"
    Dim tmpDATEWITHDRAW As String = "", tmpDrugAmountTotal As Integer = 0

    ''' <summary>
    ''' The field is typed as Object, so the ReportDataSource it starts with is reachable only
    ''' through casts or late binding.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource
    ''' <summary>
    ''' Each form instance creates these four datasets once.
    ''' </summary>
    Dim dsRpt As New DataSet, dsRpt3 As New DataSet, dsRpt4 As New DataSet, dsRpt2 As New DataSet
    Dim tmpDEATH As Boolean = False, tmpDOB As String = "", tmpDRUG_UPDAE As Boolean = False
    Dim tmpS_DIDSTD As String = "", tmpS_LOT_NO As String = "", tmpS_AMOUNT As String = ""
    Dim tmpSmartCardStatus As Boolean = False
    Dim tmpUpdate As Boolean = False, tmpDrugAllergy As Boolean = False
    Dim tmpDRowID As String = "", tmpDAmount As String = ""
    Dim tmpchkDiag As Boolean = False, tmpchkProced As Boolean = False
    Dim tmpNationPrint As String = "", cDrugEdit As String = ""

    Dim lvItem As Integer = 0

    'Required by the Windows Form Designer

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base form's Dispose run even when disposing the components throws.
        Try
            ' Managed components are released only when disposing is True.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
