' Holds the state for a form that records a patient service visit, with fields for the patient,
' diagnosis, procedure, drug, lab and cost details of the current entry. The fields are form-wide
' and start at fixed defaults when the form is created. The constructor builds the designer
' controls, and Dispose releases the designer component container before handing off to the base
' form.
#Region "Imports"
Imports DPUruNet
Imports System.Data.OleDb
Imports Microsoft.Reporting.WinForms
Imports ICSharpCode.SharpZipLib

#End Region

Partial Public Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form

#Region "Variable"
    ''' <summary>
    ''' Most text fields start empty, but icdTHAI, icdTHAI2, tmpHEIGHT, tmpLAST_DATE_SERV and
    ''' tmpServiceRemark start at "0", so a read before any assignment sees "0" for those.
    ''' </summary>
    Dim tmpCID As String = ""
    Dim tmpPID As String = ""
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    Dim tmpSex As String = ""
    Dim tmpFName As String = ""
    Dim tmpLNmae As String = ""
    Dim tmpTitle As String = ""
    Dim tmpBDATE As String = ""
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    Dim tmpDiagcode As String = ""
    Dim tmpDiagDesc As String = ""
    Dim tmpPROCEDCODE As String = ""
    Dim icdTHAI As String = "0"
    Dim icdTHAI2 As String = "0"
    Dim tmpTypeArea As String = ""
    Dim tmpINSTYPE As String = ""
    Dim tmpINSTYPE_OLD As String = ""
    Dim tmpINSID As String = ""
    Dim tmpMAIN As String = ""
    Dim tmpHSUB As String = ""
    ''' <summary>
    ''' The procedure counter starts at 1, not 0.
    ''' </summary>
    Dim CountProced As Integer = 1
    Dim tmpDIDSTD As String = ""
    Dim tmpLOT_NO As String = ""
    Dim tmpWITHDRAW_NO As String = ""
    Dim tmpCHARGEITEM As String = ""
    Dim tmpDRUGPRICE As Double = 0
    Dim tmpDRUGCOST As Double = 0
    Dim tmpUNIT As String = ""
    Dim tmpLABCOST As Double = 0
    Dim tmpLABFU As String = ""
    Dim tmpResultType As String = ""
    Dim tmpOtherCOST As Double = 0
    Dim tmpOtherCHARGEITEM As String = ""
    Dim tmpCOSTALL As Double = 0
    Dim tmpSumPriceAll As Double = 0
    Dim tmpSumPayAll As Double = 0
    Dim tmpSaveAdd As Boolean = False
    Dim tmpLongDateSave As String = ""
    Dim tmpRowID As String = ""
    Dim tmpHEIGHT As String = "0"
    Dim tmpLAST_DATE_SERV As String = "0"
    Dim tmpServiceRemark As String = "0"
    Dim tmpLAB_TYPE As String = ""
    Dim tmpProfile As String = ""
    ''' <summary>
    ''' Declared As Object, so member calls on it are late-bound unless it is cast back to
    ''' ReportDataSource.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource
    ''' <summary>
    ''' Both report data sets are created with the form and live as long as it does.
    ''' </summary>
    Dim dsRpt As New System.Data.DataSet
    Dim dsRpt2 As New System.Data.DataSet

#End Region

    Dim tmpDEATH As Boolean = False
    Dim tmpDOB As String = ""
    Dim tmpDRUG_UPDAE As Boolean = False
    Dim tmpS_DIDSTD As String = ""
    Dim tmpS_LOT_NO As String = ""
    Dim tmpS_AMOUNT As String = ""
    Dim tmpSmartCardStatus As Boolean = False
    Dim tmpUpdate As Boolean = False
    Dim tmpDrugAllergy As Boolean = False
    Dim tmpDRowID As String = ""
    Dim tmpDAmount As String = ""
    Dim tmpNationPrint As String = ""
    Dim tmpDATEWITHDRAW As String = ""
    Dim tmpDrugAmountTotal As Integer = 0
    Dim cDrugEdit As String = ""
    Dim lvItem As Integer = 0

    ''' <summary>
    ''' InitializeComponent must run before any control on the form is touched.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the components throws.
        Try
            ' The components container is released only on an explicit Dispose, and only when the
            ' designer created one.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
