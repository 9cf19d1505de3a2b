Partial Class frmHome
    Inherits System.Windows.Forms.Form

    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents cmdMap As System.Windows.Forms.Button
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtHouseSearch As System.Windows.Forms.TextBox
    Friend WithEvents cmdSearch1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkExpand As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblHID As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboHOUSETYPE As System.Windows.Forms.ComboBox
    Friend WithEvents txtHOUSETYPE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtSOISUB As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtHOUSE As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCONDO As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtROOMNO As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdVHVID As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents optLOCALTYPE2 As System.Windows.Forms.RadioButton
    Friend WithEvents optLOCALTYPE1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtNFAMILY As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cboCHANGWAT As System.Windows.Forms.ComboBox
    Friend WithEvents txtCHANGWAT As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cboAMPHUR As System.Windows.Forms.ComboBox
    Friend WithEvents txtAMPUR As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cboTAMBON As System.Windows.Forms.ComboBox
    Friend WithEvents txtTAMBON As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtVILLAGE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtVILLANAME As System.Windows.Forms.TextBox
    Friend WithEvents lblVILLANAME As System.Windows.Forms.Label
    Friend WithEvents txtROAD As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtSOIMAIN As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHome))
        Me.txtHouseSearch = New System.Windows.Forms.TextBox()
        Me.cmdSearch1 = New System.Windows.Forms.Button()
        Me.chkExpand = New System.Windows.Forms.CheckBox()
        Me.chkError = New System.Windows.Forms.CheckBox()
        Me.chkHomeShow = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.chkDelete = New System.Windows.Forms.CheckBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdAddHome = New System.Windows.Forms.Button()
        Me.cmdMap = New System.Windows.Forms.Button()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtHOUSE_ID = New System.Windows.Forms.MaskedTextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdSanitation = New System.Windows.Forms.Button()
        Me.cmdOUTDATE = New System.Windows.Forms.Button()
        Me.cldStartDate = New System.Windows.Forms.Button()
        Me.txtOUTDATE = New System.Windows.Forms.MaskedTextBox()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.lblHEADID = New System.Windows.Forms.Label()
        Me.lblVHVID = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtLOCATYPE = New System.Windows.Forms.MaskedTextBox()
        Me.lblWarnning = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.cmdAddPerson = New System.Windows.Forms.Button()
        Me.cmdPicture = New System.Windows.Forms.Button()
        Me.cmdCaptre = New System.Windows.Forms.Button()
        Me.cmdHEADID = New System.Windows.Forms.Button()
        Me.cmdVHVID = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.cmdDataError = New System.Windows.Forms.Button()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.txtUNIT_FOUND = New System.Windows.Forms.TextBox()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.txtDATE_SERV = New System.Windows.Forms.MaskedTextBox()
        Me.cmdDATE_SERV = New System.Windows.Forms.Button()
        Me.cmdSave2 = New System.Windows.Forms.Button()
        Me.cmdDel2 = New System.Windows.Forms.Button()
        Me.cmdAdd2 = New System.Windows.Forms.Button()
        Me.ListView3 = New System.Windows.Forms.ListView()
        Me.txtUNIT = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.txtFamilyVola = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.lblHID = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.cboHOUSETYPE = New System.Windows.Forms.ComboBox()
        Me.txtHOUSETYPE = New System.Windows.Forms.MaskedTextBox()
        Me.txtSOISUB = New System.Windows.Forms.TextBox()
        Me.txtHOUSE = New System.Windows.Forms.TextBox()
        Me.txtCONDO = New System.Windows.Forms.TextBox()
        Me.txtROOMNO = New System.Windows.Forms.TextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.optLOCALTYPE2 = New System.Windows.Forms.RadioButton()
        Me.optLOCALTYPE1 = New System.Windows.Forms.RadioButton()
        Me.txtNFAMILY = New System.Windows.Forms.MaskedTextBox()
        Me.cboCHANGWAT = New System.Windows.Forms.ComboBox()
        Me.txtCHANGWAT = New System.Windows.Forms.MaskedTextBox()
        Me.cboAMPHUR = New System.Windows.Forms.ComboBox()
        Me.txtAMPUR = New System.Windows.Forms.MaskedTextBox()
        Me.cboTAMBON = New System.Windows.Forms.ComboBox()
        Me.txtTAMBON = New System.Windows.Forms.MaskedTextBox()
        Me.txtVILLAGE = New System.Windows.Forms.MaskedTextBox()
        Me.txtVILLANAME = New System.Windows.Forms.TextBox()
        Me.txtROAD = New System.Windows.Forms.TextBox()
        Me.txtSOIMAIN = New System.Windows.Forms.TextBox()
        Me.cmdPrintReport1 = New System.Windows.Forms.Button()
        Me.txtLATITUDE = New System.Windows.Forms.TextBox()
        Me.txtLONGITUDE = New System.Windows.Forms.TextBox()
        Me.cmdUTM = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtHOME_TYPE = New System.Windows.Forms.MaskedTextBox()
        Me.cboHTYPE = New System.Windows.Forms.ComboBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.cmdOnline = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.txtTELEPHONE = New System.Windows.Forms.TextBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblVILLANAME = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtHouseSearch
        '
        Me.txtHouseSearch.Location = New System.Drawing.Point(104, 6)
        Me.txtHouseSearch.Name = "txtHouseSearch"
        Me.txtHouseSearch.Size = New System.Drawing.Size(136, 25)
        Me.txtHouseSearch.TabIndex = 0
        '
        'cmdSearch1
        '
        Me.cmdSearch1.Location = New System.Drawing.Point(246, 6)
        Me.cmdSearch1.Name = "cmdSearch1"
        Me.cmdSearch1.Size = New System.Drawing.Size(110, 27)
        Me.cmdSearch1.TabIndex = 1
        Me.cmdSearch1.Text = "ค้นหา"
        Me.cmdSearch1.UseVisualStyleBackColor = True
        '
        'chkExpand
        '
        Me.chkExpand.Location = New System.Drawing.Point(486, 6)
        Me.chkExpand.Name = "chkExpand"
        Me.chkExpand.Size = New System.Drawing.Size(230, 24)
        Me.chkExpand.TabIndex = 2
        Me.chkExpand.Text = "แสดงทั้งหมด"
        Me.chkExpand.UseVisualStyleBackColor = True
        '
        'chkError
        '
        Me.chkError.Location = New System.Drawing.Point(726, 6)
        Me.chkError.Name = "chkError"
        Me.chkError.Size = New System.Drawing.Size(230, 24)
        Me.chkError.TabIndex = 3
        Me.chkError.Text = "แสดงเฉพาะที่ผิดพลาด"
        Me.chkError.UseVisualStyleBackColor = True
        '
        'chkHomeShow
        '
        Me.chkHomeShow.Location = New System.Drawing.Point(6, 37)
        Me.chkHomeShow.Name = "chkHomeShow"
        Me.chkHomeShow.Size = New System.Drawing.Size(230, 24)
        Me.chkHomeShow.TabIndex = 4
        Me.chkHomeShow.Text = "แสดงรายการบ้าน"
        Me.chkHomeShow.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(246, 37)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(230, 24)
        Me.CheckBox1.TabIndex = 5
        Me.CheckBox1.Text = "เฉพาะบ้านที่ยังอยู่"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'chkDelete
        '
        Me.chkDelete.Location = New System.Drawing.Point(486, 37)
        Me.chkDelete.Name = "chkDelete"
        Me.chkDelete.Size = New System.Drawing.Size(230, 24)
        Me.chkDelete.TabIndex = 6
        Me.chkDelete.Text = "ลบบ้าน"
        Me.chkDelete.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(2, 2)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(89, 22)
        Me.RadioButton1.TabIndex = 7
        Me.RadioButton1.Text = "บ้านในเขต"
        Me.RadioButton1.UseVisualStyleBackColor = True
        Me.RadioButton1.Checked = True
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(93, 2)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(96, 22)
        Me.RadioButton2.TabIndex = 8
        Me.RadioButton2.Text = "บ้านนอกเขต"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(726, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(230, 22)
        Me.Label1.TabIndex = 9
        '
        'cmdAddHome
        '
        Me.cmdAddHome.Location = New System.Drawing.Point(6, 65)
        Me.cmdAddHome.Name = "cmdAddHome"
        Me.cmdAddHome.Size = New System.Drawing.Size(110, 27)
        Me.cmdAddHome.TabIndex = 10
        Me.cmdAddHome.Text = "เพิ่มบ้าน"
        Me.cmdAddHome.UseVisualStyleBackColor = True
        '
        'cmdMap
        '
        Me.cmdMap.Location = New System.Drawing.Point(246, 65)
        Me.cmdMap.Name = "cmdMap"
        Me.cmdMap.Size = New System.Drawing.Size(110, 27)
        Me.cmdMap.TabIndex = 11
        Me.cmdMap.Text = "แผนที่"
        Me.cmdMap.UseVisualStyleBackColor = True
        '
        'TreeView1
        '
        Me.TreeView1.Location = New System.Drawing.Point(6, 96)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(988, 180)
        Me.TreeView1.TabIndex = 12
        '
        'ListView1
        '
        Me.ListView1.Location = New System.Drawing.Point(6, 280)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(988, 180)
        Me.ListView1.TabIndex = 13
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblHID)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.TabControl1)
        Me.GroupBox1.Controls.Add(Me.lblWarnning)
        Me.GroupBox1.Controls.Add(Me.cmdAdd)
        Me.GroupBox1.Controls.Add(Me.cmdSanitation)
        Me.GroupBox1.Controls.Add(Me.cmdDataError)
        Me.GroupBox1.Controls.Add(Me.cmdOnline)
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.Button5)
        Me.GroupBox1.Controls.Add(Me.Button9)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 464)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(988, 635)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.Text = "ข้อมูลบ้าน"
        '
        'txtHOUSE_ID
        '
        Me.txtHOUSE_ID.Location = New System.Drawing.Point(104, 6)
        Me.txtHOUSE_ID.Name = "txtHOUSE_ID"
        Me.txtHOUSE_ID.Size = New System.Drawing.Size(136, 25)
        Me.txtHOUSE_ID.TabIndex = 15
        Me.txtHOUSE_ID.Mask = "0000-000000-0"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label28)
        Me.TabPage3.Controls.Add(Me.Button3)
        Me.TabPage3.Controls.Add(Me.cmdPrintReport1)
        Me.TabPage3.Controls.Add(Me.Panel3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 26)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(968, 485)
        Me.TabPage3.TabIndex = 16
        Me.TabPage3.Text = "แผนที่"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(246, 567)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(110, 27)
        Me.cmdAdd.TabIndex = 17
        Me.cmdAdd.Text = "บันทึก"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'cmdSanitation
        '
        Me.cmdSanitation.Location = New System.Drawing.Point(486, 567)
        Me.cmdSanitation.Name = "cmdSanitation"
        Me.cmdSanitation.Size = New System.Drawing.Size(110, 27)
        Me.cmdSanitation.TabIndex = 18
        Me.cmdSanitation.Text = "สุขาภิบาล"
        Me.cmdSanitation.UseVisualStyleBackColor = True
        '
        'cmdOUTDATE
        '
        Me.cmdOUTDATE.Location = New System.Drawing.Point(210, 6)
        Me.cmdOUTDATE.Name = "cmdOUTDATE"
        Me.cmdOUTDATE.Size = New System.Drawing.Size(30, 25)
        Me.cmdOUTDATE.TabIndex = 19
        Me.cmdOUTDATE.Text = "OUTDATE"
        Me.cmdOUTDATE.UseVisualStyleBackColor = True
        '
        'cldStartDate
        '
        Me.cldStartDate.Location = New System.Drawing.Point(246, 6)
        Me.cldStartDate.Name = "cldStartDate"
        Me.cldStartDate.Size = New System.Drawing.Size(30, 27)
        Me.cldStartDate.TabIndex = 20
        Me.cldStartDate.Text = "..."
        Me.cldStartDate.UseVisualStyleBackColor = True
        '
        'txtOUTDATE
        '
        Me.txtOUTDATE.Location = New System.Drawing.Point(104, 6)
        Me.txtOUTDATE.Name = "txtOUTDATE"
        Me.txtOUTDATE.Size = New System.Drawing.Size(102, 25)
        Me.txtOUTDATE.TabIndex = 21
        Me.txtOUTDATE.Mask = "00/00/0000"
        Me.txtOUTDATE.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtOUTDATE.ValidatingType = GetType(Date)
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(104, 6)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(136, 25)
        Me.DateTimePicker2.TabIndex = 22
        Me.DateTimePicker2.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtOUTDATE)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.cmdOUTDATE)
        Me.Panel1.Controls.Add(Me.DateTimePicker2)
        Me.Panel1.Controls.Add(Me.cldStartDate)
        Me.Panel1.Location = New System.Drawing.Point(6, 130)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(956, 43)
        Me.Panel1.TabIndex = 23
        Me.Panel1.Visible = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.WebBrowser1)
        Me.Panel3.Location = New System.Drawing.Point(6, 37)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(956, 336)
        Me.Panel3.TabIndex = 24
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(6, 6)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(944, 320)
        Me.WebBrowser1.TabIndex = 25
        '
        'lblHEADID
        '
        Me.lblHEADID.Location = New System.Drawing.Point(6, 68)
        Me.lblHEADID.Name = "lblHEADID"
        Me.lblHEADID.Size = New System.Drawing.Size(230, 22)
        Me.lblHEADID.TabIndex = 26
        '
        'lblVHVID
        '
        Me.lblVHVID.Location = New System.Drawing.Point(246, 68)
        Me.lblVHVID.Name = "lblVHVID"
        Me.lblVHVID.Size = New System.Drawing.Size(230, 22)
        Me.lblVHVID.TabIndex = 27
        '
        'cmdHEADID
        '
        Me.cmdHEADID.Location = New System.Drawing.Point(730, 66)
        Me.cmdHEADID.Name = "cmdHEADID"
        Me.cmdHEADID.Size = New System.Drawing.Size(115, 27)
        Me.cmdHEADID.TabIndex = 28
        Me.cmdHEADID.Text = "หัวหน้าครอบครัว"
        Me.cmdHEADID.UseVisualStyleBackColor = True
        '
        'cmdVHVID
        '
        Me.cmdVHVID.Location = New System.Drawing.Point(851, 66)
        Me.cmdVHVID.Name = "cmdVHVID"
        Me.cmdVHVID.Size = New System.Drawing.Size(110, 27)
        Me.cmdVHVID.TabIndex = 29
        Me.cmdVHVID.Text = "เลือก อสม."
        Me.cmdVHVID.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(6, 201)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(150, 150)
        Me.PictureBox1.TabIndex = 28
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'txtLOCATYPE
        '
        Me.txtLOCATYPE.Location = New System.Drawing.Point(344, 37)
        Me.txtLOCATYPE.Name = "txtLOCATYPE"
        Me.txtLOCATYPE.Size = New System.Drawing.Size(136, 25)
        Me.txtLOCATYPE.TabIndex = 29
        '
        'lblWarnning
        '
        Me.lblWarnning.Location = New System.Drawing.Point(6, 567)
        Me.lblWarnning.Name = "lblWarnning"
        Me.lblWarnning.Size = New System.Drawing.Size(230, 22)
        Me.lblWarnning.TabIndex = 30
        Me.lblWarnning.Text = "ข้อมูลไม่ครบ"
        '
        'Timer1
        '
        '
        'cmdAddPerson
        '
        Me.cmdAddPerson.Location = New System.Drawing.Point(6, 6)
        Me.cmdAddPerson.Name = "cmdAddPerson"
        Me.cmdAddPerson.Size = New System.Drawing.Size(110, 27)
        Me.cmdAddPerson.TabIndex = 31
        Me.cmdAddPerson.Text = "เพิ่มคน"
        Me.cmdAddPerson.UseVisualStyleBackColor = True
        '
        'cmdPicture
        '
        Me.cmdPicture.Location = New System.Drawing.Point(490, 6)
        Me.cmdPicture.Name = "cmdPicture"
        Me.cmdPicture.Size = New System.Drawing.Size(110, 27)
        Me.cmdPicture.TabIndex = 32
        Me.cmdPicture.Text = "รูปบ้าน"
        Me.cmdPicture.UseVisualStyleBackColor = True
        '
        'cmdCaptre
        '
        Me.cmdCaptre.Location = New System.Drawing.Point(606, 6)
        Me.cmdCaptre.Name = "cmdCaptre"
        Me.cmdCaptre.Size = New System.Drawing.Size(110, 27)
        Me.cmdCaptre.TabIndex = 33
        Me.cmdCaptre.Text = "ถ่ายภาพ"
        Me.cmdCaptre.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(246, 22)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(230, 22)
        Me.Label26.TabIndex = 32
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(344, 6)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(136, 25)
        Me.TextBox1.TabIndex = 33
        '
        'ImageList1
        '
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.cmdAddPerson)
        Me.TabPage4.Controls.Add(Me.cmdPicture)
        Me.TabPage4.Controls.Add(Me.cmdCaptre)
        Me.TabPage4.Controls.Add(Me.TextBox1)
        Me.TabPage4.Controls.Add(Me.Label13)
        Me.TabPage4.Controls.Add(Me.ListView2)
        Me.TabPage4.Controls.Add(Me.PictureBox1)
        Me.TabPage4.Controls.Add(Me.Panel5)
        Me.TabPage4.Location = New System.Drawing.Point(4, 26)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(968, 485)
        Me.TabPage4.TabIndex = 34
        Me.TabPage4.Text = "จำนวนคนในบ้าน (0)"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'ListView2
        '
        Me.ListView2.Location = New System.Drawing.Point(6, 37)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(956, 160)
        Me.ListView2.TabIndex = 35
        Me.ListView2.FullRowSelect = True
        Me.ListView2.GridLines = True
        Me.ListView2.HideSelection = False
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(246, 161)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(230, 22)
        Me.Label27.TabIndex = 36
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(6, 6)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(230, 22)
        Me.Label28.TabIndex = 37
        '
        'cmdDataError
        '
        Me.cmdDataError.Location = New System.Drawing.Point(726, 567)
        Me.cmdDataError.Name = "cmdDataError"
        Me.cmdDataError.Size = New System.Drawing.Size(110, 27)
        Me.cmdDataError.TabIndex = 38
        Me.cmdDataError.Text = "ข้อผิดพลาด"
        Me.cmdDataError.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(486, 22)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(230, 22)
        Me.Label29.TabIndex = 39
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.txtDATE_SERV)
        Me.TabPage5.Controls.Add(Me.Label12)
        Me.TabPage5.Controls.Add(Me.cmdDATE_SERV)
        Me.TabPage5.Controls.Add(Me.DateTimePicker1)
        Me.TabPage5.Controls.Add(Me.txtUNIT)
        Me.TabPage5.Controls.Add(Me.lblVILLANAME)
        Me.TabPage5.Controls.Add(Me.txtUNIT_FOUND)
        Me.TabPage5.Controls.Add(Me.Label11)
        Me.TabPage5.Controls.Add(Me.cmdAdd2)
        Me.TabPage5.Controls.Add(Me.cmdSave2)
        Me.TabPage5.Controls.Add(Me.cmdDel2)
        Me.TabPage5.Controls.Add(Me.ListView3)
        Me.TabPage5.Location = New System.Drawing.Point(4, 26)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(968, 485)
        Me.TabPage5.TabIndex = 40
        Me.TabPage5.Text = "สำรวจลูกน้ำยุงลาย"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'txtUNIT_FOUND
        '
        Me.txtUNIT_FOUND.Location = New System.Drawing.Point(584, 6)
        Me.txtUNIT_FOUND.Name = "txtUNIT_FOUND"
        Me.txtUNIT_FOUND.Size = New System.Drawing.Size(136, 25)
        Me.txtUNIT_FOUND.TabIndex = 41
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(104, 6)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(136, 25)
        Me.DateTimePicker1.TabIndex = 42
        Me.DateTimePicker1.Visible = False
        '
        'txtDATE_SERV
        '
        Me.txtDATE_SERV.Location = New System.Drawing.Point(104, 6)
        Me.txtDATE_SERV.Name = "txtDATE_SERV"
        Me.txtDATE_SERV.Size = New System.Drawing.Size(102, 25)
        Me.txtDATE_SERV.TabIndex = 43
        Me.txtDATE_SERV.Mask = "00/00/0000"
        Me.txtDATE_SERV.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATE_SERV.ValidatingType = GetType(Date)
        '
        'cmdDATE_SERV
        '
        Me.cmdDATE_SERV.Location = New System.Drawing.Point(210, 6)
        Me.cmdDATE_SERV.Name = "cmdDATE_SERV"
        Me.cmdDATE_SERV.Size = New System.Drawing.Size(30, 25)
        Me.cmdDATE_SERV.TabIndex = 44
        Me.cmdDATE_SERV.Text = "DATE_SERV"
        Me.cmdDATE_SERV.UseVisualStyleBackColor = True
        '
        'cmdSave2
        '
        Me.cmdSave2.Location = New System.Drawing.Point(246, 37)
        Me.cmdSave2.Name = "cmdSave2"
        Me.cmdSave2.Size = New System.Drawing.Size(110, 27)
        Me.cmdSave2.TabIndex = 45
        Me.cmdSave2.Text = "บันทึก"
        Me.cmdSave2.UseVisualStyleBackColor = True
        '
        'cmdDel2
        '
        Me.cmdDel2.Location = New System.Drawing.Point(486, 37)
        Me.cmdDel2.Name = "cmdDel2"
        Me.cmdDel2.Size = New System.Drawing.Size(110, 27)
        Me.cmdDel2.TabIndex = 46
        Me.cmdDel2.Text = "ลบ"
        Me.cmdDel2.UseVisualStyleBackColor = True
        '
        'cmdAdd2
        '
        Me.cmdAdd2.Location = New System.Drawing.Point(6, 37)
        Me.cmdAdd2.Name = "cmdAdd2"
        Me.cmdAdd2.Size = New System.Drawing.Size(110, 27)
        Me.cmdAdd2.TabIndex = 47
        Me.cmdAdd2.Text = "เพิ่ม"
        Me.cmdAdd2.UseVisualStyleBackColor = True
        '
        'ListView3
        '
        Me.ListView3.Location = New System.Drawing.Point(6, 68)
        Me.ListView3.Name = "ListView3"
        Me.ListView3.Size = New System.Drawing.Size(956, 200)
        Me.ListView3.TabIndex = 48
        Me.ListView3.FullRowSelect = True
        Me.ListView3.GridLines = True
        Me.ListView3.HideSelection = False
        Me.ListView3.UseCompatibleStateImageBehavior = False
        Me.ListView3.View = System.Windows.Forms.View.Details
        '
        'txtUNIT
        '
        Me.txtUNIT.Location = New System.Drawing.Point(344, 6)
        Me.txtUNIT.Name = "txtUNIT"
        Me.txtUNIT.Size = New System.Drawing.Size(136, 25)
        Me.txtUNIT.TabIndex = 49
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(246, 6)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(110, 27)
        Me.Button3.TabIndex = 50
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Text = "บันทึกภาพแผนที่"
        '
        'txtFamilyVola
        '
        Me.txtFamilyVola.Location = New System.Drawing.Point(584, 68)
        Me.txtFamilyVola.Name = "txtFamilyVola"
        Me.txtFamilyVola.Size = New System.Drawing.Size(136, 25)
        Me.txtFamilyVola.TabIndex = 51
        '
        'ToolTip1
        '
        '
        'lblHID
        '
        Me.lblHID.Location = New System.Drawing.Point(6, 22)
        Me.lblHID.Name = "lblHID"
        Me.lblHID.Size = New System.Drawing.Size(230, 22)
        Me.lblHID.TabIndex = 52
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(6, 48)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(976, 515)
        Me.TabControl1.TabIndex = 53
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtHOUSE_ID)
        Me.TabPage1.Controls.Add(Me.Label23)
        Me.TabPage1.Controls.Add(Me.txtHOUSE)
        Me.TabPage1.Controls.Add(Me.Label24)
        Me.TabPage1.Controls.Add(Me.txtVILLAGE)
        Me.TabPage1.Controls.Add(Me.Label25)
        Me.TabPage1.Controls.Add(Me.txtVILLANAME)
        Me.TabPage1.Controls.Add(Me.Label30)
        Me.TabPage1.Controls.Add(Me.txtROAD)
        Me.TabPage1.Controls.Add(Me.Label31)
        Me.TabPage1.Controls.Add(Me.txtSOIMAIN)
        Me.TabPage1.Controls.Add(Me.Label34)
        Me.TabPage1.Controls.Add(Me.txtSOISUB)
        Me.TabPage1.Controls.Add(Me.Label32)
        Me.TabPage1.Controls.Add(Me.txtCONDO)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.txtROOMNO)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.txtCHANGWAT)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.cboCHANGWAT)
        Me.TabPage1.Controls.Add(Me.txtAMPUR)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.cboAMPHUR)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.txtTAMBON)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.cboTAMBON)
        Me.TabPage1.Controls.Add(Me.txtTELEPHONE)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label27)
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(968, 485)
        Me.TabPage1.TabIndex = 54
        Me.TabPage1.Text = "ที่อยู่"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.txtHOUSETYPE)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.cboHOUSETYPE)
        Me.TabPage2.Controls.Add(Me.txtHOME_TYPE)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.cboHTYPE)
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.txtLOCATYPE)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.txtNFAMILY)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.lblHEADID)
        Me.TabPage2.Controls.Add(Me.lblVHVID)
        Me.TabPage2.Controls.Add(Me.cmdHEADID)
        Me.TabPage2.Controls.Add(Me.cmdVHVID)
        Me.TabPage2.Controls.Add(Me.txtFamilyVola)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.txtLATITUDE)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.txtLONGITUDE)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.cmdUTM)
        Me.TabPage2.Controls.Add(Me.Panel1)
        Me.TabPage2.Controls.Add(Me.Panel4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(968, 485)
        Me.TabPage2.TabIndex = 55
        Me.TabPage2.Text = "ข้อมูลบ้าน"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'cboHOUSETYPE
        '
        Me.cboHOUSETYPE.Location = New System.Drawing.Point(168, 6)
        Me.cboHOUSETYPE.Name = "cboHOUSETYPE"
        Me.cboHOUSETYPE.Size = New System.Drawing.Size(312, 25)
        Me.cboHOUSETYPE.TabIndex = 56
        '
        'txtHOUSETYPE
        '
        Me.txtHOUSETYPE.Location = New System.Drawing.Point(104, 6)
        Me.txtHOUSETYPE.Name = "txtHOUSETYPE"
        Me.txtHOUSETYPE.Size = New System.Drawing.Size(60, 25)
        Me.txtHOUSETYPE.TabIndex = 57
        Me.txtHOUSETYPE.Mask = "0"
        '
        'txtSOISUB
        '
        Me.txtSOISUB.Location = New System.Drawing.Point(104, 68)
        Me.txtSOISUB.Name = "txtSOISUB"
        Me.txtSOISUB.Size = New System.Drawing.Size(136, 25)
        Me.txtSOISUB.TabIndex = 58
        '
        'txtHOUSE
        '
        Me.txtHOUSE.Location = New System.Drawing.Point(344, 6)
        Me.txtHOUSE.Name = "txtHOUSE"
        Me.txtHOUSE.Size = New System.Drawing.Size(136, 25)
        Me.txtHOUSE.TabIndex = 59
        '
        'txtCONDO
        '
        Me.txtCONDO.Location = New System.Drawing.Point(344, 68)
        Me.txtCONDO.Name = "txtCONDO"
        Me.txtCONDO.Size = New System.Drawing.Size(136, 25)
        Me.txtCONDO.TabIndex = 60
        '
        'txtROOMNO
        '
        Me.txtROOMNO.Location = New System.Drawing.Point(584, 68)
        Me.txtROOMNO.Name = "txtROOMNO"
        Me.txtROOMNO.Size = New System.Drawing.Size(136, 25)
        Me.txtROOMNO.TabIndex = 61
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.optLOCALTYPE1)
        Me.Panel4.Controls.Add(Me.optLOCALTYPE2)
        Me.Panel4.Location = New System.Drawing.Point(6, 177)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(221, 26)
        Me.Panel4.TabIndex = 62
        '
        'optLOCALTYPE2
        '
        Me.optLOCALTYPE2.Location = New System.Drawing.Point(107, 2)
        Me.optLOCALTYPE2.Name = "optLOCALTYPE2"
        Me.optLOCALTYPE2.Size = New System.Drawing.Size(110, 22)
        Me.optLOCALTYPE2.TabIndex = 63
        Me.optLOCALTYPE2.Text = "นอกเขตเทศบาล"
        Me.optLOCALTYPE2.UseVisualStyleBackColor = True
        '
        'optLOCALTYPE1
        '
        Me.optLOCALTYPE1.Location = New System.Drawing.Point(2, 2)
        Me.optLOCALTYPE1.Name = "optLOCALTYPE1"
        Me.optLOCALTYPE1.Size = New System.Drawing.Size(103, 22)
        Me.optLOCALTYPE1.TabIndex = 64
        Me.optLOCALTYPE1.Text = "ในเขตเทศบาล"
        Me.optLOCALTYPE1.UseVisualStyleBackColor = True
        '
        'txtNFAMILY
        '
        Me.txtNFAMILY.Location = New System.Drawing.Point(584, 37)
        Me.txtNFAMILY.Name = "txtNFAMILY"
        Me.txtNFAMILY.Size = New System.Drawing.Size(136, 25)
        Me.txtNFAMILY.TabIndex = 65
        '
        'cboCHANGWAT
        '
        Me.cboCHANGWAT.Location = New System.Drawing.Point(168, 99)
        Me.cboCHANGWAT.Name = "cboCHANGWAT"
        Me.cboCHANGWAT.Size = New System.Drawing.Size(312, 25)
        Me.cboCHANGWAT.TabIndex = 66
        '
        'txtCHANGWAT
        '
        Me.txtCHANGWAT.Location = New System.Drawing.Point(104, 99)
        Me.txtCHANGWAT.Name = "txtCHANGWAT"
        Me.txtCHANGWAT.Size = New System.Drawing.Size(60, 25)
        Me.txtCHANGWAT.TabIndex = 67
        Me.txtCHANGWAT.Mask = "00"
        '
        'cboAMPHUR
        '
        Me.cboAMPHUR.Location = New System.Drawing.Point(104, 130)
        Me.cboAMPHUR.Name = "cboAMPHUR"
        Me.cboAMPHUR.Size = New System.Drawing.Size(136, 25)
        Me.cboAMPHUR.TabIndex = 68
        '
        'txtAMPUR
        '
        Me.txtAMPUR.Location = New System.Drawing.Point(584, 99)
        Me.txtAMPUR.Name = "txtAMPUR"
        Me.txtAMPUR.Size = New System.Drawing.Size(136, 25)
        Me.txtAMPUR.TabIndex = 69
        Me.txtAMPUR.Mask = "00"
        '
        'cboTAMBON
        '
        Me.cboTAMBON.Location = New System.Drawing.Point(408, 130)
        Me.cboTAMBON.Name = "cboTAMBON"
        Me.cboTAMBON.Size = New System.Drawing.Size(312, 25)
        Me.cboTAMBON.TabIndex = 70
        '
        'txtTAMBON
        '
        Me.txtTAMBON.Location = New System.Drawing.Point(344, 130)
        Me.txtTAMBON.Name = "txtTAMBON"
        Me.txtTAMBON.Size = New System.Drawing.Size(60, 25)
        Me.txtTAMBON.TabIndex = 71
        Me.txtTAMBON.Mask = "00"
        '
        'txtVILLAGE
        '
        Me.txtVILLAGE.Location = New System.Drawing.Point(584, 6)
        Me.txtVILLAGE.Name = "txtVILLAGE"
        Me.txtVILLAGE.Size = New System.Drawing.Size(136, 25)
        Me.txtVILLAGE.TabIndex = 72
        Me.txtVILLAGE.Mask = "00"
        '
        'txtVILLANAME
        '
        Me.txtVILLANAME.Location = New System.Drawing.Point(104, 37)
        Me.txtVILLANAME.Name = "txtVILLANAME"
        Me.txtVILLANAME.Size = New System.Drawing.Size(136, 25)
        Me.txtVILLANAME.TabIndex = 73
        '
        'txtROAD
        '
        Me.txtROAD.Location = New System.Drawing.Point(344, 37)
        Me.txtROAD.Name = "txtROAD"
        Me.txtROAD.Size = New System.Drawing.Size(136, 25)
        Me.txtROAD.TabIndex = 74
        '
        'txtSOIMAIN
        '
        Me.txtSOIMAIN.Location = New System.Drawing.Point(584, 37)
        Me.txtSOIMAIN.Name = "txtSOIMAIN"
        Me.txtSOIMAIN.Size = New System.Drawing.Size(136, 25)
        Me.txtSOIMAIN.TabIndex = 75
        '
        'cmdPrintReport1
        '
        Me.cmdPrintReport1.Location = New System.Drawing.Point(486, 6)
        Me.cmdPrintReport1.Name = "cmdPrintReport1"
        Me.cmdPrintReport1.Size = New System.Drawing.Size(110, 27)
        Me.cmdPrintReport1.TabIndex = 76
        Me.cmdPrintReport1.Text = "พิมพ์รายงาน"
        Me.cmdPrintReport1.UseVisualStyleBackColor = True
        '
        'txtLATITUDE
        '
        Me.txtLATITUDE.Location = New System.Drawing.Point(104, 99)
        Me.txtLATITUDE.Name = "txtLATITUDE"
        Me.txtLATITUDE.Size = New System.Drawing.Size(136, 25)
        Me.txtLATITUDE.TabIndex = 77
        '
        'txtLONGITUDE
        '
        Me.txtLONGITUDE.Location = New System.Drawing.Point(344, 99)
        Me.txtLONGITUDE.Name = "txtLONGITUDE"
        Me.txtLONGITUDE.Size = New System.Drawing.Size(136, 25)
        Me.txtLONGITUDE.TabIndex = 78
        '
        'cmdUTM
        '
        Me.cmdUTM.Location = New System.Drawing.Point(486, 99)
        Me.cmdUTM.Name = "cmdUTM"
        Me.cmdUTM.Size = New System.Drawing.Size(110, 27)
        Me.cmdUTM.TabIndex = 79
        Me.cmdUTM.Text = "UTM"
        Me.cmdUTM.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.RadioButton1)
        Me.Panel2.Controls.Add(Me.RadioButton2)
        Me.Panel2.Location = New System.Drawing.Point(6, 1103)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(193, 26)
        Me.Panel2.TabIndex = 80
        '
        'txtHOME_TYPE
        '
        Me.txtHOME_TYPE.Location = New System.Drawing.Point(584, 6)
        Me.txtHOME_TYPE.Name = "txtHOME_TYPE"
        Me.txtHOME_TYPE.Size = New System.Drawing.Size(136, 25)
        Me.txtHOME_TYPE.TabIndex = 81
        Me.txtHOME_TYPE.Text = "0"
        '
        'cboHTYPE
        '
        Me.cboHTYPE.Items.AddRange(New Object() {"", "1 = วัด", "2 =โรงเรียน", "3 = อบต./องค์กรท้องถิ่น", "4 = รพ.สต./รพ.", "5 = สถานที่ราชการอื่นๆ"})
        Me.cboHTYPE.Location = New System.Drawing.Point(104, 37)
        Me.cboHTYPE.Name = "cboHTYPE"
        Me.cboHTYPE.Size = New System.Drawing.Size(136, 25)
        Me.cboHTYPE.TabIndex = 82
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(246, 598)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(110, 27)
        Me.Button4.TabIndex = 83
        Me.Button4.Text = "ดูแผนที่"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.Location = New System.Drawing.Point(6, 355)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(956, 120)
        Me.Panel5.TabIndex = 84
        Me.Panel5.AutoScroll = True
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'cmdOnline
        '
        Me.cmdOnline.Location = New System.Drawing.Point(6, 598)
        Me.cmdOnline.Name = "cmdOnline"
        Me.cmdOnline.Size = New System.Drawing.Size(110, 27)
        Me.cmdOnline.TabIndex = 85
        Me.cmdOnline.Text = "ออนไลน์"
        Me.cmdOnline.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(486, 598)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(110, 27)
        Me.Button5.TabIndex = 86
        Me.Button5.Text = "ส่งออก"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'txtTELEPHONE
        '
        Me.txtTELEPHONE.Location = New System.Drawing.Point(104, 161)
        Me.txtTELEPHONE.Name = "txtTELEPHONE"
        Me.txtTELEPHONE.Size = New System.Drawing.Size(136, 25)
        Me.txtTELEPHONE.TabIndex = 87
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(726, 598)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(110, 27)
        Me.Button9.TabIndex = 88
        Me.Button9.Text = "ปรับปรุง"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Timer2
        '
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(6, 10)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(96, 17)
        Me.Label22.TabIndex = 89
        Me.Label22.AutoSize = True
        Me.Label22.Text = "ค้นหาบ้าน"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(6, 10)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(96, 17)
        Me.Label23.TabIndex = 90
        Me.Label23.AutoSize = True
        Me.Label23.Text = "รหัสบ้าน"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(246, 10)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(96, 17)
        Me.Label24.TabIndex = 91
        Me.Label24.AutoSize = True
        Me.Label24.Text = "บ้านเลขที่"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(486, 10)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(96, 17)
        Me.Label25.TabIndex = 92
        Me.Label25.AutoSize = True
        Me.Label25.Text = "หมู่ที่"
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(6, 41)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(96, 17)
        Me.Label30.TabIndex = 93
        Me.Label30.AutoSize = True
        Me.Label30.Text = "ชื่อหมู่บ้าน"
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(246, 41)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(96, 17)
        Me.Label31.TabIndex = 94
        Me.Label31.AutoSize = True
        Me.Label31.Text = "ถนน"
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(486, 41)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(96, 17)
        Me.Label34.TabIndex = 95
        Me.Label34.AutoSize = True
        Me.Label34.Text = "ซอยหลัก"
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(6, 72)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(96, 17)
        Me.Label32.TabIndex = 96
        Me.Label32.AutoSize = True
        Me.Label32.Text = "ซอยย่อย"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(246, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 17)
        Me.Label2.TabIndex = 97
        Me.Label2.AutoSize = True
        Me.Label2.Text = "อาคารชุด"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(486, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 17)
        Me.Label3.TabIndex = 98
        Me.Label3.AutoSize = True
        Me.Label3.Text = "ห้องเลขที่"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 103)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 17)
        Me.Label4.TabIndex = 99
        Me.Label4.AutoSize = True
        Me.Label4.Text = "จังหวัด"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(486, 103)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 17)
        Me.Label5.TabIndex = 100
        Me.Label5.AutoSize = True
        Me.Label5.Text = "อำเภอ"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(6, 134)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(96, 17)
        Me.Label9.TabIndex = 101
        Me.Label9.AutoSize = True
        Me.Label9.Text = "AMPHUR"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(246, 134)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 17)
        Me.Label8.TabIndex = 102
        Me.Label8.AutoSize = True
        Me.Label8.Text = "ตำบล"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 165)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 17)
        Me.Label7.TabIndex = 103
        Me.Label7.AutoSize = True
        Me.Label7.Text = "โทรศัพท์"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 17)
        Me.Label6.TabIndex = 104
        Me.Label6.AutoSize = True
        Me.Label6.Text = "ลักษณะบ้าน"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(486, 10)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(96, 17)
        Me.Label21.TabIndex = 105
        Me.Label21.AutoSize = True
        Me.Label21.Text = "ประเภทบ้าน"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(6, 41)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(96, 17)
        Me.Label20.TabIndex = 106
        Me.Label20.AutoSize = True
        Me.Label20.Text = "HTYPE"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(246, 41)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(96, 17)
        Me.Label19.TabIndex = 107
        Me.Label19.AutoSize = True
        Me.Label19.Text = "ที่ตั้ง"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(486, 41)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(96, 17)
        Me.Label18.TabIndex = 108
        Me.Label18.AutoSize = True
        Me.Label18.Text = "จำนวนครอบครัว"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(486, 72)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(96, 17)
        Me.Label17.TabIndex = 109
        Me.Label17.AutoSize = True
        Me.Label17.Text = "อสม.ดูแล"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(6, 103)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(96, 17)
        Me.Label16.TabIndex = 110
        Me.Label16.AutoSize = True
        Me.Label16.Text = "ละติจูด"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(246, 103)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(96, 17)
        Me.Label15.TabIndex = 111
        Me.Label15.AutoSize = True
        Me.Label15.Text = "ลองจิจูด"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(6, 10)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(96, 17)
        Me.Label14.TabIndex = 112
        Me.Label14.AutoSize = True
        Me.Label14.Text = "วันที่ย้ายออก"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(246, 10)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(96, 17)
        Me.Label13.TabIndex = 113
        Me.Label13.AutoSize = True
        Me.Label13.Text = "รูป"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(6, 10)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 17)
        Me.Label12.TabIndex = 114
        Me.Label12.AutoSize = True
        Me.Label12.Text = "วันที่สำรวจ"
        '
        'lblVILLANAME
        '
        Me.lblVILLANAME.Location = New System.Drawing.Point(246, 10)
        Me.lblVILLANAME.Name = "lblVILLANAME"
        Me.lblVILLANAME.Size = New System.Drawing.Size(96, 17)
        Me.lblVILLANAME.TabIndex = 115
        Me.lblVILLANAME.AutoSize = True
        Me.lblVILLANAME.Text = "ภาชนะที่สำรวจ"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(486, 10)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(96, 17)
        Me.Label11.TabIndex = 116
        Me.Label11.AutoSize = True
        Me.Label11.Text = "ภาชนะที่พบ"
        '
        'frmHome
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.txtHouseSearch)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.cmdSearch1)
        Me.Controls.Add(Me.chkExpand)
        Me.Controls.Add(Me.chkError)
        Me.Controls.Add(Me.chkHomeShow)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.chkDelete)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdAddHome)
        Me.Controls.Add(Me.cmdMap)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmHome"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ข้อมูลบ้าน"
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
