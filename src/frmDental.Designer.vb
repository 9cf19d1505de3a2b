Partial Class frmDental
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPTEETH As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtDEXTRACT As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDFILLING As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDCARIES As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDTEETH As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtPEXTRACT As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPFILLING As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtPCARIES As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtDATE_SERV As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtNEED_PEXTRACT As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtNEED_DFILLING As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtNEED_PFILLING As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtNEED_SEALANT As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtNEED_SCALING As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents optNEED_SCALING2 As System.Windows.Forms.RadioButton
    Friend WithEvents optNEED_SCALING1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtNEED_FLUORIDE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents optNEED_FLUORIDE2 As System.Windows.Forms.RadioButton
    Friend WithEvents optNEED_FLUORIDE1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtPROSTHESIS_PROST As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDental))
        Me.txtDATE_SERV = New System.Windows.Forms.MaskedTextBox()
        Me.txtDENTTYPE = New System.Windows.Forms.MaskedTextBox()
        Me.cboDENTTYPE = New System.Windows.Forms.ComboBox()
        Me.txtSCHOOLTYPE = New System.Windows.Forms.MaskedTextBox()
        Me.cboSCHOOLTYPE = New System.Windows.Forms.ComboBox()
        Me.txtCLASS = New System.Windows.Forms.MaskedTextBox()
        Me.cboCLASS = New System.Windows.Forms.ComboBox()
        Me.txtPROVIDER = New System.Windows.Forms.TextBox()
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdDel = New System.Windows.Forms.Button()
        Me.cmdPrintReport2 = New System.Windows.Forms.Button()
        Me.lblErrorCode = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.txtPERMANENT_PROST = New System.Windows.Forms.TextBox()
        Me.txtPERMANENT_PERMA = New System.Windows.Forms.TextBox()
        Me.txtNPROSTHESIS = New System.Windows.Forms.MaskedTextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.optNPROSTHESIS4 = New System.Windows.Forms.RadioButton()
        Me.optNPROSTHESIS3 = New System.Windows.Forms.RadioButton()
        Me.optNPROSTHESIS2 = New System.Windows.Forms.RadioButton()
        Me.optNPROSTHESIS1 = New System.Windows.Forms.RadioButton()
        Me.txtNEED_DEXTRACT = New System.Windows.Forms.TextBox()
        Me.txtGUM1 = New System.Windows.Forms.MaskedTextBox()
        Me.txtGUM2 = New System.Windows.Forms.MaskedTextBox()
        Me.cboGUM1 = New System.Windows.Forms.ComboBox()
        Me.cboGUM4 = New System.Windows.Forms.ComboBox()
        Me.txtGUM4 = New System.Windows.Forms.MaskedTextBox()
        Me.cboGUM5 = New System.Windows.Forms.ComboBox()
        Me.txtGUM5 = New System.Windows.Forms.MaskedTextBox()
        Me.cboGUM6 = New System.Windows.Forms.ComboBox()
        Me.txtGUM6 = New System.Windows.Forms.MaskedTextBox()
        Me.cboGUM3 = New System.Windows.Forms.ComboBox()
        Me.txtGUM3 = New System.Windows.Forms.MaskedTextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtPTEETH = New System.Windows.Forms.TextBox()
        Me.txtDEXTRACT = New System.Windows.Forms.TextBox()
        Me.txtDFILLING = New System.Windows.Forms.TextBox()
        Me.txtDCARIES = New System.Windows.Forms.TextBox()
        Me.txtDTEETH = New System.Windows.Forms.TextBox()
        Me.txtPEXTRACT = New System.Windows.Forms.TextBox()
        Me.txtPFILLING = New System.Windows.Forms.TextBox()
        Me.txtPCARIES = New System.Windows.Forms.TextBox()
        Me.txtNEED_PEXTRACT = New System.Windows.Forms.TextBox()
        Me.txtNEED_DFILLING = New System.Windows.Forms.TextBox()
        Me.txtNEED_PFILLING = New System.Windows.Forms.TextBox()
        Me.txtNEED_SEALANT = New System.Windows.Forms.TextBox()
        Me.txtNEED_SCALING = New System.Windows.Forms.MaskedTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optNEED_SCALING2 = New System.Windows.Forms.RadioButton()
        Me.optNEED_SCALING1 = New System.Windows.Forms.RadioButton()
        Me.txtNEED_FLUORIDE = New System.Windows.Forms.MaskedTextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.optNEED_FLUORIDE2 = New System.Windows.Forms.RadioButton()
        Me.optNEED_FLUORIDE1 = New System.Windows.Forms.RadioButton()
        Me.txtPROSTHESIS_PROST = New System.Windows.Forms.TextBox()
        Me.cboGUM2 = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDATE_SERV
        '
        Me.txtDATE_SERV.Location = New System.Drawing.Point(104, 6)
        Me.txtDATE_SERV.Name = "txtDATE_SERV"
        Me.txtDATE_SERV.Size = New System.Drawing.Size(136, 25)
        Me.txtDATE_SERV.TabIndex = 0
        Me.txtDATE_SERV.Mask = "00/00/0000"
        Me.txtDATE_SERV.ValidatingType = GetType(Date)
        '
        'txtDENTTYPE
        '
        Me.txtDENTTYPE.Location = New System.Drawing.Point(344, 6)
        Me.txtDENTTYPE.Name = "txtDENTTYPE"
        Me.txtDENTTYPE.Size = New System.Drawing.Size(60, 25)
        Me.txtDENTTYPE.TabIndex = 1
        '
        'cboDENTTYPE
        '
        Me.cboDENTTYPE.Location = New System.Drawing.Point(408, 6)
        Me.cboDENTTYPE.Name = "cboDENTTYPE"
        Me.cboDENTTYPE.Size = New System.Drawing.Size(312, 25)
        Me.cboDENTTYPE.TabIndex = 2
        '
        'txtSCHOOLTYPE
        '
        Me.txtSCHOOLTYPE.Location = New System.Drawing.Point(104, 37)
        Me.txtSCHOOLTYPE.Name = "txtSCHOOLTYPE"
        Me.txtSCHOOLTYPE.Size = New System.Drawing.Size(60, 25)
        Me.txtSCHOOLTYPE.TabIndex = 3
        Me.txtSCHOOLTYPE.Mask = "0"
        '
        'cboSCHOOLTYPE
        '
        Me.cboSCHOOLTYPE.Location = New System.Drawing.Point(168, 37)
        Me.cboSCHOOLTYPE.Name = "cboSCHOOLTYPE"
        Me.cboSCHOOLTYPE.Size = New System.Drawing.Size(312, 25)
        Me.cboSCHOOLTYPE.TabIndex = 4
        '
        'txtCLASS
        '
        Me.txtCLASS.Location = New System.Drawing.Point(584, 37)
        Me.txtCLASS.Name = "txtCLASS"
        Me.txtCLASS.Size = New System.Drawing.Size(60, 25)
        Me.txtCLASS.TabIndex = 5
        '
        'cboCLASS
        '
        Me.cboCLASS.Location = New System.Drawing.Point(648, 37)
        Me.cboCLASS.Name = "cboCLASS"
        Me.cboCLASS.Size = New System.Drawing.Size(312, 25)
        Me.cboCLASS.TabIndex = 6
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.Location = New System.Drawing.Point(104, 68)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(60, 25)
        Me.txtPROVIDER.TabIndex = 7
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.Location = New System.Drawing.Point(168, 68)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(312, 25)
        Me.cboPROVIDER.TabIndex = 8
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtPTEETH)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.txtPCARIES)
        Me.GroupBox1.Controls.Add(Me.Label38)
        Me.GroupBox1.Controls.Add(Me.txtPFILLING)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.txtPEXTRACT)
        Me.GroupBox1.Controls.Add(Me.Label45)
        Me.GroupBox1.Controls.Add(Me.txtDTEETH)
        Me.GroupBox1.Controls.Add(Me.Label44)
        Me.GroupBox1.Controls.Add(Me.txtDCARIES)
        Me.GroupBox1.Controls.Add(Me.Label41)
        Me.GroupBox1.Controls.Add(Me.txtDFILLING)
        Me.GroupBox1.Controls.Add(Me.Label42)
        Me.GroupBox1.Controls.Add(Me.txtDEXTRACT)
        Me.GroupBox1.Controls.Add(Me.Label43)
        Me.GroupBox1.Controls.Add(Me.txtNEED_SEALANT)
        Me.GroupBox1.Controls.Add(Me.Label40)
        Me.GroupBox1.Controls.Add(Me.txtNEED_PFILLING)
        Me.GroupBox1.Controls.Add(Me.Label46)
        Me.GroupBox1.Controls.Add(Me.txtNEED_DFILLING)
        Me.GroupBox1.Controls.Add(Me.Label47)
        Me.GroupBox1.Controls.Add(Me.txtNEED_PEXTRACT)
        Me.GroupBox1.Controls.Add(Me.Label48)
        Me.GroupBox1.Controls.Add(Me.txtNEED_DEXTRACT)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.txtNPROSTHESIS)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.txtPERMANENT_PERMA)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtPERMANENT_PROST)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtPROSTHESIS_PROST)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtNEED_SCALING)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.txtNEED_FLUORIDE)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Panel4)
        Me.GroupBox1.Controls.Add(Me.txtGUM1)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.cboGUM1)
        Me.GroupBox1.Controls.Add(Me.txtGUM2)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.cboGUM2)
        Me.GroupBox1.Controls.Add(Me.txtGUM3)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.cboGUM3)
        Me.GroupBox1.Controls.Add(Me.txtGUM4)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboGUM4)
        Me.GroupBox1.Controls.Add(Me.txtGUM5)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cboGUM5)
        Me.GroupBox1.Controls.Add(Me.txtGUM6)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.cboGUM6)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 99)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(988, 338)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.Text = "ข้อมูลสภาวะช่องปาก"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(6, 441)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(110, 27)
        Me.cmdSave.TabIndex = 10
        Me.cmdSave.Text = "บันทึก"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdDel
        '
        Me.cmdDel.Location = New System.Drawing.Point(246, 441)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(110, 27)
        Me.cmdDel.TabIndex = 11
        Me.cmdDel.Text = "ลบ"
        Me.cmdDel.UseVisualStyleBackColor = True
        '
        'cmdPrintReport2
        '
        Me.cmdPrintReport2.Location = New System.Drawing.Point(486, 441)
        Me.cmdPrintReport2.Name = "cmdPrintReport2"
        Me.cmdPrintReport2.Size = New System.Drawing.Size(110, 27)
        Me.cmdPrintReport2.TabIndex = 12
        Me.cmdPrintReport2.Text = "พิมพ์"
        Me.cmdPrintReport2.UseVisualStyleBackColor = True
        '
        'lblErrorCode
        '
        Me.lblErrorCode.Location = New System.Drawing.Point(726, 441)
        Me.lblErrorCode.Name = "lblErrorCode"
        Me.lblErrorCode.Size = New System.Drawing.Size(230, 22)
        Me.lblErrorCode.TabIndex = 13
        '
        'ListView1
        '
        Me.ListView1.Location = New System.Drawing.Point(6, 472)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(988, 180)
        Me.ListView1.TabIndex = 14
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'txtPERMANENT_PROST
        '
        Me.txtPERMANENT_PROST.Location = New System.Drawing.Point(344, 177)
        Me.txtPERMANENT_PROST.Name = "txtPERMANENT_PROST"
        Me.txtPERMANENT_PROST.Size = New System.Drawing.Size(136, 25)
        Me.txtPERMANENT_PROST.TabIndex = 15
        '
        'txtPERMANENT_PERMA
        '
        Me.txtPERMANENT_PERMA.Location = New System.Drawing.Point(104, 177)
        Me.txtPERMANENT_PERMA.Name = "txtPERMANENT_PERMA"
        Me.txtPERMANENT_PERMA.Size = New System.Drawing.Size(136, 25)
        Me.txtPERMANENT_PERMA.TabIndex = 16
        '
        'txtNPROSTHESIS
        '
        Me.txtNPROSTHESIS.Location = New System.Drawing.Point(104, 146)
        Me.txtNPROSTHESIS.Name = "txtNPROSTHESIS"
        Me.txtNPROSTHESIS.Size = New System.Drawing.Size(60, 25)
        Me.txtNPROSTHESIS.TabIndex = 17
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.optNEED_SCALING1)
        Me.Panel2.Controls.Add(Me.optNEED_SCALING2)
        Me.Panel2.Location = New System.Drawing.Point(168, 207)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(277, 26)
        Me.Panel2.TabIndex = 18
        '
        'optNPROSTHESIS4
        '
        Me.optNPROSTHESIS4.Location = New System.Drawing.Point(590, 2)
        Me.optNPROSTHESIS4.Name = "optNPROSTHESIS4"
        Me.optNPROSTHESIS4.Size = New System.Drawing.Size(124, 22)
        Me.optNPROSTHESIS4.TabIndex = 19
        Me.optNPROSTHESIS4.Text = "4 : ไม่ต้องใส่"
        Me.optNPROSTHESIS4.UseVisualStyleBackColor = True
        '
        'optNPROSTHESIS3
        '
        Me.optNPROSTHESIS3.Location = New System.Drawing.Point(401, 2)
        Me.optNPROSTHESIS3.Name = "optNPROSTHESIS3"
        Me.optNPROSTHESIS3.Size = New System.Drawing.Size(187, 22)
        Me.optNPROSTHESIS3.TabIndex = 20
        Me.optNPROSTHESIS3.Text = "3 : ฟันเทียมทั้งปากล่าง"
        Me.optNPROSTHESIS3.UseVisualStyleBackColor = True
        '
        'optNPROSTHESIS2
        '
        Me.optNPROSTHESIS2.Location = New System.Drawing.Point(226, 2)
        Me.optNPROSTHESIS2.Name = "optNPROSTHESIS2"
        Me.optNPROSTHESIS2.Size = New System.Drawing.Size(173, 22)
        Me.optNPROSTHESIS2.TabIndex = 21
        Me.optNPROSTHESIS2.Text = "2 : ฟันเทียมทั้งปากบน"
        Me.optNPROSTHESIS2.UseVisualStyleBackColor = True
        '
        'optNPROSTHESIS1
        '
        Me.optNPROSTHESIS1.Location = New System.Drawing.Point(2, 2)
        Me.optNPROSTHESIS1.Name = "optNPROSTHESIS1"
        Me.optNPROSTHESIS1.Size = New System.Drawing.Size(222, 22)
        Me.optNPROSTHESIS1.TabIndex = 22
        Me.optNPROSTHESIS1.Text = "1 : ฟันเทียมทั้งปากบนและล่าง"
        Me.optNPROSTHESIS1.UseVisualStyleBackColor = True
        '
        'txtNEED_DEXTRACT
        '
        Me.txtNEED_DEXTRACT.Location = New System.Drawing.Point(104, 115)
        Me.txtNEED_DEXTRACT.Name = "txtNEED_DEXTRACT"
        Me.txtNEED_DEXTRACT.Size = New System.Drawing.Size(136, 25)
        Me.txtNEED_DEXTRACT.TabIndex = 23
        '
        'txtGUM1
        '
        Me.txtGUM1.Location = New System.Drawing.Point(104, 239)
        Me.txtGUM1.Name = "txtGUM1"
        Me.txtGUM1.Size = New System.Drawing.Size(60, 25)
        Me.txtGUM1.TabIndex = 24
        '
        'txtGUM2
        '
        Me.txtGUM2.Location = New System.Drawing.Point(584, 239)
        Me.txtGUM2.Name = "txtGUM2"
        Me.txtGUM2.Size = New System.Drawing.Size(60, 25)
        Me.txtGUM2.TabIndex = 25
        '
        'cboGUM1
        '
        Me.cboGUM1.Location = New System.Drawing.Point(168, 239)
        Me.cboGUM1.Name = "cboGUM1"
        Me.cboGUM1.Size = New System.Drawing.Size(312, 25)
        Me.cboGUM1.TabIndex = 26
        '
        'cboGUM4
        '
        Me.cboGUM4.Location = New System.Drawing.Point(648, 270)
        Me.cboGUM4.Name = "cboGUM4"
        Me.cboGUM4.Size = New System.Drawing.Size(312, 25)
        Me.cboGUM4.TabIndex = 27
        '
        'txtGUM4
        '
        Me.txtGUM4.Location = New System.Drawing.Point(584, 270)
        Me.txtGUM4.Name = "txtGUM4"
        Me.txtGUM4.Size = New System.Drawing.Size(60, 25)
        Me.txtGUM4.TabIndex = 28
        '
        'cboGUM5
        '
        Me.cboGUM5.Location = New System.Drawing.Point(168, 301)
        Me.cboGUM5.Name = "cboGUM5"
        Me.cboGUM5.Size = New System.Drawing.Size(312, 25)
        Me.cboGUM5.TabIndex = 29
        '
        'txtGUM5
        '
        Me.txtGUM5.Location = New System.Drawing.Point(104, 301)
        Me.txtGUM5.Name = "txtGUM5"
        Me.txtGUM5.Size = New System.Drawing.Size(60, 25)
        Me.txtGUM5.TabIndex = 30
        '
        'cboGUM6
        '
        Me.cboGUM6.Location = New System.Drawing.Point(648, 301)
        Me.cboGUM6.Name = "cboGUM6"
        Me.cboGUM6.Size = New System.Drawing.Size(312, 25)
        Me.cboGUM6.TabIndex = 31
        '
        'txtGUM6
        '
        Me.txtGUM6.Location = New System.Drawing.Point(584, 301)
        Me.txtGUM6.Name = "txtGUM6"
        Me.txtGUM6.Size = New System.Drawing.Size(60, 25)
        Me.txtGUM6.TabIndex = 32
        '
        'cboGUM3
        '
        Me.cboGUM3.Location = New System.Drawing.Point(168, 270)
        Me.cboGUM3.Name = "cboGUM3"
        Me.cboGUM3.Size = New System.Drawing.Size(312, 25)
        Me.cboGUM3.TabIndex = 33
        '
        'txtGUM3
        '
        Me.txtGUM3.Location = New System.Drawing.Point(104, 270)
        Me.txtGUM3.Name = "txtGUM3"
        Me.txtGUM3.Size = New System.Drawing.Size(60, 25)
        Me.txtGUM3.TabIndex = 34
        '
        'ToolTip1
        '
        '
        'txtPTEETH
        '
        Me.txtPTEETH.Location = New System.Drawing.Point(104, 22)
        Me.txtPTEETH.Name = "txtPTEETH"
        Me.txtPTEETH.Size = New System.Drawing.Size(136, 25)
        Me.txtPTEETH.TabIndex = 35
        '
        'txtDEXTRACT
        '
        Me.txtDEXTRACT.Location = New System.Drawing.Point(824, 53)
        Me.txtDEXTRACT.Name = "txtDEXTRACT"
        Me.txtDEXTRACT.Size = New System.Drawing.Size(136, 25)
        Me.txtDEXTRACT.TabIndex = 36
        '
        'txtDFILLING
        '
        Me.txtDFILLING.Location = New System.Drawing.Point(584, 53)
        Me.txtDFILLING.Name = "txtDFILLING"
        Me.txtDFILLING.Size = New System.Drawing.Size(136, 25)
        Me.txtDFILLING.TabIndex = 37
        '
        'txtDCARIES
        '
        Me.txtDCARIES.Location = New System.Drawing.Point(344, 53)
        Me.txtDCARIES.Name = "txtDCARIES"
        Me.txtDCARIES.Size = New System.Drawing.Size(136, 25)
        Me.txtDCARIES.TabIndex = 38
        '
        'txtDTEETH
        '
        Me.txtDTEETH.Location = New System.Drawing.Point(104, 53)
        Me.txtDTEETH.Name = "txtDTEETH"
        Me.txtDTEETH.Size = New System.Drawing.Size(136, 25)
        Me.txtDTEETH.TabIndex = 39
        '
        'txtPEXTRACT
        '
        Me.txtPEXTRACT.Location = New System.Drawing.Point(824, 22)
        Me.txtPEXTRACT.Name = "txtPEXTRACT"
        Me.txtPEXTRACT.Size = New System.Drawing.Size(136, 25)
        Me.txtPEXTRACT.TabIndex = 40
        '
        'txtPFILLING
        '
        Me.txtPFILLING.Location = New System.Drawing.Point(584, 22)
        Me.txtPFILLING.Name = "txtPFILLING"
        Me.txtPFILLING.Size = New System.Drawing.Size(136, 25)
        Me.txtPFILLING.TabIndex = 41
        '
        'txtPCARIES
        '
        Me.txtPCARIES.Location = New System.Drawing.Point(344, 22)
        Me.txtPCARIES.Name = "txtPCARIES"
        Me.txtPCARIES.Size = New System.Drawing.Size(136, 25)
        Me.txtPCARIES.TabIndex = 42
        '
        'txtNEED_PEXTRACT
        '
        Me.txtNEED_PEXTRACT.Location = New System.Drawing.Point(824, 84)
        Me.txtNEED_PEXTRACT.Name = "txtNEED_PEXTRACT"
        Me.txtNEED_PEXTRACT.Size = New System.Drawing.Size(136, 25)
        Me.txtNEED_PEXTRACT.TabIndex = 43
        '
        'txtNEED_DFILLING
        '
        Me.txtNEED_DFILLING.Location = New System.Drawing.Point(584, 84)
        Me.txtNEED_DFILLING.Name = "txtNEED_DFILLING"
        Me.txtNEED_DFILLING.Size = New System.Drawing.Size(136, 25)
        Me.txtNEED_DFILLING.TabIndex = 44
        '
        'txtNEED_PFILLING
        '
        Me.txtNEED_PFILLING.Location = New System.Drawing.Point(344, 84)
        Me.txtNEED_PFILLING.Name = "txtNEED_PFILLING"
        Me.txtNEED_PFILLING.Size = New System.Drawing.Size(136, 25)
        Me.txtNEED_PFILLING.TabIndex = 45
        '
        'txtNEED_SEALANT
        '
        Me.txtNEED_SEALANT.Location = New System.Drawing.Point(104, 84)
        Me.txtNEED_SEALANT.Name = "txtNEED_SEALANT"
        Me.txtNEED_SEALANT.Size = New System.Drawing.Size(136, 25)
        Me.txtNEED_SEALANT.TabIndex = 46
        '
        'txtNEED_SCALING
        '
        Me.txtNEED_SCALING.Location = New System.Drawing.Point(104, 208)
        Me.txtNEED_SCALING.Name = "txtNEED_SCALING"
        Me.txtNEED_SCALING.Size = New System.Drawing.Size(60, 25)
        Me.txtNEED_SCALING.TabIndex = 47
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.optNPROSTHESIS1)
        Me.Panel1.Controls.Add(Me.optNPROSTHESIS2)
        Me.Panel1.Controls.Add(Me.optNPROSTHESIS3)
        Me.Panel1.Controls.Add(Me.optNPROSTHESIS4)
        Me.Panel1.Location = New System.Drawing.Point(168, 145)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(718, 26)
        Me.Panel1.TabIndex = 48
        '
        'optNEED_SCALING2
        '
        Me.optNEED_SCALING2.Location = New System.Drawing.Point(170, 2)
        Me.optNEED_SCALING2.Name = "optNEED_SCALING2"
        Me.optNEED_SCALING2.Size = New System.Drawing.Size(103, 22)
        Me.optNEED_SCALING2.TabIndex = 49
        Me.optNEED_SCALING2.Text = "2 : ไม่ต้อง"
        Me.optNEED_SCALING2.UseVisualStyleBackColor = True
        '
        'optNEED_SCALING1
        '
        Me.optNEED_SCALING1.Location = New System.Drawing.Point(2, 2)
        Me.optNEED_SCALING1.Name = "optNEED_SCALING1"
        Me.optNEED_SCALING1.Size = New System.Drawing.Size(166, 22)
        Me.optNEED_SCALING1.TabIndex = 50
        Me.optNEED_SCALING1.Text = "1 : ต้องขูดหินน้ำลาย"
        Me.optNEED_SCALING1.UseVisualStyleBackColor = True
        '
        'txtNEED_FLUORIDE
        '
        Me.txtNEED_FLUORIDE.Location = New System.Drawing.Point(584, 208)
        Me.txtNEED_FLUORIDE.Name = "txtNEED_FLUORIDE"
        Me.txtNEED_FLUORIDE.Size = New System.Drawing.Size(60, 25)
        Me.txtNEED_FLUORIDE.TabIndex = 51
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.optNEED_FLUORIDE1)
        Me.Panel4.Controls.Add(Me.optNEED_FLUORIDE2)
        Me.Panel4.Location = New System.Drawing.Point(648, 207)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(298, 26)
        Me.Panel4.TabIndex = 52
        '
        'optNEED_FLUORIDE2
        '
        Me.optNEED_FLUORIDE2.Location = New System.Drawing.Point(191, 2)
        Me.optNEED_FLUORIDE2.Name = "optNEED_FLUORIDE2"
        Me.optNEED_FLUORIDE2.Size = New System.Drawing.Size(103, 22)
        Me.optNEED_FLUORIDE2.TabIndex = 53
        Me.optNEED_FLUORIDE2.Text = "2 : ไม่ต้อง"
        Me.optNEED_FLUORIDE2.UseVisualStyleBackColor = True
        '
        'optNEED_FLUORIDE1
        '
        Me.optNEED_FLUORIDE1.Location = New System.Drawing.Point(2, 2)
        Me.optNEED_FLUORIDE1.Name = "optNEED_FLUORIDE1"
        Me.optNEED_FLUORIDE1.Size = New System.Drawing.Size(187, 22)
        Me.optNEED_FLUORIDE1.TabIndex = 54
        Me.optNEED_FLUORIDE1.Text = "1 : ต้องเคลือบฟลูออไรด์"
        Me.optNEED_FLUORIDE1.UseVisualStyleBackColor = True
        '
        'txtPROSTHESIS_PROST
        '
        Me.txtPROSTHESIS_PROST.Location = New System.Drawing.Point(584, 177)
        Me.txtPROSTHESIS_PROST.Name = "txtPROSTHESIS_PROST"
        Me.txtPROSTHESIS_PROST.Size = New System.Drawing.Size(136, 25)
        Me.txtPROSTHESIS_PROST.TabIndex = 55
        '
        'cboGUM2
        '
        Me.cboGUM2.Location = New System.Drawing.Point(648, 239)
        Me.cboGUM2.Name = "cboGUM2"
        Me.cboGUM2.Size = New System.Drawing.Size(312, 25)
        Me.cboGUM2.TabIndex = 56
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(6, 10)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(96, 17)
        Me.Label33.TabIndex = 57
        Me.Label33.AutoSize = True
        Me.Label33.Text = "วันที่ตรวจ"
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(246, 10)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(96, 17)
        Me.Label35.TabIndex = 58
        Me.Label35.AutoSize = True
        Me.Label35.Text = "ประเภทผู้รับบริการ"
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(6, 41)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(96, 17)
        Me.Label36.TabIndex = 59
        Me.Label36.AutoSize = True
        Me.Label36.Text = "สถานศึกษา"
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(486, 41)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(96, 17)
        Me.Label30.TabIndex = 60
        Me.Label30.AutoSize = True
        Me.Label30.Text = "ชั้นเรียน"
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(6, 72)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(96, 17)
        Me.Label28.TabIndex = 61
        Me.Label28.AutoSize = True
        Me.Label28.Text = "ผู้ตรวจ"
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(6, 26)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(96, 17)
        Me.Label29.TabIndex = 62
        Me.Label29.AutoSize = True
        Me.Label29.Text = "ฟันแท้ (ซี่)"
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(246, 26)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(96, 17)
        Me.Label38.TabIndex = 63
        Me.Label38.AutoSize = True
        Me.Label38.Text = "ฟันแท้ผุ"
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(486, 26)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(96, 17)
        Me.Label39.TabIndex = 64
        Me.Label39.AutoSize = True
        Me.Label39.Text = "ฟันแท้อุด"
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(726, 26)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(96, 17)
        Me.Label45.TabIndex = 65
        Me.Label45.AutoSize = True
        Me.Label45.Text = "ฟันแท้ถอน"
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(6, 57)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(96, 17)
        Me.Label44.TabIndex = 66
        Me.Label44.AutoSize = True
        Me.Label44.Text = "ฟันน้ำนม (ซี่)"
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(246, 57)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(96, 17)
        Me.Label41.TabIndex = 67
        Me.Label41.AutoSize = True
        Me.Label41.Text = "ฟันน้ำนมผุ"
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(486, 57)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(96, 17)
        Me.Label42.TabIndex = 68
        Me.Label42.AutoSize = True
        Me.Label42.Text = "ฟันน้ำนมอุด"
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(726, 57)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(96, 17)
        Me.Label43.TabIndex = 69
        Me.Label43.AutoSize = True
        Me.Label43.Text = "ฟันน้ำนมถอน"
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(6, 88)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(96, 17)
        Me.Label40.TabIndex = 70
        Me.Label40.AutoSize = True
        Me.Label40.Text = "ต้องเคลือบหลุมร่อง"
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(246, 88)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(96, 17)
        Me.Label46.TabIndex = 71
        Me.Label46.AutoSize = True
        Me.Label46.Text = "ต้องอุดฟันแท้"
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(486, 88)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(96, 17)
        Me.Label47.TabIndex = 72
        Me.Label47.AutoSize = True
        Me.Label47.Text = "ต้องอุดฟันน้ำนม"
        '
        'Label48
        '
        Me.Label48.Location = New System.Drawing.Point(726, 88)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(96, 17)
        Me.Label48.TabIndex = 73
        Me.Label48.AutoSize = True
        Me.Label48.Text = "ต้องถอนฟันแท้"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(6, 119)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(96, 17)
        Me.Label26.TabIndex = 74
        Me.Label26.AutoSize = True
        Me.Label26.Text = "ต้องถอนฟันน้ำนม"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(6, 150)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(96, 17)
        Me.Label27.TabIndex = 75
        Me.Label27.AutoSize = True
        Me.Label27.Text = "ต้องใส่ฟันเทียม"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 181)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 17)
        Me.Label3.TabIndex = 76
        Me.Label3.AutoSize = True
        Me.Label3.Text = "คู่สบฟันแท้"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(246, 181)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 17)
        Me.Label4.TabIndex = 77
        Me.Label4.AutoSize = True
        Me.Label4.Text = "ฟันแท้กับฟันเทียม"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(486, 181)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 17)
        Me.Label5.TabIndex = 78
        Me.Label5.AutoSize = True
        Me.Label5.Text = "ฟันเทียมกับฟันเทียม"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 212)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 17)
        Me.Label6.TabIndex = 79
        Me.Label6.AutoSize = True
        Me.Label6.Text = "ขูดหินน้ำลาย"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(486, 212)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 17)
        Me.Label7.TabIndex = 80
        Me.Label7.AutoSize = True
        Me.Label7.Text = "เคลือบฟลูออไรด์"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 243)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 17)
        Me.Label8.TabIndex = 81
        Me.Label8.AutoSize = True
        Me.Label8.Text = "สภาวะเหงือก 1"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(486, 243)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(96, 17)
        Me.Label9.TabIndex = 82
        Me.Label9.AutoSize = True
        Me.Label9.Text = "สภาวะเหงือก 2"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(6, 274)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 17)
        Me.Label10.TabIndex = 83
        Me.Label10.AutoSize = True
        Me.Label10.Text = "สภาวะเหงือก 3"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(486, 274)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 17)
        Me.Label1.TabIndex = 84
        Me.Label1.AutoSize = True
        Me.Label1.Text = "สภาวะเหงือก 4"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 305)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 17)
        Me.Label2.TabIndex = 85
        Me.Label2.AutoSize = True
        Me.Label2.Text = "สภาวะเหงือก 5"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(486, 305)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(96, 17)
        Me.Label14.TabIndex = 86
        Me.Label14.AutoSize = True
        Me.Label14.Text = "สภาวะเหงือก 6"
        '
        'frmDental
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 662)
        Me.Controls.Add(Me.txtDATE_SERV)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.txtDENTTYPE)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.cboDENTTYPE)
        Me.Controls.Add(Me.txtSCHOOLTYPE)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.cboSCHOOLTYPE)
        Me.Controls.Add(Me.txtCLASS)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.cboCLASS)
        Me.Controls.Add(Me.txtPROVIDER)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.cboPROVIDER)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.cmdPrintReport2)
        Me.Controls.Add(Me.lblErrorCode)
        Me.Controls.Add(Me.ListView1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDental"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ข้อมูลทันตกรรม (DENTAL)"
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
