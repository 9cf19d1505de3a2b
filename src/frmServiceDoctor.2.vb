' Declares one part of the partial form class frmServiceDoctor: fields shared by all the form's
' methods, the constructor and the Dispose override. Field initializers run before the constructor
' body, so every field already has its starting value when InitializeComponent builds the
' controls.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports ZipForge

Imports ThaiNationalIDCard

Imports GemCard


Imports Microsoft.Reporting.WinForms

Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim tmpCID As String = ""
    Dim tmpPID As String = ""
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    ''' <summary>
    ''' These strings start as "" rather than Nothing, so concatenating or comparing them before any
    ''' assignment raises no null error.
    ''' </summary>
    Dim tmpSex As String = "", tmpFName As String = "", tmpLNmae As String = "", tmpTitle As String = ""
    Dim tmpBDATE As String = "", tmpAge As String = ""
    Dim tmpAgeM As String = "", tmpAgeD As String = ""
    Dim tmpDiagcode As String = "", tmpDiagDesc As String = ""
    Dim tmpPROCEDCODE As String = ""
    ''' <summary>
    ''' Both start as the text "0", not an empty string, so a check for "" will not treat them as
    ''' unset.
    ''' </summary>
    Dim icdTHAI As String = "0", icdTHAI2 As String = "0"
    Dim tmpTypeArea As String = ""

    Dim tmpINSTYPE As String = "", tmpINSTYPE_OLD As String = "", tmpINSID As String = "", tmpMAIN As String = "", tmpHSUB As String = ""


    ''' <summary>
    ''' The counter starts at 1, not 0.
    ''' </summary>
    Dim CountProced As Integer = 1

    Dim tmpDIDSTD As String = "", tmpLOT_NO As String = "", tmpWITHDRAW_NO As String = "", tmpCHARGEITEM As String = ""
    Dim tmpDRUGPRICE As Double = 0, tmpDRUGCOST As Double = 0, tmpUNIT As String = ""
    Dim tmpLABCOST As Double = 0, tmpLABFU As String = "", tmpResultType As String = ""
    Dim tmpOtherCOST As Double = 0, tmpOtherCHARGEITEM As String = ""
    ''' <summary>
    ''' These Double totals start at zero.
    ''' </summary>
    Dim tmpCOSTALL As Double = 0, tmpSumPriceAll As Double = 0, tmpSumPayAll As Double = 0
    Dim tmpSaveAdd As Boolean = False
    Dim tmpLongDateSave As String = ""
    Dim tmpRowID As String = "", tmpHEIGHT As String = "0", tmpLAST_DATE_SERV As String = "0", tmpServiceRemark As String = "0"
    Dim tmpLAB_TYPE As String = "", tmpProfile As String = ""

    ''' <summary>
    ''' Created once per form instance and kept for its whole lifetime.
    ''' </summary>
    Private CurrentReportDataSource As New ReportDataSource
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    Dim tmpDEATH As Boolean = False, tmpDOB As String = ""
    Dim tmpDRUG_UPDAE As Boolean = False, tmpS_DIDSTD As String = "", tmpS_LOT_NO As String = "", tmpS_AMOUNT As String = ""
    Dim tmpSmartCardStatus As Boolean = False
    Dim tmpUpdate As Boolean = False
    Dim tmpDrugAllergy As Boolean = False
    Dim tmpDRowID As String = "", tmpDAmount As String = ""
    Dim tmpNationPrint As String = ""
    Dim tmpDATEWITHDRAW As String = ""

    Dim tmpDrugAmountTotal As Integer = 0
    Dim cDrugEdit As String = ""

    Dim lvItem As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the components throws.
        Try
            ' Components are released only on an explicit Dispose call, and only if the designer
            ' created the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
