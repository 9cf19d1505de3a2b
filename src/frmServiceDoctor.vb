' Declares the controls and form-level state of a Windows Forms form: check boxes with edit
' buttons, a combo box and masked box, text boxes for body measurements, vital signs, complaint
' and doses, list views with an image list, and several buttons. Being a partial class, it adds no
' logic of its own. The private fields after the controls hold state that other members share, and
' each starts at its type's default until assigned.
Imports System.IO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Controls declared WithEvents can raise events to any method whose Handles clause names them,
    ''' so renaming one of these fields also requires updating those Handles clauses.
    ''' </summary>
    Friend WithEvents editAccident As System.Windows.Forms.Button
    Friend WithEvents editRefer As System.Windows.Forms.Button
    Friend WithEvents chkREFERIN As System.Windows.Forms.CheckBox
    Friend WithEvents chkACCIDENT As System.Windows.Forms.CheckBox
    Friend WithEvents cboTYPEIN As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' A MaskedTextBox, unlike the plain TextBox fields below, can restrict what is typed to the
    ''' pattern set in its Mask property.
    ''' </summary>
    Friend WithEvents txtTYPEIN As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    ''' <summary>
    ''' These measurement and vital-sign boxes hold text, so any arithmetic on their values must
    ''' convert them first and cope with empty or non-numeric input.
    ''' </summary>
    Friend WithEvents txtHEADCIRCUM As System.Windows.Forms.TextBox
    Friend WithEvents txtWAIST_CM As System.Windows.Forms.TextBox
    Friend WithEvents txtHEIGHT As System.Windows.Forms.TextBox
    Friend WithEvents txtWEIGHT As System.Windows.Forms.TextBox
    Friend WithEvents txtRR As System.Windows.Forms.TextBox
    Friend WithEvents txtPR As System.Windows.Forms.TextBox
    Friend WithEvents txtDBP As System.Windows.Forms.TextBox
    Friend WithEvents txtSBP As System.Windows.Forms.TextBox
    Friend WithEvents txtBTEMP As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtCHIEFCOMP As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents txtDose2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDose1 As System.Windows.Forms.TextBox
    Friend WithEvents ListView15 As System.Windows.Forms.ListView
    Friend WithEvents txtDrugAmountEdit As System.Windows.Forms.TextBox
    Friend WithEvents txtDoseCode As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ListView99 As System.Windows.Forms.ListView
    Friend WithEvents cmdPI As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents cmdDtx As System.Windows.Forms.Button
    Friend WithEvents cmdLabResult As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Label29 As System.Windows.Forms.Label


    ''' <summary>
    ''' A class-level Dim is private; this Integer starts at 0.
    ''' </summary>
    Dim m_currentPageIndex As Integer
    ''' <summary>
    ''' Stays Nothing until assigned, so members reading it must not assume a list exists.
    ''' </summary>
    Dim m_streams As IList(Of Stream)

    ''' <summary>
    ''' A Boolean field starts as False.
    ''' </summary>
    Dim bCancelEdit As Boolean '----true=ยกเลิก refer, false--ยืนยัน refer

    ''' <summary>
    ''' These subitem and item references start as Nothing and keep whatever was last stored until
    ''' overwritten.
    ''' </summary>
    Dim CurrentSB As System.Windows.Forms.ListViewItem.ListViewSubItem  '----used to store a Subitem when mouse is moved '----
    Dim CurrentSB2 As System.Windows.Forms.ListViewItem.ListViewSubItem  '----used to store a Subitem when mouse is moved '----
    Dim CurrentSB3 As System.Windows.Forms.ListViewItem.ListViewSubItem  '----used to store a Subitem when mouse is moved '----
    Dim CurrentItem As System.Windows.Forms.ListViewItem  '----used to store an Item when mouse is moved '----
    ''' <summary>
    ''' Starts as False like any Boolean field.
    ''' </summary>
    Dim chkDrugAmount As Boolean

End Class
