Imports System
Imports MySql.Data.MySqlClient
Imports Microsoft.Reporting.WinForms
Imports ClsBusiness


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmInput43Files
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if disposing the component list
        ' throws.
        Try
            ' Only an explicit Dispose call (disposing = True) releases managed components. A
            ' finalizer pass must not touch other managed objects.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Always called last so the base class releases the window handle after the child
            ' components are gone.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets the Handles clauses follow the control. Assigning a new instance to any of
    ''' these fields moves its handlers to the new object.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdImport As System.Windows.Forms.Button
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents txtFilename As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lsvResult As System.Windows.Forms.ListView
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents sbr1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents cmdCheck As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents chkUTF8 As System.Windows.Forms.CheckBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdDeleteAll As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents chkDrug As System.Windows.Forms.CheckBox
    Friend WithEvents chkProced As System.Windows.Forms.CheckBox
    Friend WithEvents chkHeadField As System.Windows.Forms.CheckBox
    Friend WithEvents chkClinic As System.Windows.Forms.CheckBox
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents cmdPrint1 As System.Windows.Forms.Button
    Friend WithEvents chkNotProvider As System.Windows.Forms.CheckBox
    Friend WithEvents chkCHARGE As System.Windows.Forms.CheckBox
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdProcSearch As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkBASIC As System.Windows.Forms.CheckBox

    Dim tmpFilename As String = ""
    ''' <summary>
    ''' The bound is the upper index, so this holds 18 entries, 0 through 17.
    ''' </summary>
    Dim chkFileList(17) As String
    Dim fileListUC() As String
    Dim fileList() As String
    Dim tmpSubDir As String = ""
    Dim tmpROWID As String = ""
    ''' <summary>
    ''' Integer fields start at 0 without an initializer.
    ''' </summary>
    Dim tmpAmount As Integer
    Dim tmpPersonAmount As Integer
    Dim tmpCardAmount As Integer
    Dim tmpAddressAmount As Integer
    Dim tmpChargOPD As Integer
    Dim tmpChargIPD As Integer

    ''' <summary>
    ''' Running totals for the result list and report. They start at zero and add up across every
    ''' file handled while the form is open.
    ''' </summary>
    Dim sumCount As Integer = 0
    Dim sumALL As Integer = 0
    Dim sumError As Integer = 0
    Dim sumInput As Integer = 0
    Dim sumFile As Integer = 0

    'โฮส (HOM)
    'บุคลากร (PER)
    'หน่วยบริการ (PVD)
    'ที่อยู่ (ADD)
    'การแพ้ยา (RXA)
    'การทำบัตร (CRD)
    'ประวัติการรับบริการ (DSP/OPD)
    'อัตราการป่วย (SER)
    'ผู้ป่วย (APP)
    'การวินิจฉัยโรคผู้ป่วยนอก (DXO)
    'หัตถการผู้ป่วยนอก (PXO)
    'ยาผู้ป่วยนอก (RXO) และเวชภัณฑ์ที่มิใช่ยาผู้ป่วยนอก (ONS)
    'ผลการตรวจวิเคราะห์ (LAB)
    'แฟ้มค่ารักษาพยาบาลเฉพาะเจาะจง (CHO)
    'การสอบสวนโรค (EPI)
    'แฟ้มการวางแผนครอบครัว (FPP)
    'ฝากครรภ์และหลังคลอด (PNT)
    'ประวัติการฉีดวัคซีน (ANC)
    'การเกิด (LBR)
    'การตาย (NBR)
    'ทารกแรกคลอด (NUT)
    'ยาเสพติด (ACC)
    'ตรวจสุขภาพ (SUR)
    'สตรี 3 โรค (WOM)
    'การคัดกรองมะเร็งปากมดลูก (LAR)
    'การชันสูตร (PON)
    'ยานยนต์ (NBC)
    'ทันตกรรม (DEN)
    'การส่งเสริมป้องกัน (SPP)
    'การดูแลผู้ป่วย NCD (NCD)
    'การดูแลผู้ป่วย CHRONIC (CHR)
    'โรคเรื้อรัง (CHF)
    'ค่าตอบแทน (CMA)
    'การจำหน่าย (DIS)
    'แฟ้มค่ารักษาพยาบาลแบบ Automatic (ICF)
    'แฟ้มค่ารักษาพยาบาลแบบ Fund based(FUN)
    'แฟ้มการฟื้นฟูของผู้พิการ (REH)
    'แฟ้มหมู่บ้าน (VIL)
    'CMS (CMS)
    'การรับผู้ป่วยใน (ADM)
    'การวินิจฉัยโรคผู้ป่วยใน (DXI)
    'หัตถการผู้ป่วยใน (PXI)
    'ยาผู้ป่วยใน (RXI) และเวชภัณฑ์ที่มิใช่ยา (ONI)
    'ค่ารักษาพยาบาลผู้ป่วยใน (PRO)

    '1.	แฟ้มโฮส (HOSxxxxx.txt)	จำนวน 1 record (HOM)
    '2.	แฟ้มบุคลากร (PERSONxxxxx.txt)	จำนวน 1 record (PER)
    '3.	แฟ้มหน่วยบริการ (PROVIDERxxxxx.txt)	จำนวน 1 record (PVD)
    '4.	แฟ้มที่อยู่ (LOCATIONxxxxx.txt)	จำนวน 1 record (ADD)
    '5.	แฟ้มการแพ้ยา (ALERGYxxxxx.txt)	จำนวน 0 หรือ1 หรือ มากกว่า (RXA)
    '6.	แฟ้มการทำบัตร (IDCARDxxxxx.txt)	จำนวน 1 record (CRD)
    '7.	แฟ้มประวัติการรับบริการ (DISPENSING/OPDxxxx.txt)	จำนวน 0 หรือ1 หรือ มากกว่า (DSP/OPD)
    '8	แฟ้มอัตราการป่วย (SICK-TYPExxxxx.txt)	จำนวน 0 หรือ1 หรือ มากกว่า (SER)
    '9	แฟ้มการรักษาพยาบาลผู้ป่วยนอก (APPOINTMENTxxxxx.txt)	จำนวน 0 หรือ1 หรือ มากกว่า (APP)
    '10…	แฟ้มการวินิจฉัยโรคผู้ป่วยนอก (DIAGNOSIS_OPDxxxxx.txt)	จำนวน 0 หรือ1 หรือ มากกว่า (DXO)
    '11	…แฟ้มหัตถการผู้ป่วยนอก (PROCEDUREOPDxxxxx.txt)	จำนวน 0 หรือ1 หรือ มากกว่า (PXO)
    '12	แฟ้มยาผู้ป่วยนอก (DRUGOPDxxxxx.txt)	จำนวน 0 หรือ1 หรือ มากกว่า (RXO)
    '13	แฟ้มเวชภัณฑ์ที่มิใช่ยาในผู้ป่วยนอก (MEDICALSUPPLIESxxxxx.txt)	จำนวน 0 หรือ1 หรือ มากกว่า (ONS)
    '14	แฟ้มผลการตรวจ Lab (LABFUxxxxx.txt)	จำนวน 0 หรือ1 หรือ มากกว่า (LAB)
    '15	แฟ้มค่ารักษาพยาบาลเฉพาะเจาะจง (CHARGExxxxx.txt)	จำนวน 0 หรือ1 หรือ มากกว่า (CHO)
    '16	แฟ้มการสอบสวนโรค (EPIDEMxxxxx.txt)	จำนวน 0 หรือ1 หรือ มากกว่า (EPI)
    '17	แฟ้มการวางแผนครอบครัวและคุมกำเนิด FAMILY-PLANxxxxx.txt	จำนวน 0 หรือ1 หรือ มากกว่า (FPP)
    '18	แฟ้ม ANCxxxxx.txt	จำนวน 0 หรือ1 หรือ มากกว่า (PNT)
    '19	แฟ้มประวัติการฉีดวัคซีน (VACCINExxxxx.txt)	จำนวน 0 หรือ1 หรือ มากกว่า (ANC)
    '20	แฟ้มการเกิด (BIRTHxxxxx.txt)	จำนวน 0 หรือ1 หรือ มากกว่า (LBR)
    '21	แฟ้มการตาย (DEATHxxxxx.txt)	จำนวน 0 หรือ1 หรือ มากกว่า (NBR)
    '22	แฟ้มทารกแรกคลอด (NEW-BORNxxxxx.txt)	จำนวน 0 หรือ1 หรือ มากกว่า (NUT)
    '23	แฟ้มยาเสพติด (ACCIDENTxxxxx.txt)	จำนวน 0 หรือ1 หรือ มากกว่า (ACC)
    '24	แฟ้มตรวจสุขภาพ (SURVEILxxxxx.txt)	จำนวน 0 หรือ1 หรือ มากกว่า (SUR)
    '25	แฟ้มตรวจสุขภาพสตรี 3 โรค (WOMEN-CHECKxxxxx.txt)	จำนวน 0 หรือ1 หรือ มากกว่า (WOM)
    '26	แฟ้มการคัดกรองมะเร็งปากมดลูก (LABPAPxxxxx.txt)	จำนวน 0 หรือ1 หรือ มากกว่า (LAR)
    '27	แฟ้มการชันสูตรพลิกศพ (AUTOPSYxxxxx.txt)	จำนวน 0 หรือ1 หรือ มากกว่า (PON)
    '28	แฟ้มยานพาหนะ(บขส.)	จำนวน 0 หรือ1 หรือ มากกว่า (NBC)
    '29	แฟ้มทันตกรรม	จำนวน 0 หรือ1 หรือ มากกว่า (DEN)
    '30	แฟ้มการส่งเสริมป้องกัน	จำนวน 0 หรือ1 หรือ มากกว่า (SPP)
    '31	แฟ้มการดูแลผู้ป่วย NCD	จำนวน 0 หรือ1 หรือ มากกว่า (NCD)
    '32	แฟ้มการดูแลผู้ป่วย CHRONIC	จำนวน 0 หรือ1 หรือ มากกว่า (CHR)
    '33	แฟ้มโรคเรื้อรัง	จำนวน 0 หรือ1 หรือ มากกว่า (CHF)
    '34	แฟ้มค่าตอบแทน	จำนวน 0 หรือ1 หรือ มากกว่า (CMA)
    '35	แฟ้มการจำหน่าย	จำนวน 0 หรือ1 หรือ มากกว่า (DIS)
    '36	แฟ้มค่ารักษาพยาบาลแบบ Automatic	จำนวน 0 หรือ1 หรือ มากกว่า (icf)
    '37	แฟ้มค่ารักษาพยาบาลแบบ Fund based	จำนวน 0 หรือ1 หรือ มากกว่า (FUN)
    '38	แฟ้มการฟื้นฟูของผู้พิการ	จำนวน 0 หรือ1 หรือ มากกว่า (REH)
    '39	แฟ้มหมู่บ้าน	จำนวน 0 หรือ1 หรือ มากกว่า  (VIL)
    '40	แฟ้ม CMI	จำนวน 0 หรือ1 หรือ มากกว่า (CMS)
    '41	แฟ้มการรับผู้ป่วยใน	จำนวน 1 record ต่อ Episode (ADM)
    '42	แฟ้มการวินิจฉัยโรคผู้ป่วยใน	จำนวน 1 record ต่อICD10 หนึ่งชุด (DXI)
    '43	แฟ้มหัตถการผู้ป่วยใน	จำนวน 0 หรือ 1 หรือ มากกว่าrecord ต่อ ICD10 หนึ่งชุด (PXI)
    '44	แฟ้มยาผู้ป่วยใน	จำนวน 0 หรือ 1 หรือ มากกว่า recordต่อ Episodeแฟ้มเวชภัณฑ์ที่มิใช่ยาในผู้ป่วยใน (ONI)
    '46	แฟ้มค่ารักษาพยาบาลผู้ป่วยใน	จำนวน 0 หรือ 1 หรือ มากกว่าต่อคน


    Dim hom As String = ""
    Dim per As String = ""
    Dim pvd As String = ""
    Dim add As String = ""
    Dim rxa As String = ""
    Dim crd As String = ""
    Dim dth As String = ""
    Dim ser As String = ""
    Dim app As String = ""
    Dim dxo As String = ""
    Dim pxo As String = ""
    Dim rxo As String = ""
    Dim lab As String = ""
    Dim cho As String = ""
    Dim epi As String = ""
    Dim fpp As String = ""
    Dim pnt As String = ""
    Dim anc As String = ""
    Dim lbr As String = ""
    Dim nbr As String = ""
    Dim nut As String = ""
    Dim acc As String = ""
    Dim sur As String = ""
    Dim wom As String = ""
    Dim lar As String = ""
    Dim pon As String = ""
    Dim nbc As String = ""
    Dim den As String = ""
    Dim spp As String = ""
    Dim ncd As String = ""
    Dim chr As String = ""
    Dim chf As String = ""
    Dim cma As String = ""
    Dim dis As String = ""
    Dim icf As String = ""
    Dim fun As String = ""
    Dim reh As String = ""
    Dim vil As String = ""
    Dim cms As String = ""
    Dim adm As String = ""
    Dim dxi As String = ""
    Dim pxi As String = ""
    Dim rxi As String = ""
    Dim chi As String = ""


    Dim tmpAmountInput As String = ""
    Dim tmpFile As String = ""
    Dim tmpFileCheck As String = ""
    ''' <summary>
    ''' These counters are form-level fields. They keep their values between checks and return to
    ''' zero only when code sets them.
    ''' </summary>
    Dim tmpAmountAll As Integer = 0
    Dim tmpAmountNo As Integer = 0
    Dim tmpAmountNoSum As Integer = 0
    Dim tmpcheckType As String = ""
    Dim tmpHaveDATA As String = ""
    Dim tmpHaveFIELD As String = ""
    Dim tmpHaveFIELD2 As String = ""
    Dim tmpHaveFIELD2_1 As String = ""
    Dim tmpHaveFIELD2_2 As String = ""
    Dim tmpCheckToday As String = ""
    Dim tmpDecimal As String = ""
    Dim tmpField As String = ""
    Dim tmpErrorCode As String = ""
    Dim tmpS1 As String = ""
    Dim tmpS1_DATA As String = ""
    Dim tmpS3_DATA As String = ""
    Dim tmpMoreZeor As String = ""
    Dim tmpPtable As String = ""
    Dim tmpPfield As String = ""
    Dim tmpP_EXT As String = ""
    Dim tmptable2 As String = ""
    Dim tmpField2 As String = ""
    Dim tmpField2ext As String = ""
    Dim tmpSQL As String = ""
    ''' <summary>
    ''' Field initializers run before the New body, so this runs when the form is built. It needs at
    ''' least 8 characters with a numeric first four, or construction throws. For example,
    ''' "25670315" gives 2567 - 543 = 2024, then "0315" is appended to make "20240315". The "-"
    ''' converts the substring to a number, and "&amp;" turns the result back into text.
    ''' </summary>
    Dim tmpNow As String = MySQL_Sysdate.ToString.Substring(0, 4) - 543 & MySQL_Sysdate.ToString.Substring(4, 4)
    ''' <summary>
    ''' The same sysdate with all 14 digits, the year lowered by 543 as the stored dates hold it.
    ''' </summary>
    Dim tmpNow2 As String = MySQL_Sysdate.ToString.Substring(0, 4) - 543 & MySQL_Sysdate.ToString.Substring(4, 10)
    ''' <summary>
    ''' One DataSet lives for the whole life of the form, so tables added by one report run are
    ''' still present for the next unless cleared.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' With no As clause this field is typed Object, not inferred, so every member call on it is
    ''' late-bound.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource
    Dim tmpStatus As String = ""

    ''' <summary>
    ''' Field initializers, including the sysdate conversion, run before this call. Controls do not
    ''' exist until InitializeComponent returns, so nothing here may touch them earlier.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
