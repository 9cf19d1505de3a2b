' Declares the designer half of a partial Windows Forms class. It holds the form's controls (list
' views, charts, radio buttons, date pickers, timers) and a set of private strings and counters
' that start empty or zero. The constructor calls InitializeComponent to build the controls. Two
' timestamp strings are computed from the database clock when each instance is created. Dispose
' releases the component container before handing off to the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCheckData
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Chart2 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents ListView3 As System.Windows.Forms.ListView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdCheck As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents optChk1 As System.Windows.Forms.RadioButton
    Friend WithEvents optChk2 As System.Windows.Forms.RadioButton
    Friend WithEvents optChk3 As System.Windows.Forms.RadioButton
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Label6 As System.Windows.Forms.Label

    ''' <summary>
    ''' These working fields all start as an empty string or zero rather than Nothing, so code that
    ''' reads them before assigning can concatenate or compare without a null check.
    ''' </summary>
    Private tmpFile As String = ""
    Private tmpStep2 As String = ""
    Private tmpStep3 As String = ""
    Private tmpFileCheck As String = ""
    Private tmpAmount As Integer = 0
    Private tmpAmountAll As Integer = 0
    Private tmpAmountNo As Integer = 0
    Private tmpAmountNoSum As Integer = 0
    Private tmpcheckType As String = ""
    Private tmpHaveDATA As String = ""
    Private tmpHaveFIELD As String = ""
    Private tmpHaveFIELD2 As String = ""
    Private tmpHaveFIELD2_1 As String = ""
    Private tmpHaveFIELD2_2 As String = ""
    Private tmpCheckToday As String = ""
    Private tmpDecimal As String = ""
    Private tmpField As String = ""
    Private tmpErrorCode As String = ""
    Private tmpS1 As String = ""
    Private tmpS1_DATA As String = ""
    Private tmpS3_DATA As String = ""
    Private tmpMoreZeor As String = ""
    Private tmpPtable As String = ""
    Private tmpPfield As String = ""
    Private tmpP_EXT As String = ""
    Private tmptable2 As String = ""
    Private tmpField2 As String = ""
    Private tmpField2ext As String = ""
    Private tmpSQL As String = ""
    Private tmpSQL2 As String = ""
    Private tmpFileName As String = ""
    ''' <summary>
    ''' This initializer runs on each construction before the constructor body. It reads the first
    ''' four characters of MySQL_Sysdate as a number, subtracts 543, and appends the next four
    ''' characters. For example, a value starting "10000101" gives 457 &amp; "0101", which is
    ''' "4570101". A shorter leading number shortens the result, and a source under eight characters
    ''' makes Substring throw.
    ''' </summary>
    Private tmpNow As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(4, 4)
    ''' <summary>
    ''' This follows the same rule but keeps ten characters from index 4, so the source must have at
    ''' least fourteen characters.
    ''' </summary>
    Private tmpNow2 As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(4, 10)

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The check is skipped during finalizer-driven calls, where disposing is False, and
            ' when no container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Because this sits in Finally, the base form still disposes its handle even if
            ' disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
