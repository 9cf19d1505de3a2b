' Declares the controls and private state of a Windows Forms form class: text and masked text
' boxes, list views with add and delete buttons, tab pages, group boxes, labels, picture boxes and
' many command buttons. Every control is a Friend WithEvents field, so handlers in the class can
' bind to it with Handles clauses, and other code in the same assembly can read it directly. The
' imports bring report viewing, printing, imaging, SQL type and zip archive namespaces into scope
' for the class's members. After the controls come a page counter with a list of streams, an
' edit-cancel flag, references to one list view item and three subitems, and a Boolean flag.
Imports System.IO

#Region "Imports report engine "
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Data.SqlTypes
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a different control instance to one of them
    ''' moves every Handles-bound handler to the new instance and detaches it from the old one.
    ''' </summary>
    Friend WithEvents txtHN As System.Windows.Forms.TextBox
    Friend WithEvents txtPID As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    ''' <summary>
    ''' A MaskedTextBox's Text may include or leave out mask literals and prompt characters,
    ''' depending on TextMaskFormat. MaskCompleted reports whether every required position has been
    ''' filled.
    ''' </summary>
    Friend WithEvents txtCID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtLName As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents txtSex As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtAGE As System.Windows.Forms.TextBox
    Friend WithEvents txtBIRTH As System.Windows.Forms.TextBox
    Friend WithEvents cmdDetail As System.Windows.Forms.Button
    Friend WithEvents cmdService As System.Windows.Forms.Button
    Friend WithEvents cmdSearhFromHome As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtCHIEFCOMP As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label8 As System.Windows.Forms.Label
    ''' <summary>
    ''' The service date and time are held in two separate masked boxes, so a full date and time
    ''' value comes from combining both Text values, each shaped by its own mask.
    ''' </summary>
    Friend WithEvents txtDATE_SERV As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmdDATE_SERV As System.Windows.Forms.Button
    Friend WithEvents txtTIME_SERV As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblINTYPE_OLD As System.Windows.Forms.Label
    Friend WithEvents lblINTYPE_NEW As System.Windows.Forms.Label
    Friend WithEvents lblSUB As System.Windows.Forms.Label
    Friend WithEvents lblMAIN As System.Windows.Forms.Label
    Friend WithEvents lblINSID As System.Windows.Forms.Label
    Friend WithEvents lblEXPIREDATE As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    ''' <summary>
    ''' A ListView shows subitem text as columns only in Details view with columns defined. Subitems
    ''' beyond the defined columns are stored but not displayed.
    ''' </summary>
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents txtPDx As System.Windows.Forms.TextBox
    Friend WithEvents txtPROCEDCODE As System.Windows.Forms.TextBox
    Friend WithEvents ListView3 As System.Windows.Forms.ListView
    Friend WithEvents cmdDiagDel As System.Windows.Forms.Button
    Friend WithEvents cmdDiagAdd As System.Windows.Forms.Button
    Friend WithEvents cmdDelPx As System.Windows.Forms.Button
    Friend WithEvents cmdAddPx As System.Windows.Forms.Button
    Friend WithEvents Label32 As System.Windows.Forms.Label
    ''' <summary>
    ''' Radio buttons are mutually exclusive only among siblings in the same parent container.
    ''' Checking one of these clears the other only while both share a parent.
    ''' </summary>
    Friend WithEvents optServPlace1 As System.Windows.Forms.RadioButton
    Friend WithEvents optServPlace2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents cmdVitalSign As System.Windows.Forms.Button
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents PanelPingpong As System.Windows.Forms.Panel
    Friend WithEvents Label95 As System.Windows.Forms.Label
    Friend WithEvents cmdPrintOther As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents cmdExam As System.Windows.Forms.Button
    Friend WithEvents cmdHxDrugOther As System.Windows.Forms.Button
    Friend WithEvents cmdLableLab As System.Windows.Forms.Button
    Friend WithEvents txtProviderLab As System.Windows.Forms.TextBox
    Friend WithEvents cboProviderLab As System.Windows.Forms.ComboBox
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents checkLabAll As System.Windows.Forms.CheckBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents chkNoName As System.Windows.Forms.CheckBox
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents cmdThaiRefer As System.Windows.Forms.Button
    Friend WithEvents lblDeath As System.Windows.Forms.Label
    Friend WithEvents cmdRehab As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdComServ As System.Windows.Forms.Button
    Friend WithEvents STATUS_NHSO As System.Windows.Forms.Label
    Friend WithEvents cmdHealthStatus As System.Windows.Forms.Button
    ''' <summary>
    ''' A NotifyIcon stays in the notification area until its Visible is set to False or it is
    ''' disposed.
    ''' </summary>
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents txtDose2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDose1 As System.Windows.Forms.TextBox
    Friend WithEvents ListView15 As System.Windows.Forms.ListView
    Friend WithEvents ListView99 As System.Windows.Forms.ListView
    Friend WithEvents txtDoseCode As System.Windows.Forms.TextBox
    Friend WithEvents txtDrugAmountEdit As System.Windows.Forms.TextBox
    Friend WithEvents cmdPI As System.Windows.Forms.Button
    Friend WithEvents cmdFingerPrint As System.Windows.Forms.Button
    Friend WithEvents cmdObserv As System.Windows.Forms.Button
    Friend WithEvents cmdChronic As System.Windows.Forms.Button
    Friend WithEvents picSmoke As System.Windows.Forms.PictureBox
    Friend WithEvents picAlcohol As System.Windows.Forms.PictureBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents txtVerCODE As System.Windows.Forms.TextBox
    Friend WithEvents cmdLabResult As System.Windows.Forms.Button
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal. Setting it outside Minimum to Maximum throws
    ''' ArgumentOutOfRangeException, while typed text is clamped into that range when validated.
    ''' </summary>
    Friend WithEvents txtProcedAmount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents txtPayAmount As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Despite its txt prefix, this is declared as a Label, so it only displays text. The
    ''' lblAddress field below is the reverse: a TextBox the user can type into.
    ''' </summary>
    Friend WithEvents txtDrugPAY As System.Windows.Forms.Label
    Friend WithEvents lblAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtDrugPayprice As System.Windows.Forms.TextBox
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents lblClaim As System.Windows.Forms.Label
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents cmdDtx As System.Windows.Forms.Button
    Friend WithEvents cmdVercodeSave As System.Windows.Forms.Button
    Friend WithEvents lblModel As System.Windows.Forms.Label








    ''' <summary>
    ''' Starts at 0 like any Integer field. If used as an index into m_streams, the valid range is 0
    ''' to m_streams.Count - 1. With a list of 3 streams, 3 is already past the end.
    ''' </summary>
    Private m_currentPageIndex As Integer
    ''' <summary>
    ''' Nothing until assigned, so reading Count before that throws NullReferenceException. Streams
    ''' are IDisposable, so those held here keep their underlying resources until they are closed.
    ''' </summary>
    Private m_streams As IList(Of Stream)


    ''' <summary>
    ''' Starts as False, as every Boolean field does, until code sets it.
    ''' </summary>
    Private bCancelEdit As Boolean

    ''' <summary>
    ''' These hold references, not copies, so setting Text on a held subitem changes the cell shown
    ''' in its list view. All three start as Nothing. A held subitem still refers to its old object
    ''' after its item is removed from the list.
    ''' </summary>
    Private CurrentSB As ListViewItem.ListViewSubItem
    Private CurrentSB2 As ListViewItem.ListViewSubItem
    Private CurrentSB3 As ListViewItem.ListViewSubItem
    ''' <summary>
    ''' Starts as Nothing. Once this item is removed from its ListView, its Index returns -1 and its
    ''' ListView property returns Nothing, even though this field still holds it.
    ''' </summary>
    Private CurrentItem As ListViewItem

    ''' <summary>
    ''' A plain Boolean field, not a CheckBox control despite the chk prefix. It starts as False.
    ''' </summary>
    Private chkDrugAmount As Boolean





End Class
