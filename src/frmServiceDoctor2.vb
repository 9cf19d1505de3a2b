' Declares the controls and a few private fields of a Windows Forms window that inherits Form and
' is managed by the designer. The controls are text boxes named for name, birth and age, masked
' boxes for a service date and time, and text boxes beside numbered labels spread over tab pages.
' It also has list views, combo boxes, panels and action buttons. Every control field is Friend
' WithEvents, so other code in the assembly can reach it, and a handler bound with a Handles
' clause follows the field whenever a new control is assigned to it. All fields start as Nothing,
' zero or False until set.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Generic names such as GroupBox1 and Label1 are kept as they stand. Renaming one through the
    ''' designer updates this declaration, but renaming it by hand breaks any Handles clause that
    ''' still uses the old name.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' txtAGE and txtBIRTH are plain TextBox controls, so whatever they hold arrives as a string
    ''' and must be parsed before it can be used as a number or a date.
    ''' </summary>
    Friend WithEvents txtAGE As System.Windows.Forms.TextBox
    Friend WithEvents txtBIRTH As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtLName As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdServiceQueue As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents STATUS_NHSO As System.Windows.Forms.Label
    Friend WithEvents lblINTYPE_OLD As System.Windows.Forms.Label
    Friend WithEvents lblINTYPE_NEW As System.Windows.Forms.Label
    Friend WithEvents lblSUB As System.Windows.Forms.Label
    Friend WithEvents lblMAIN As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    ''' <summary>
    ''' txtDATE_SERV is a MaskedTextBox, so its Text can include mask literals and prompt characters
    ''' unless TextMaskFormat excludes them. MaskCompleted reports whether every required position
    ''' has been filled.
    ''' </summary>
    Friend WithEvents txtDATE_SERV As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    ''' <summary>
    ''' txtTIME_SERV has the same mask behaviour as txtDATE_SERV, so a partly typed time still
    ''' returns a non-empty Text.
    ''' </summary>
    Friend WithEvents txtTIME_SERV As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtPROVIDER As System.Windows.Forms.TextBox
    ''' <summary>
    ''' With nothing chosen, cboPROVIDER has SelectedIndex -1 and SelectedItem Nothing. Check for
    ''' these before reading the selection.
    ''' </summary>
    Friend WithEvents cboPROVIDER As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents PanelPingpong As System.Windows.Forms.Panel
    Friend WithEvents Label95 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' A blank TextBox returns an empty string, not Nothing. Converting a blank box such as txtDBP2
    ''' with CInt throws, while Integer.TryParse returns False.
    ''' </summary>
    Friend WithEvents txtDBP2 As System.Windows.Forms.TextBox
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents txtSBP2 As System.Windows.Forms.TextBox
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents txtHEADCIRCUM As System.Windows.Forms.TextBox
    Friend WithEvents txtWAIST_CM As System.Windows.Forms.TextBox
    Friend WithEvents txtHEIGHT As System.Windows.Forms.TextBox
    Friend WithEvents txtWEIGHT As System.Windows.Forms.TextBox
    Friend WithEvents txtRR As System.Windows.Forms.TextBox
    Friend WithEvents txtPR As System.Windows.Forms.TextBox
    Friend WithEvents txtDBP As System.Windows.Forms.TextBox
    Friend WithEvents txtSBP As System.Windows.Forms.TextBox
    Friend WithEvents txtBTEMP As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' In each ListView, SubItems(0) of an item is the item's own text and column n is SubItems(n).
    ''' Reading a column index past an item's SubItems.Count throws.
    ''' </summary>
    Friend WithEvents ListView5 As System.Windows.Forms.ListView
    Friend WithEvents ListView6 As System.Windows.Forms.ListView
    Friend WithEvents txtDIAGTYPE As System.Windows.Forms.TextBox
    Friend WithEvents txtSdxDesc As System.Windows.Forms.TextBox
    Friend WithEvents ListView11 As System.Windows.Forms.ListView
    ''' <summary>
    ''' cboLabResult is a ComboBox. Its Text can differ from SelectedItem when the DropDownStyle
    ''' allows typing.
    ''' </summary>
    Friend WithEvents cboLabResult As System.Windows.Forms.ComboBox
    Friend WithEvents txtLABRESULT As System.Windows.Forms.TextBox
    Friend WithEvents lblLABUNIT As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents txtLABCODE As System.Windows.Forms.TextBox
    Friend WithEvents lblLabPrice As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents txtLAB As System.Windows.Forms.TextBox
    Friend WithEvents cmdLabSearch As System.Windows.Forms.Button
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents cmdLabDel As System.Windows.Forms.Button
    Friend WithEvents cmdLABADD As System.Windows.Forms.Button
    ''' <summary>
    ''' txtSumLabPrice and txtSumOtherPrice are editable TextBox controls. Any total shown in them
    ''' is text and can be changed by the user unless ReadOnly is set.
    ''' </summary>
    Friend WithEvents txtSumLabPrice As System.Windows.Forms.TextBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents ListView13 As System.Windows.Forms.ListView
    ''' <summary>
    ''' lblSumPayAll and lblSumPriceAll are labels, so their values are display text only and must
    ''' be parsed again before any arithmetic.
    ''' </summary>
    Friend WithEvents lblSumPayAll As System.Windows.Forms.Label
    Friend WithEvents lblSumPriceAll As System.Windows.Forms.Label
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents txtACTUALPAY As System.Windows.Forms.TextBox
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents Label80 As System.Windows.Forms.Label
    ''' <summary>
    ''' Setting Visible to False on PanelReferOut, or on PanelPingpong, also hides every control
    ''' that is a child of that panel.
    ''' </summary>
    Friend WithEvents PanelReferOut As System.Windows.Forms.Panel
    Friend WithEvents lblREFEROUTHOSP As System.Windows.Forms.Label
    Friend WithEvents cmdHospDeath As System.Windows.Forms.Button
    Friend WithEvents cboCAUSEOUT As System.Windows.Forms.ComboBox
    Friend WithEvents txtCAUSEOUT As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtREFEROUTHOSP As System.Windows.Forms.MaskedTextBox
    ''' <summary>
    ''' txtTYPEIN, txtCAUSEOUT and txtREFEROUTHOSP are MaskedTextBox controls too. An unfilled
    ''' position comes back as the prompt character when TextMaskFormat includes prompts.
    ''' </summary>
    Friend WithEvents txtTYPEIN As System.Windows.Forms.MaskedTextBox
    ''' <summary>
    ''' chkREFERIN raises CheckedChanged whether Checked is changed by the user or by code.
    ''' </summary>
    Friend WithEvents chkREFERIN As System.Windows.Forms.CheckBox
    Friend WithEvents cmdWarning As System.Windows.Forms.Button
    Friend WithEvents cmdAppoint As System.Windows.Forms.Button
    Friend WithEvents cmdLABappoint As System.Windows.Forms.Button
    Friend WithEvents ListView10 As System.Windows.Forms.ListView
    Friend WithEvents txtSumOtherPrice As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents cmdDtx As System.Windows.Forms.Button
    Friend WithEvents cmdLabResult As System.Windows.Forms.Button
    Friend WithEvents Label37 As System.Windows.Forms.Label

    'เกี่ยวกับ Diagnosis Code

    'Drug

    'LAB

    'Other

    'SumPrice and Pay

    Private m_currentPageIndex As Integer
    ''' <summary>
    ''' m_streams stays Nothing until a list is assigned, and m_currentPageIndex starts at 0.
    ''' Indexing the list with that value is valid only while the index is below Count. For example,
    ''' a three-item list accepts indexes 0 to 2.
    ''' </summary>
    Private m_streams As IList(Of System.IO.Stream)

    'Pingpong

    'ตู้ยา

    'Smartcard status

    Private bCancelEdit As Boolean

    ''' <summary>
    ''' A ListViewSubItem reference points at the live cell object. Setting CurrentSB.Text,
    ''' CurrentSB2.Text or CurrentSB3.Text changes what the ListView shows, with no separate
    ''' write-back. Each reference stays Nothing until assigned.
    ''' </summary>
    Private CurrentSB As ListViewItem.ListViewSubItem
    Private CurrentSB2 As ListViewItem.ListViewSubItem
    Private CurrentSB3 As ListViewItem.ListViewSubItem
    ''' <summary>
    ''' After CurrentItem is removed from its ListView, the reference still exists, but its Index
    ''' becomes -1 and its ListView property becomes Nothing.
    ''' </summary>
    Private CurrentItem As ListViewItem

    'Drug
    Private chkDrugAmount As Boolean

End Class
