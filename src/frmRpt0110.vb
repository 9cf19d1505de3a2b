' Declares the fields and setup of a Windows Forms form: two DateTimePickers, a ComboBox, two
' buttons, labels, a panel, and a TabControl with four TabPage fields and four ListView fields.
' Alongside the controls it keeps two DataSets, a Microsoft.Reporting.WinForms ReportDataSource, a
' month string, 253 string fields named F1 to F253 and four groups of Integer counters. The
' constructor only calls InitializeComponent. Dispose releases the designer's component container
' before the base form tears down its window and child controls. Every Dim here is a private
' instance field, so each open copy of the form has its own values.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRpt0110
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Field initializers such as dsRpt, the F strings and the counters run before this body, so
    ''' they are ready when InitializeComponent runs. The control fields stay Nothing until
    ''' InitializeComponent assigns them, so nothing may touch a control before that call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from the finalizer, and managed objects must
            ' not be touched then. components can be Nothing when the form holds no component that
            ' needs the container, so it is checked first.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form.Dispose releases the window handle and disposes the child controls. It
            ' must run last so the controls still exist while the container is cleaned up.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with a Handles clause attach to these controls. Assigning a new
    ''' control to one of these fields moves those handlers to the new control and detaches them
    ''' from the old one.
    ''' </summary>
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdProcess As System.Windows.Forms.Button
    ''' <summary>
    ''' TabPage1 to TabPage4 and ListView1 to ListView4 are separate fields, so adding a page or a
    ''' list means declaring a new field as well as creating the control.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents ListView3 As System.Windows.Forms.ListView
    Friend WithEvents ListView4 As System.Windows.Forms.ListView
    Friend WithEvents cmdPrintReport1 As System.Windows.Forms.Button
    Friend WithEvents cboMonthServ As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label

    ''' <summary>
    ''' Both DataSets are created once per form and are not recreated here. Tables added to them
    ''' stay until code clears or replaces them.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' The field is typed Object even though it holds a ReportDataSource. Reading its Name or Value
    ''' needs either a cast to ReportDataSource or late binding, and late binding does not compile
    ''' under Option Strict On.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource
    ''' <summary>
    ''' tmpMonth starts as an empty string, so it can be concatenated or compared before a month has
    ''' been chosen.
    ''' </summary>
    Dim tmpMonth As String = ""

    'ผู้มีสิทธิ์ในกลุ่ม
    Dim F1 As String = "", F2 As String = "", F3 As String = "", F4 As String = "", F5 As String = "", F6 As String = "", F7 As String = "", F8 As String = "", F9 As String = "", F10 As String = "", F11 As String = "", F12 As String = "", F13 As String = "", F14 As String = "", F15 As String = "", F16 As String = "", F17 As String = "", F18 As String = "", F19 As String = "", F20 As String = "", F21 As String = "", F22 As String = "", F23 As String = "", F24 As String = "", F25 As String = "", F26 As String = "", F27 As String = "", F28 As String = "", F29 As String = "", F30 As String = "", F31 As String = "", F32 As String = "", F33 As String = "", F34 As String = "", F35 As String = "", F36 As String = ""
    ''' <summary>
    ''' Every F field starts as an empty string, not Nothing. Concatenating or comparing them before
    ''' processing fills them in gives "" without a null check. They keep their values between runs
    ''' on the same form.
    ''' </summary>
    Dim F37 As String = "", F38 As String = "", F39 As String = "", F40 As String = "", F41 As String = "", F42 As String = "", F43 As String = "", F44 As String = "", F45 As String = ""
    ''' <summary>
    ''' The F fields are numbered without a gap from F1 to F253, spread over several Dim lines.
    ''' Adding one means picking the next free number, F254.
    ''' </summary>
    Dim F46 As String = "", F47 As String = "", F48 As String = "", F49 As String = "", F50 As String = "", F51 As String = "", F52 As String = "", F53 As String = "", F54 As String = "", F55 As String = "", F56 As String = "", F57 As String = "", F58 As String = "", F59 As String = "", F60 As String = "", F61 As String = ""
    Dim F62 As String = "", F63 As String = "", F64 As String = "", F65 As String = "", F66 As String = "", F67 As String = "", F68 As String = "", F69 As String = "", F70 As String = "", F71 As String = "", F72 As String = "", F73 As String = "", F74 As String = "", F75 As String = "", F76 As String = "", F77 As String = ""
    Dim F78 As String = "", F79 As String = "", F80 As String = "", F81 As String = "", F82 As String = "", F83 As String = "", F84 As String = "", F85 As String = "", F86 As String = "", F87 As String = "", F88 As String = "", F89 As String = "", F90 As String = "", F91 As String = "", F92 As String = "", F93 As String = ""
    Dim F94 As String = "", F95 As String = "", F96 As String = "", F97 As String = "", F98 As String = "", F99 As String = "", F100 As String = "", F101 As String = "", F102 As String = ""
    Dim F103 As String = "", F104 As String = "", F105 As String = "", F106 As String = "", F107 As String = "", F108 As String = "", F109 As String = "", F110 As String = "", F111 As String = "", F112 As String = "", F113 As String = "", F114 As String = "", F115 As String = "", F116 As String = "", F117 As String = "", F118 As String = ""
    Dim F119 As String = "", F120 As String = "", F121 As String = "", F122 As String = "", F123 As String = "", F124 As String = "", F125 As String = "", F126 As String = "", F127 As String = "", F128 As String = "", F129 As String = "", F130 As String = "", F131 As String = "", F132 As String = "", F133 As String = "", F134 As String = ""
    Dim F135 As String = "", F136 As String = "", F137 As String = "", F138 As String = "", F139 As String = "", F140 As String = "", F141 As String = "", F142 As String = "", F143 As String = "", F144 As String = "", F145 As String = "", F146 As String = "", F147 As String = "", F148 As String = "", F149 As String = "", F150 As String = ""
    Dim F151 As String = "", F152 As String = "", F153 As String = "", F154 As String = "", F155 As String = "", F156 As String = "", F157 As String = "", F158 As String = "", F159 As String = ""
    Dim F160 As String = "", F161 As String = "", F162 As String = "", F163 As String = "", F164 As String = "", F165 As String = "", F166 As String = "", F167 As String = "", F168 As String = "", F169 As String = "", F170 As String = "", F171 As String = "", F172 As String = "", F173 As String = "", F174 As String = "", F175 As String = ""
    Dim F176 As String = "", F177 As String = "", F178 As String = "", F179 As String = "", F180 As String = "", F181 As String = "", F182 As String = "", F183 As String = "", F184 As String = "", F185 As String = "", F186 As String = "", F187 As String = "", F188 As String = "", F189 As String = "", F190 As String = "", F191 As String = ""
    Dim F192 As String = "", F193 As String = "", F194 As String = "", F195 As String = "", F196 As String = "", F197 As String = "", F198 As String = "", F199 As String = "", F200 As String = "", F201 As String = "", F202 As String = "", F203 As String = "", F204 As String = "", F205 As String = "", F206 As String = "", F207 As String = ""
    Dim F208 As String = "", F209 As String = "", F210 As String = "", F211 As String = "", F212 As String = "", F213 As String = "", F214 As String = "", F215 As String = "", F216 As String = "", F217 As String = ""
    Dim F218 As String = "", F219 As String = "", F220 As String = "", F221 As String = "", F222 As String = "", F223 As String = "", F224 As String = "", F225 As String = "", F226 As String = "", F227 As String = "", F228 As String = "", F229 As String = "", F230 As String = "", F231 As String = "", F232 As String = "", F233 As String = ""
    Dim F234 As String = "", F235 As String = "", F236 As String = "", F237 As String = "", F238 As String = "", F239 As String = "", F240 As String = "", F241 As String = "", F242 As String = ""
    Dim F243 As String = "", F244 As String = "", F245 As String = "", F246 As String = "", F247 As String = "", F248 As String = "", F249 As String = "", F250 As String = "", F251 As String = "", F252 As String = "", F253 As String = ""


    ''' <summary>
    ''' Each part's counters are set to 0 when its list is filled again, so a second run on the same
    ''' open form starts its totals afresh. Integer overflow raises an OverflowException unless
    ''' integer checks are turned off in the project.
    ''' </summary>
    Dim sumF1 As Integer = 0
    ''' <summary>
    ''' This group has ten counters: sumF1 to sumF4 and sumF9 to sumF14. There is no sumF5 to sumF8,
    ''' so code that builds or loops over these names must skip that gap.
    ''' </summary>
    Dim sumF2 As Integer = 0
    Dim sumF3 As Integer = 0
    Dim sumF4 As Integer = 0
    Dim sumF9 As Integer = 0
    Dim sumF10 As Integer = 0
    Dim sumF11 As Integer = 0
    Dim sumF12 As Integer = 0
    Dim sumF13 As Integer = 0
    Dim sumF14 As Integer = 0

    'New sum
    Dim sumF2_1 As Integer = 0
    ''' <summary>
    ''' sumF2_1 and the other sumF2_ fields are separate variables from the single sumF2 above,
    ''' despite the shared prefix. This group has twelve counters: sumF2_1 to sumF2_4 and sumF2_9 to
    ''' sumF2_16, again with no 5 to 8.
    ''' </summary>
    Dim sumF2_2 As Integer = 0
    Dim sumF2_3 As Integer = 0
    Dim sumF2_4 As Integer = 0
    Dim sumF2_9 As Integer = 0
    Dim sumF2_10 As Integer = 0
    Dim sumF2_11 As Integer = 0
    Dim sumF2_12 As Integer = 0
    Dim sumF2_13 As Integer = 0
    Dim sumF2_14 As Integer = 0
    Dim sumF2_15 As Integer = 0
    Dim sumF2_16 As Integer = 0

    ''' <summary>
    ''' The sumF3_ group is complete from 1 to 16, unlike sumF2_, so the same index can appear here
    ''' with no matching sumF2_ field. For example, sumF3_5 has no sumF2_5.
    ''' </summary>
    Dim sumF3_1 As Integer = 0
    Dim sumF3_2 As Integer = 0
    Dim sumF3_3 As Integer = 0
    Dim sumF3_4 As Integer = 0
    Dim sumF3_5 As Integer = 0
    Dim sumF3_6 As Integer = 0
    Dim sumF3_7 As Integer = 0
    Dim sumF3_8 As Integer = 0
    Dim sumF3_9 As Integer = 0
    Dim sumF3_10 As Integer = 0
    Dim sumF3_11 As Integer = 0
    Dim sumF3_12 As Integer = 0
    Dim sumF3_13 As Integer = 0
    Dim sumF3_14 As Integer = 0
    Dim sumF3_15 As Integer = 0
    Dim sumF3_16 As Integer = 0

    ''' <summary>
    ''' The sumF4_ group also runs from 1 to 16 without gaps. Each counter starts at 0 and can hold
    ''' values up to 2,147,483,647.
    ''' </summary>
    Dim sumF4_1 As Integer = 0
    Dim sumF4_2 As Integer = 0
    Dim sumF4_3 As Integer = 0
    Dim sumF4_4 As Integer = 0
    Dim sumF4_5 As Integer = 0
    Dim sumF4_6 As Integer = 0
    Dim sumF4_7 As Integer = 0
    Dim sumF4_8 As Integer = 0
    Dim sumF4_9 As Integer = 0
    Dim sumF4_10 As Integer = 0
    Dim sumF4_11 As Integer = 0
    Dim sumF4_12 As Integer = 0
    Dim sumF4_13 As Integer = 0
    Dim sumF4_14 As Integer = 0
    Dim sumF4_15 As Integer = 0
    Dim sumF4_16 As Integer = 0

End Class
