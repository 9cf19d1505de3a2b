Partial Class frmNcdScreenPPEdit
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNcdScreenPPEdit))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtSERVPLACE = New System.Windows.Forms.MaskedTextBox()
        Me.lblSCREENPLACE = New System.Windows.Forms.Label()
        Me.cmdHospDeath = New System.Windows.Forms.Button()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.txtDATE_SERV = New System.Windows.Forms.MaskedTextBox()
        Me.txtSCREENPLACE = New System.Windows.Forms.MaskedTextBox()
        Me.cmdDATE_SERV = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.optServPlace2 = New System.Windows.Forms.RadioButton()
        Me.optServPlace1 = New System.Windows.Forms.RadioButton()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtPROVIDER = New System.Windows.Forms.TextBox()
        Me.cboBSTEST = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtBSTEST = New System.Windows.Forms.MaskedTextBox()
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtBSLEVEL = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtDBP_2 = New System.Windows.Forms.TextBox()
        Me.txtSBP_2 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtDBP_1 = New System.Windows.Forms.TextBox()
        Me.txtSBP_1 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtWAIST_CM = New System.Windows.Forms.TextBox()
        Me.txtHEIGHT = New System.Windows.Forms.TextBox()
        Me.txtWEIGHT = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtHTFAMILY = New System.Windows.Forms.MaskedTextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.optHTFAMILY9 = New System.Windows.Forms.RadioButton()
        Me.optHTFAMILY2 = New System.Windows.Forms.RadioButton()
        Me.optHTFAMILY1 = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDMFAMILY = New System.Windows.Forms.MaskedTextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.optDMFAMILY9 = New System.Windows.Forms.RadioButton()
        Me.optDMFAMILY2 = New System.Windows.Forms.RadioButton()
        Me.optDMFAMILY1 = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtALCOHOL = New System.Windows.Forms.MaskedTextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.optALCOHOL4 = New System.Windows.Forms.RadioButton()
        Me.optALCOHOL9 = New System.Windows.Forms.RadioButton()
        Me.optALCOHOL3 = New System.Windows.Forms.RadioButton()
        Me.optALCOHOL2 = New System.Windows.Forms.RadioButton()
        Me.optALCOHOL1 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSMOKE = New System.Windows.Forms.MaskedTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optSMOKE4 = New System.Windows.Forms.RadioButton()
        Me.optSMOKE9 = New System.Windows.Forms.RadioButton()
        Me.optSMOKE3 = New System.Windows.Forms.RadioButton()
        Me.optSMOKE2 = New System.Windows.Forms.RadioButton()
        Me.optSMOKE1 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblErrorCode = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdDel = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdHealthStatus = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtSERVPLACE)
        Me.GroupBox1.Controls.Add(Me.lblSCREENPLACE)
        Me.GroupBox1.Controls.Add(Me.cmdHospDeath)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox1.Controls.Add(Me.Label86)
        Me.GroupBox1.Controls.Add(Me.txtDATE_SERV)
        Me.GroupBox1.Controls.Add(Me.txtSCREENPLACE)
        Me.GroupBox1.Controls.Add(Me.cmdDATE_SERV)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.optServPlace2)
        Me.GroupBox1.Controls.Add(Me.optServPlace1)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.txtPROVIDER)
        Me.GroupBox1.Controls.Add(Me.cboBSTEST)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtBSTEST)
        Me.GroupBox1.Controls.Add(Me.cboPROVIDER)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.txtBSLEVEL)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtDBP_2)
        Me.GroupBox1.Controls.Add(Me.txtSBP_2)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtDBP_1)
        Me.GroupBox1.Controls.Add(Me.txtSBP_1)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Controls.Add(Me.txtWAIST_CM)
        Me.GroupBox1.Controls.Add(Me.txtHEIGHT)
        Me.GroupBox1.Controls.Add(Me.txtWEIGHT)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.txtHTFAMILY)
        Me.GroupBox1.Controls.Add(Me.Panel4)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtDMFAMILY)
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtALCOHOL)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtSMOKE)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 24)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(883, 383)
        Me.GroupBox1.TabIndex = 881
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "บันทึกข้อมูลการคัดกรองฯ"
        '
        'txtSERVPLACE
        '
        Me.txtSERVPLACE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSERVPLACE.HidePromptOnLeave = True
        Me.txtSERVPLACE.Location = New System.Drawing.Point(210, 49)
        Me.txtSERVPLACE.Mask = "0"
        Me.txtSERVPLACE.Name = "txtSERVPLACE"
        Me.txtSERVPLACE.Size = New System.Drawing.Size(29, 25)
        Me.txtSERVPLACE.TabIndex = 887
        Me.txtSERVPLACE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSERVPLACE.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.ToolTip1.SetToolTip(Me.txtSERVPLACE, "SERVPLACE")
        '
        'lblSCREENPLACE
        '
        Me.lblSCREENPLACE.BackColor = System.Drawing.SystemColors.Window
        Me.lblSCREENPLACE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSCREENPLACE.Location = New System.Drawing.Point(262, 337)
        Me.lblSCREENPLACE.Name = "lblSCREENPLACE"
        Me.lblSCREENPLACE.Size = New System.Drawing.Size(342, 24)
        Me.lblSCREENPLACE.TabIndex = 885
        Me.lblSCREENPLACE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdHospDeath
        '
        Me.cmdHospDeath.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdHospDeath.Image = My.Resources.Resources.a_search
        Me.cmdHospDeath.Location = New System.Drawing.Point(610, 337)
        Me.cmdHospDeath.Name = "cmdHospDeath"
        Me.cmdHospDeath.Size = New System.Drawing.Size(33, 27)
        Me.cmdHospDeath.TabIndex = 886
        Me.cmdHospDeath.UseVisualStyleBackColor = True
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(306, 21)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(18, 25)
        Me.DateTimePicker1.TabIndex = 886
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.BackColor = System.Drawing.Color.Transparent
        Me.Label86.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label86.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label86.ForeColor = System.Drawing.Color.Black
        Me.Label86.Location = New System.Drawing.Point(82, 337)
        Me.Label86.Name = "Label86"
        Me.Label86.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label86.Size = New System.Drawing.Size(121, 17)
        Me.Label86.TabIndex = 884
        Me.Label86.Text = "สถานบริการที่รับบริการ"
        '
        'txtDATE_SERV
        '
        Me.txtDATE_SERV.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_SERV.Location = New System.Drawing.Point(210, 21)
        Me.txtDATE_SERV.Mask = "00/00/0000"
        Me.txtDATE_SERV.Name = "txtDATE_SERV"
        Me.txtDATE_SERV.Size = New System.Drawing.Size(90, 25)
        Me.txtDATE_SERV.TabIndex = 884
        Me.txtDATE_SERV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_SERV.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.ToolTip1.SetToolTip(Me.txtDATE_SERV, "DATE_SERV")
        Me.txtDATE_SERV.ValidatingType = GetType(Date)
        '
        'txtSCREENPLACE
        '
        Me.txtSCREENPLACE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSCREENPLACE.HidePromptOnLeave = True
        Me.txtSCREENPLACE.Location = New System.Drawing.Point(210, 335)
        Me.txtSCREENPLACE.Mask = "00000"
        Me.txtSCREENPLACE.Name = "txtSCREENPLACE"
        Me.txtSCREENPLACE.Size = New System.Drawing.Size(45, 25)
        Me.txtSCREENPLACE.TabIndex = 883
        Me.txtSCREENPLACE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtSCREENPLACE, "SCREENPLACE")
        Me.txtSCREENPLACE.ValidatingType = GetType(Integer)
        '
        'cmdDATE_SERV
        '
        Me.cmdDATE_SERV.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDATE_SERV.Image = My.Resources.Resources.c_calenda
        Me.cmdDATE_SERV.Location = New System.Drawing.Point(501, 23)
        Me.cmdDATE_SERV.Name = "cmdDATE_SERV"
        Me.cmdDATE_SERV.Size = New System.Drawing.Size(30, 23)
        Me.cmdDATE_SERV.TabIndex = 885
        Me.cmdDATE_SERV.UseVisualStyleBackColor = True
        Me.cmdDATE_SERV.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(128, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(75, 17)
        Me.Label12.TabIndex = 883
        Me.Label12.Text = "วันที่รับบริการ"
        '
        'optServPlace2
        '
        Me.optServPlace2.AutoSize = True
        Me.optServPlace2.Location = New System.Drawing.Point(374, 53)
        Me.optServPlace2.Name = "optServPlace2"
        Me.optServPlace2.Size = New System.Drawing.Size(133, 21)
        Me.optServPlace2.TabIndex = 882
        Me.optServPlace2.Text = "2 = นอกหน่วยบริการ"
        Me.optServPlace2.UseVisualStyleBackColor = True
        '
        'optServPlace1
        '
        Me.optServPlace1.AutoSize = True
        Me.optServPlace1.Location = New System.Drawing.Point(248, 53)
        Me.optServPlace1.Name = "optServPlace1"
        Me.optServPlace1.Size = New System.Drawing.Size(124, 21)
        Me.optServPlace1.TabIndex = 881
        Me.optServPlace1.Text = "1 = ในหน่วยบริการ"
        Me.optServPlace1.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(131, 55)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(72, 17)
        Me.Label32.TabIndex = 880
        Me.Label32.Text = "การรับบริการ"
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPROVIDER.Location = New System.Drawing.Point(210, 307)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(110, 25)
        Me.txtPROVIDER.TabIndex = 14
        Me.txtPROVIDER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtPROVIDER, "PROVIDER")
        '
        'cboBSTEST
        '
        Me.cboBSTEST.DropDownWidth = 316
        Me.cboBSTEST.FormattingEnabled = True
        Me.cboBSTEST.Location = New System.Drawing.Point(244, 279)
        Me.cboBSTEST.Name = "cboBSTEST"
        Me.cboBSTEST.Size = New System.Drawing.Size(384, 25)
        Me.cboBSTEST.TabIndex = 879
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(142, 310)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(61, 17)
        Me.Label10.TabIndex = 877
        Me.Label10.Text = "ผู้ให้บริการ"
        '
        'txtBSTEST
        '
        Me.txtBSTEST.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtBSTEST.HidePromptOnLeave = True
        Me.txtBSTEST.Location = New System.Drawing.Point(210, 279)
        Me.txtBSTEST.Mask = "0"
        Me.txtBSTEST.Name = "txtBSTEST"
        Me.txtBSTEST.Size = New System.Drawing.Size(29, 25)
        Me.txtBSTEST.TabIndex = 13
        Me.txtBSTEST.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtBSTEST.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.ToolTip1.SetToolTip(Me.txtBSTEST, "BSTEST")
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.DropDownWidth = 316
        Me.cboPROVIDER.FormattingEnabled = True
        Me.cboPROVIDER.Location = New System.Drawing.Point(326, 307)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(278, 25)
        Me.cboPROVIDER.TabIndex = 875
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(68, 282)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(135, 17)
        Me.Label39.TabIndex = 873
        Me.Label39.Text = "วิธีการตรวจน้ำตาลในเลือด"
        '
        'txtBSLEVEL
        '
        Me.txtBSLEVEL.Location = New System.Drawing.Point(210, 248)
        Me.txtBSLEVEL.MaxLength = 5
        Me.txtBSLEVEL.Name = "txtBSLEVEL"
        Me.txtBSLEVEL.Size = New System.Drawing.Size(86, 25)
        Me.txtBSLEVEL.TabIndex = 12
        Me.txtBSLEVEL.Text = "0.00"
        Me.txtBSLEVEL.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtBSLEVEL, "BSLEVEL")
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(301, 251)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(83, 17)
        Me.Label8.TabIndex = 871
        Me.Label8.Text = "มก/ดล (mg%)"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(102, 251)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(101, 17)
        Me.Label9.TabIndex = 870
        Me.Label9.Text = "ระดับน้ำตาลในเลือด"
        '
        'txtDBP_2
        '
        Me.txtDBP_2.Location = New System.Drawing.Point(634, 220)
        Me.txtDBP_2.MaxLength = 3
        Me.txtDBP_2.Name = "txtDBP_2"
        Me.txtDBP_2.Size = New System.Drawing.Size(40, 25)
        Me.txtDBP_2.TabIndex = 11
        Me.txtDBP_2.Text = "0"
        Me.txtDBP_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtDBP_2, "DBP_2")
        '
        'txtSBP_2
        '
        Me.txtSBP_2.Location = New System.Drawing.Point(588, 220)
        Me.txtSBP_2.MaxLength = 3
        Me.txtSBP_2.Name = "txtSBP_2"
        Me.txtSBP_2.Size = New System.Drawing.Size(40, 25)
        Me.txtSBP_2.TabIndex = 10
        Me.txtSBP_2.Text = "0"
        Me.txtSBP_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtSBP_2, "SBP_2")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(626, 223)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(13, 17)
        Me.Label5.TabIndex = 867
        Me.Label5.Text = "/"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(680, 223)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 17)
        Me.Label6.TabIndex = 866
        Me.Label6.Text = "mmHg"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(468, 223)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(110, 17)
        Me.Label7.TabIndex = 865
        Me.Label7.Text = "ความดันเลือดครั้งที่ 2"
        '
        'txtDBP_1
        '
        Me.txtDBP_1.Location = New System.Drawing.Point(255, 220)
        Me.txtDBP_1.MaxLength = 3
        Me.txtDBP_1.Name = "txtDBP_1"
        Me.txtDBP_1.Size = New System.Drawing.Size(40, 25)
        Me.txtDBP_1.TabIndex = 9
        Me.txtDBP_1.Text = "0"
        Me.txtDBP_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtDBP_1, "DBP_1")
        '
        'txtSBP_1
        '
        Me.txtSBP_1.Location = New System.Drawing.Point(210, 220)
        Me.txtSBP_1.MaxLength = 3
        Me.txtSBP_1.Name = "txtSBP_1"
        Me.txtSBP_1.Size = New System.Drawing.Size(40, 25)
        Me.txtSBP_1.TabIndex = 8
        Me.txtSBP_1.Text = "0"
        Me.txtSBP_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtSBP_1, "SBP_1")
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(247, 223)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(13, 17)
        Me.Label18.TabIndex = 862
        Me.Label18.Text = "/"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(301, 223)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(47, 17)
        Me.Label31.TabIndex = 861
        Me.Label31.Text = "mmHg"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(93, 223)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(110, 17)
        Me.Label34.TabIndex = 860
        Me.Label34.Text = "ความดันเลือดครั้งที่ 1"
        '
        'txtWAIST_CM
        '
        Me.txtWAIST_CM.Location = New System.Drawing.Point(588, 192)
        Me.txtWAIST_CM.MaxLength = 3
        Me.txtWAIST_CM.Name = "txtWAIST_CM"
        Me.txtWAIST_CM.Size = New System.Drawing.Size(40, 25)
        Me.txtWAIST_CM.TabIndex = 7
        Me.txtWAIST_CM.Text = "0"
        Me.txtWAIST_CM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtWAIST_CM, "WAIST_CM")
        '
        'txtHEIGHT
        '
        Me.txtHEIGHT.Location = New System.Drawing.Point(386, 192)
        Me.txtHEIGHT.MaxLength = 3
        Me.txtHEIGHT.Name = "txtHEIGHT"
        Me.txtHEIGHT.Size = New System.Drawing.Size(40, 25)
        Me.txtHEIGHT.TabIndex = 6
        Me.txtHEIGHT.Text = "0"
        Me.txtHEIGHT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtHEIGHT, "HEIGHT")
        '
        'txtWEIGHT
        '
        Me.txtWEIGHT.Location = New System.Drawing.Point(210, 192)
        Me.txtWEIGHT.MaxLength = 5
        Me.txtWEIGHT.Name = "txtWEIGHT"
        Me.txtWEIGHT.Size = New System.Drawing.Size(40, 25)
        Me.txtWEIGHT.TabIndex = 5
        Me.txtWEIGHT.Text = "0.0"
        Me.txtWEIGHT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtWEIGHT, "WEIGHT")
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(634, 197)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(57, 17)
        Me.Label16.TabIndex = 856
        Me.Label16.Text = "เซนติเมตร"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(523, 197)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(62, 17)
        Me.Label17.TabIndex = 855
        Me.Label17.Text = "เส้นรอบเอว"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(432, 197)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(57, 17)
        Me.Label26.TabIndex = 854
        Me.Label26.Text = "เซนติเมตร"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(340, 197)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(41, 17)
        Me.Label27.TabIndex = 853
        Me.Label27.Text = "ส่วนสูง"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(255, 197)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(47, 17)
        Me.Label23.TabIndex = 852
        Me.Label23.Text = "กิโลกรัม"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(158, 197)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(45, 17)
        Me.Label24.TabIndex = 851
        Me.Label24.Text = "น้ำหนัก"
        '
        'txtHTFAMILY
        '
        Me.txtHTFAMILY.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHTFAMILY.HidePromptOnLeave = True
        Me.txtHTFAMILY.Location = New System.Drawing.Point(210, 164)
        Me.txtHTFAMILY.Mask = "0"
        Me.txtHTFAMILY.Name = "txtHTFAMILY"
        Me.txtHTFAMILY.Size = New System.Drawing.Size(29, 25)
        Me.txtHTFAMILY.TabIndex = 4
        Me.txtHTFAMILY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtHTFAMILY.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.ToolTip1.SetToolTip(Me.txtHTFAMILY, "HTFAMILY")
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.optHTFAMILY9)
        Me.Panel4.Controls.Add(Me.optHTFAMILY2)
        Me.Panel4.Controls.Add(Me.optHTFAMILY1)
        Me.Panel4.Location = New System.Drawing.Point(245, 164)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(521, 22)
        Me.Panel4.TabIndex = 850
        '
        'optHTFAMILY9
        '
        Me.optHTFAMILY9.AutoSize = True
        Me.optHTFAMILY9.Location = New System.Drawing.Point(245, 1)
        Me.optHTFAMILY9.Name = "optHTFAMILY9"
        Me.optHTFAMILY9.Size = New System.Drawing.Size(89, 21)
        Me.optHTFAMILY9.TabIndex = 714
        Me.optHTFAMILY9.TabStop = True
        Me.optHTFAMILY9.Text = "9 = ไม่ทราบ"
        Me.optHTFAMILY9.UseVisualStyleBackColor = True
        '
        'optHTFAMILY2
        '
        Me.optHTFAMILY2.AutoSize = True
        Me.optHTFAMILY2.Location = New System.Drawing.Point(118, 2)
        Me.optHTFAMILY2.Name = "optHTFAMILY2"
        Me.optHTFAMILY2.Size = New System.Drawing.Size(69, 21)
        Me.optHTFAMILY2.TabIndex = 710
        Me.optHTFAMILY2.TabStop = True
        Me.optHTFAMILY2.Text = "2 = ไม่มี"
        Me.optHTFAMILY2.UseVisualStyleBackColor = True
        '
        'optHTFAMILY1
        '
        Me.optHTFAMILY1.AutoSize = True
        Me.optHTFAMILY1.Location = New System.Drawing.Point(3, 2)
        Me.optHTFAMILY1.Name = "optHTFAMILY1"
        Me.optHTFAMILY1.Size = New System.Drawing.Size(57, 21)
        Me.optHTFAMILY1.TabIndex = 709
        Me.optHTFAMILY1.TabStop = True
        Me.optHTFAMILY1.Text = "1 = มี"
        Me.optHTFAMILY1.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 168)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(188, 17)
        Me.Label4.TabIndex = 849
        Me.Label4.Text = "ประวัติความดันเลือดสูงในญาติสายตรง"
        '
        'txtDMFAMILY
        '
        Me.txtDMFAMILY.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDMFAMILY.HidePromptOnLeave = True
        Me.txtDMFAMILY.Location = New System.Drawing.Point(210, 136)
        Me.txtDMFAMILY.Mask = "0"
        Me.txtDMFAMILY.Name = "txtDMFAMILY"
        Me.txtDMFAMILY.Size = New System.Drawing.Size(29, 25)
        Me.txtDMFAMILY.TabIndex = 3
        Me.txtDMFAMILY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDMFAMILY.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.ToolTip1.SetToolTip(Me.txtDMFAMILY, "DMFAMILY")
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.optDMFAMILY9)
        Me.Panel3.Controls.Add(Me.optDMFAMILY2)
        Me.Panel3.Controls.Add(Me.optDMFAMILY1)
        Me.Panel3.Location = New System.Drawing.Point(245, 136)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(521, 22)
        Me.Panel3.TabIndex = 847
        '
        'optDMFAMILY9
        '
        Me.optDMFAMILY9.AutoSize = True
        Me.optDMFAMILY9.Location = New System.Drawing.Point(245, 1)
        Me.optDMFAMILY9.Name = "optDMFAMILY9"
        Me.optDMFAMILY9.Size = New System.Drawing.Size(89, 21)
        Me.optDMFAMILY9.TabIndex = 714
        Me.optDMFAMILY9.TabStop = True
        Me.optDMFAMILY9.Text = "9 = ไม่ทราบ"
        Me.optDMFAMILY9.UseVisualStyleBackColor = True
        '
        'optDMFAMILY2
        '
        Me.optDMFAMILY2.AutoSize = True
        Me.optDMFAMILY2.Location = New System.Drawing.Point(118, 2)
        Me.optDMFAMILY2.Name = "optDMFAMILY2"
        Me.optDMFAMILY2.Size = New System.Drawing.Size(69, 21)
        Me.optDMFAMILY2.TabIndex = 710
        Me.optDMFAMILY2.TabStop = True
        Me.optDMFAMILY2.Text = "2 = ไม่มี"
        Me.optDMFAMILY2.UseVisualStyleBackColor = True
        '
        'optDMFAMILY1
        '
        Me.optDMFAMILY1.AutoSize = True
        Me.optDMFAMILY1.Location = New System.Drawing.Point(3, 2)
        Me.optDMFAMILY1.Name = "optDMFAMILY1"
        Me.optDMFAMILY1.Size = New System.Drawing.Size(57, 21)
        Me.optDMFAMILY1.TabIndex = 709
        Me.optDMFAMILY1.TabStop = True
        Me.optDMFAMILY1.Text = "1 = มี"
        Me.optDMFAMILY1.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(48, 140)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(155, 17)
        Me.Label3.TabIndex = 846
        Me.Label3.Text = "ประวัติเบาหวานในญาติสายตรง"
        '
        'txtALCOHOL
        '
        Me.txtALCOHOL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtALCOHOL.HidePromptOnLeave = True
        Me.txtALCOHOL.Location = New System.Drawing.Point(210, 108)
        Me.txtALCOHOL.Mask = "0"
        Me.txtALCOHOL.Name = "txtALCOHOL"
        Me.txtALCOHOL.Size = New System.Drawing.Size(29, 25)
        Me.txtALCOHOL.TabIndex = 2
        Me.txtALCOHOL.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtALCOHOL.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.ToolTip1.SetToolTip(Me.txtALCOHOL, "ALCOHOL")
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.optALCOHOL4)
        Me.Panel2.Controls.Add(Me.optALCOHOL9)
        Me.Panel2.Controls.Add(Me.optALCOHOL3)
        Me.Panel2.Controls.Add(Me.optALCOHOL2)
        Me.Panel2.Controls.Add(Me.optALCOHOL1)
        Me.Panel2.Location = New System.Drawing.Point(245, 108)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(625, 22)
        Me.Panel2.TabIndex = 844
        '
        'optALCOHOL4
        '
        Me.optALCOHOL4.AutoSize = True
        Me.optALCOHOL4.Location = New System.Drawing.Point(387, 1)
        Me.optALCOHOL4.Name = "optALCOHOL4"
        Me.optALCOHOL4.Size = New System.Drawing.Size(94, 21)
        Me.optALCOHOL4.TabIndex = 716
        Me.optALCOHOL4.TabStop = True
        Me.optALCOHOL4.Text = "4 = ดื่มประจำ"
        Me.optALCOHOL4.UseVisualStyleBackColor = True
        '
        'optALCOHOL9
        '
        Me.optALCOHOL9.AutoSize = True
        Me.optALCOHOL9.Location = New System.Drawing.Point(507, 1)
        Me.optALCOHOL9.Name = "optALCOHOL9"
        Me.optALCOHOL9.Size = New System.Drawing.Size(89, 21)
        Me.optALCOHOL9.TabIndex = 714
        Me.optALCOHOL9.TabStop = True
        Me.optALCOHOL9.Text = "9 = ไม่ทราบ"
        Me.optALCOHOL9.UseVisualStyleBackColor = True
        '
        'optALCOHOL3
        '
        Me.optALCOHOL3.AutoSize = True
        Me.optALCOHOL3.Location = New System.Drawing.Point(245, 2)
        Me.optALCOHOL3.Name = "optALCOHOL3"
        Me.optALCOHOL3.Size = New System.Drawing.Size(111, 21)
        Me.optALCOHOL3.TabIndex = 713
        Me.optALCOHOL3.TabStop = True
        Me.optALCOHOL3.Text = "3 = เป็นครั้งคราว"
        Me.optALCOHOL3.UseVisualStyleBackColor = True
        '
        'optALCOHOL2
        '
        Me.optALCOHOL2.AutoSize = True
        Me.optALCOHOL2.Location = New System.Drawing.Point(118, 2)
        Me.optALCOHOL2.Name = "optALCOHOL2"
        Me.optALCOHOL2.Size = New System.Drawing.Size(96, 21)
        Me.optALCOHOL2.TabIndex = 710
        Me.optALCOHOL2.TabStop = True
        Me.optALCOHOL2.Text = "2 = นานๆครั้ง"
        Me.optALCOHOL2.UseVisualStyleBackColor = True
        '
        'optALCOHOL1
        '
        Me.optALCOHOL1.AutoSize = True
        Me.optALCOHOL1.Location = New System.Drawing.Point(3, 2)
        Me.optALCOHOL1.Name = "optALCOHOL1"
        Me.optALCOHOL1.Size = New System.Drawing.Size(76, 21)
        Me.optALCOHOL1.TabIndex = 709
        Me.optALCOHOL1.TabStop = True
        Me.optALCOHOL1.Text = "1 = ไม่ดื่ม"
        Me.optALCOHOL1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(70, 112)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(133, 17)
        Me.Label1.TabIndex = 843
        Me.Label1.Text = "ประวัติการดื่มแอลกอฮอลล์"
        '
        'txtSMOKE
        '
        Me.txtSMOKE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSMOKE.HidePromptOnLeave = True
        Me.txtSMOKE.Location = New System.Drawing.Point(210, 80)
        Me.txtSMOKE.Mask = "0"
        Me.txtSMOKE.Name = "txtSMOKE"
        Me.txtSMOKE.Size = New System.Drawing.Size(29, 25)
        Me.txtSMOKE.TabIndex = 1
        Me.txtSMOKE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSMOKE.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.ToolTip1.SetToolTip(Me.txtSMOKE, "SMOKE")
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.optSMOKE4)
        Me.Panel1.Controls.Add(Me.optSMOKE9)
        Me.Panel1.Controls.Add(Me.optSMOKE3)
        Me.Panel1.Controls.Add(Me.optSMOKE2)
        Me.Panel1.Controls.Add(Me.optSMOKE1)
        Me.Panel1.Location = New System.Drawing.Point(245, 80)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(625, 22)
        Me.Panel1.TabIndex = 841
        '
        'optSMOKE4
        '
        Me.optSMOKE4.AutoSize = True
        Me.optSMOKE4.Location = New System.Drawing.Point(387, 2)
        Me.optSMOKE4.Name = "optSMOKE4"
        Me.optSMOKE4.Size = New System.Drawing.Size(94, 21)
        Me.optSMOKE4.TabIndex = 715
        Me.optSMOKE4.TabStop = True
        Me.optSMOKE4.Text = "4 = สูบประจำ"
        Me.optSMOKE4.UseVisualStyleBackColor = True
        '
        'optSMOKE9
        '
        Me.optSMOKE9.AutoSize = True
        Me.optSMOKE9.Location = New System.Drawing.Point(507, 2)
        Me.optSMOKE9.Name = "optSMOKE9"
        Me.optSMOKE9.Size = New System.Drawing.Size(89, 21)
        Me.optSMOKE9.TabIndex = 714
        Me.optSMOKE9.TabStop = True
        Me.optSMOKE9.Text = "9 = ไม่ทราบ"
        Me.optSMOKE9.UseVisualStyleBackColor = True
        '
        'optSMOKE3
        '
        Me.optSMOKE3.AutoSize = True
        Me.optSMOKE3.Location = New System.Drawing.Point(245, 2)
        Me.optSMOKE3.Name = "optSMOKE3"
        Me.optSMOKE3.Size = New System.Drawing.Size(111, 21)
        Me.optSMOKE3.TabIndex = 713
        Me.optSMOKE3.TabStop = True
        Me.optSMOKE3.Text = "3 = เป็นครั้งคราว"
        Me.optSMOKE3.UseVisualStyleBackColor = True
        '
        'optSMOKE2
        '
        Me.optSMOKE2.AutoSize = True
        Me.optSMOKE2.Location = New System.Drawing.Point(118, 2)
        Me.optSMOKE2.Name = "optSMOKE2"
        Me.optSMOKE2.Size = New System.Drawing.Size(96, 21)
        Me.optSMOKE2.TabIndex = 710
        Me.optSMOKE2.TabStop = True
        Me.optSMOKE2.Text = "2 = นานๆครั้ง"
        Me.optSMOKE2.UseVisualStyleBackColor = True
        '
        'optSMOKE1
        '
        Me.optSMOKE1.AutoSize = True
        Me.optSMOKE1.Location = New System.Drawing.Point(3, 2)
        Me.optSMOKE1.Name = "optSMOKE1"
        Me.optSMOKE1.Size = New System.Drawing.Size(76, 21)
        Me.optSMOKE1.TabIndex = 709
        Me.optSMOKE1.TabStop = True
        Me.optSMOKE1.Text = "1 = ไม่สูบ"
        Me.optSMOKE1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(111, 83)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 17)
        Me.Label2.TabIndex = 840
        Me.Label2.Text = "ประวัติการสูบบุหรี่"
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(677, 414)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(78, 40)
        Me.cmdSave.TabIndex = 882
        Me.cmdSave.Text = "บันทึก"
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Crimson
        Me.Label11.Location = New System.Drawing.Point(453, 13)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(449, 17)
        Me.Label11.TabIndex = 880
        Me.Label11.Text = "หมายเหตุ การบันทึกผ่านหน้าต่างนี้จะไม่มีในหน้าบริการ (SERVICE) ยกเว้นกรณีแก้ไขข้อ" & _
    "มูล"
        '
        'lblErrorCode
        '
        Me.lblErrorCode.AutoSize = True
        Me.lblErrorCode.BackColor = System.Drawing.Color.AntiqueWhite
        Me.lblErrorCode.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblErrorCode.ForeColor = System.Drawing.Color.Crimson
        Me.lblErrorCode.Location = New System.Drawing.Point(12, 410)
        Me.lblErrorCode.Name = "lblErrorCode"
        Me.lblErrorCode.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblErrorCode.Size = New System.Drawing.Size(67, 17)
        Me.lblErrorCode.TabIndex = 883
        Me.lblErrorCode.Text = "ErroCODE"
        Me.lblErrorCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'cmdDel
        '
        Me.cmdDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDel.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDel.Image = My.Resources.Resources.a_minus
        Me.cmdDel.Location = New System.Drawing.Point(761, 414)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(47, 40)
        Me.cmdDel.TabIndex = 884
        Me.cmdDel.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button1.Image = My.Resources.Resources.a_print
        Me.Button1.Location = New System.Drawing.Point(814, 414)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(83, 40)
        Me.Button1.TabIndex = 885
        Me.Button1.Text = "พิมพ์"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdHealthStatus
        '
        Me.cmdHealthStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHealthStatus.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdHealthStatus.Image = My.Resources.Resources.a_charge
        Me.cmdHealthStatus.Location = New System.Drawing.Point(548, 414)
        Me.cmdHealthStatus.Name = "cmdHealthStatus"
        Me.cmdHealthStatus.Size = New System.Drawing.Size(123, 40)
        Me.cmdHealthStatus.TabIndex = 756
        Me.cmdHealthStatus.Text = "ข้อมูลสุขภาพ"
        Me.cmdHealthStatus.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdHealthStatus.UseVisualStyleBackColor = True
        '
        'frmNcdScreenPPEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(909, 463)
        Me.Controls.Add(Me.cmdHealthStatus)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.lblErrorCode)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmNcdScreenPPEdit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "บันทึกข้อมูลการคัดกรองเบาหวาน ความดันฯ "
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
