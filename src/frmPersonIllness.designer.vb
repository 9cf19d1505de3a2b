Partial Class frmPersonIllness
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPersonIllness))
        Me.Label89 = New System.Windows.Forms.Label()
        Me.txtPI = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtHI = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtOPER = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtINSTYPE_NEW = New System.Windows.Forms.MaskedTextBox()
        Me.cboINSTYPE_NEW = New System.Windows.Forms.ComboBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.ListView14 = New System.Windows.Forms.ListView()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtPROVIDER = New System.Windows.Forms.TextBox()
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.PanelPingpong = New System.Windows.Forms.Panel()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtDBP2 = New System.Windows.Forms.TextBox()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.txtSBP2 = New System.Windows.Forms.TextBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.editRefer = New System.Windows.Forms.Button()
        Me.txtHEADCIRCUM = New System.Windows.Forms.TextBox()
        Me.txtWAIST_CM = New System.Windows.Forms.TextBox()
        Me.txtHEIGHT = New System.Windows.Forms.TextBox()
        Me.txtWEIGHT = New System.Windows.Forms.TextBox()
        Me.txtRR = New System.Windows.Forms.TextBox()
        Me.txtPR = New System.Windows.Forms.TextBox()
        Me.txtDBP = New System.Windows.Forms.TextBox()
        Me.txtSBP = New System.Windows.Forms.TextBox()
        Me.txtBTEMP = New System.Windows.Forms.TextBox()
        Me.txtCHIEFCOMP = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chkREFERIN = New System.Windows.Forms.CheckBox()
        Me.cboTYPEIN = New System.Windows.Forms.ComboBox()
        Me.txtTYPEIN = New System.Windows.Forms.MaskedTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtAGE = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtLName = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.STATUS_NHSO = New System.Windows.Forms.Label()
        Me.lblEXPIREDATE = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.lblINTYPE_OLD = New System.Windows.Forms.Label()
        Me.lblINTYPE_NEW = New System.Windows.Forms.Label()
        Me.lblSUB = New System.Windows.Forms.Label()
        Me.lblMAIN = New System.Windows.Forms.Label()
        Me.lblINSID = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.cmdRight = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdDetail = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.cmdHealthStatus = New System.Windows.Forms.Button()
        Me.cmdPrintMoney = New System.Windows.Forms.Button()
        Me.cmdLAB = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdWarning = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.PanelPingpong.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(60, 80)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(104, 17)
        Me.Label89.TabIndex = 954
        Me.Label89.Text = "การเจ็บป่วยปัจจุบัน "
        '
        'txtPI
        '
        Me.txtPI.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPI.Location = New System.Drawing.Point(170, 77)
        Me.txtPI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPI.Multiline = True
        Me.txtPI.Name = "txtPI"
        Me.txtPI.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPI.Size = New System.Drawing.Size(542, 71)
        Me.txtPI.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(38, 156)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(126, 17)
        Me.Label1.TabIndex = 956
        Me.Label1.Text = "ประวัติการเจ็บป่วยในอดีต"
        '
        'txtHI
        '
        Me.txtHI.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHI.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtHI.Location = New System.Drawing.Point(170, 156)
        Me.txtHI.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHI.Multiline = True
        Me.txtHI.Name = "txtHI"
        Me.txtHI.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHI.Size = New System.Drawing.Size(542, 66)
        Me.txtHI.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(79, 233)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 17)
        Me.Label2.TabIndex = 958
        Me.Label2.Text = "ประวัติการผ่าตัด"
        '
        'txtOPER
        '
        Me.txtOPER.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOPER.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txtOPER.Location = New System.Drawing.Point(170, 230)
        Me.txtOPER.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtOPER.Multiline = True
        Me.txtOPER.Name = "txtOPER"
        Me.txtOPER.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOPER.Size = New System.Drawing.Size(542, 68)
        Me.txtOPER.TabIndex = 4
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.txtINSTYPE_NEW)
        Me.GroupBox2.Controls.Add(Me.cboINSTYPE_NEW)
        Me.GroupBox2.Controls.Add(Me.Label45)
        Me.GroupBox2.Controls.Add(Me.ListView14)
        Me.GroupBox2.Controls.Add(Me.Label88)
        Me.GroupBox2.Controls.Add(Me.Label37)
        Me.GroupBox2.Controls.Add(Me.Label36)
        Me.GroupBox2.Controls.Add(Me.txtOPER)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtPROVIDER)
        Me.GroupBox2.Controls.Add(Me.cboPROVIDER)
        Me.GroupBox2.Controls.Add(Me.Label94)
        Me.GroupBox2.Controls.Add(Me.txtHI)
        Me.GroupBox2.Controls.Add(Me.CheckBox1)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.PanelPingpong)
        Me.GroupBox2.Controls.Add(Me.Panel2)
        Me.GroupBox2.Controls.Add(Me.editRefer)
        Me.GroupBox2.Controls.Add(Me.txtHEADCIRCUM)
        Me.GroupBox2.Controls.Add(Me.txtPI)
        Me.GroupBox2.Controls.Add(Me.Label89)
        Me.GroupBox2.Controls.Add(Me.txtWAIST_CM)
        Me.GroupBox2.Controls.Add(Me.txtHEIGHT)
        Me.GroupBox2.Controls.Add(Me.txtWEIGHT)
        Me.GroupBox2.Controls.Add(Me.txtRR)
        Me.GroupBox2.Controls.Add(Me.txtPR)
        Me.GroupBox2.Controls.Add(Me.txtDBP)
        Me.GroupBox2.Controls.Add(Me.txtSBP)
        Me.GroupBox2.Controls.Add(Me.txtBTEMP)
        Me.GroupBox2.Controls.Add(Me.txtCHIEFCOMP)
        Me.GroupBox2.Controls.Add(Me.Label28)
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.chkREFERIN)
        Me.GroupBox2.Controls.Add(Me.cboTYPEIN)
        Me.GroupBox2.Controls.Add(Me.txtTYPEIN)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 191)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(729, 488)
        Me.GroupBox2.TabIndex = 979
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "การซักประวัติและตรวจร่างกาย"
        '
        'txtINSTYPE_NEW
        '
        Me.txtINSTYPE_NEW.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtINSTYPE_NEW.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtINSTYPE_NEW.HidePromptOnLeave = True
        Me.txtINSTYPE_NEW.Location = New System.Drawing.Point(170, 455)
        Me.txtINSTYPE_NEW.Mask = "0000"
        Me.txtINSTYPE_NEW.Name = "txtINSTYPE_NEW"
        Me.txtINSTYPE_NEW.Size = New System.Drawing.Size(47, 25)
        Me.txtINSTYPE_NEW.TabIndex = 989
        Me.txtINSTYPE_NEW.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtINSTYPE_NEW.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cboINSTYPE_NEW
        '
        Me.cboINSTYPE_NEW.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboINSTYPE_NEW.FormattingEnabled = True
        Me.cboINSTYPE_NEW.Items.AddRange(New Object() {"1 : ชาย", "2 : หญิง"})
        Me.cboINSTYPE_NEW.Location = New System.Drawing.Point(224, 455)
        Me.cboINSTYPE_NEW.Name = "cboINSTYPE_NEW"
        Me.cboINSTYPE_NEW.Size = New System.Drawing.Size(356, 25)
        Me.cboINSTYPE_NEW.TabIndex = 990
        '
        'Label45
        '
        Me.Label45.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(99, 458)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(65, 17)
        Me.Label45.TabIndex = 988
        Me.Label45.Text = "เลือกใช้สิทธิ"
        '
        'ListView14
        '
        Me.ListView14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView14.FullRowSelect = True
        Me.ListView14.Location = New System.Drawing.Point(171, 70)
        Me.ListView14.Name = "ListView14"
        Me.ListView14.Size = New System.Drawing.Size(542, 235)
        Me.ListView14.TabIndex = 987
        Me.ListView14.UseCompatibleStateImageBehavior = False
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.BackColor = System.Drawing.SystemColors.Control
        Me.Label88.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label88.ForeColor = System.Drawing.Color.Crimson
        Me.Label88.Location = New System.Drawing.Point(322, 21)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(202, 17)
        Me.Label88.TabIndex = 892
        Me.Label88.Text = "คัดกรองเบาหวานความดันครั้งสุดท้ายเมื่อ"
        Me.Label88.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.ForeColor = System.Drawing.Color.Crimson
        Me.Label37.Location = New System.Drawing.Point(584, 400)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(129, 17)
        Me.Label37.TabIndex = 897
        Me.Label37.Text = "ใช้ในกรณีระบุผู้ให้บริการ"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(80, 400)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(84, 17)
        Me.Label36.TabIndex = 896
        Me.Label36.Text = "ส่งให้ผู้ให้บริการ"
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPROVIDER.Location = New System.Drawing.Point(170, 397)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(112, 25)
        Me.txtPROVIDER.TabIndex = 894
        Me.txtPROVIDER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.DropDownWidth = 316
        Me.cboPROVIDER.FormattingEnabled = True
        Me.cboPROVIDER.Location = New System.Drawing.Point(283, 397)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(297, 25)
        Me.cboPROVIDER.TabIndex = 895
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label94.Location = New System.Drawing.Point(632, 337)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(79, 17)
        Me.Label94.TabIndex = 893
        Me.Label94.Text = "(BMI = 23.0)"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.ForeColor = System.Drawing.Color.Blue
        Me.CheckBox1.Location = New System.Drawing.Point(589, 429)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(79, 21)
        Me.CheckBox1.TabIndex = 893
        Me.CheckBox1.Text = "บันทึกเวลา"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'PanelPingpong
        '
        Me.PanelPingpong.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelPingpong.BackColor = System.Drawing.SystemColors.Control
        Me.PanelPingpong.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelPingpong.Controls.Add(Me.Label95)
        Me.PanelPingpong.Location = New System.Drawing.Point(540, 303)
        Me.PanelPingpong.Name = "PanelPingpong"
        Me.PanelPingpong.Size = New System.Drawing.Size(87, 26)
        Me.PanelPingpong.TabIndex = 892
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(7, 4)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(61, 17)
        Me.Label95.TabIndex = 891
        Me.Label95.Text = "ปิงปอง 7 สี"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtDBP2)
        Me.Panel2.Controls.Add(Me.Label93)
        Me.Panel2.Controls.Add(Me.txtSBP2)
        Me.Panel2.Controls.Add(Me.Label92)
        Me.Panel2.Controls.Add(Me.Label91)
        Me.Panel2.Location = New System.Drawing.Point(426, 361)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(292, 30)
        Me.Panel2.TabIndex = 889
        '
        'txtDBP2
        '
        Me.txtDBP2.BackColor = System.Drawing.Color.Yellow
        Me.txtDBP2.Location = New System.Drawing.Point(161, 5)
        Me.txtDBP2.MaxLength = 3
        Me.txtDBP2.Name = "txtDBP2"
        Me.txtDBP2.Size = New System.Drawing.Size(40, 25)
        Me.txtDBP2.TabIndex = 709
        Me.txtDBP2.Text = "0"
        Me.txtDBP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(17, 8)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(84, 17)
        Me.Label93.TabIndex = 888
        Me.Label93.Text = "ความดันเลือด 2"
        '
        'txtSBP2
        '
        Me.txtSBP2.BackColor = System.Drawing.Color.Yellow
        Me.txtSBP2.Location = New System.Drawing.Point(114, 5)
        Me.txtSBP2.MaxLength = 3
        Me.txtSBP2.Name = "txtSBP2"
        Me.txtSBP2.Size = New System.Drawing.Size(40, 25)
        Me.txtSBP2.TabIndex = 708
        Me.txtSBP2.Text = "0"
        Me.txtSBP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(204, 8)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(47, 17)
        Me.Label92.TabIndex = 889
        Me.Label92.Text = "mmHg"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(153, 8)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(13, 17)
        Me.Label91.TabIndex = 890
        Me.Label91.Text = "/"
        '
        'editRefer
        '
        Me.editRefer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.editRefer.Image = My.Resources.Resources.a_edit4
        Me.editRefer.Location = New System.Drawing.Point(282, 16)
        Me.editRefer.Name = "editRefer"
        Me.editRefer.Size = New System.Drawing.Size(33, 27)
        Me.editRefer.TabIndex = 709
        Me.editRefer.UseVisualStyleBackColor = True
        '
        'txtHEADCIRCUM
        '
        Me.txtHEADCIRCUM.Location = New System.Drawing.Point(540, 365)
        Me.txtHEADCIRCUM.MaxLength = 3
        Me.txtHEADCIRCUM.Name = "txtHEADCIRCUM"
        Me.txtHEADCIRCUM.Size = New System.Drawing.Size(40, 25)
        Me.txtHEADCIRCUM.TabIndex = 707
        Me.txtHEADCIRCUM.Text = "0"
        Me.txtHEADCIRCUM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtWAIST_CM
        '
        Me.txtWAIST_CM.BackColor = System.Drawing.Color.Yellow
        Me.txtWAIST_CM.Location = New System.Drawing.Point(351, 365)
        Me.txtWAIST_CM.MaxLength = 3
        Me.txtWAIST_CM.Name = "txtWAIST_CM"
        Me.txtWAIST_CM.Size = New System.Drawing.Size(40, 25)
        Me.txtWAIST_CM.TabIndex = 706
        Me.txtWAIST_CM.Text = "0"
        Me.txtWAIST_CM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHEIGHT
        '
        Me.txtHEIGHT.BackColor = System.Drawing.Color.Yellow
        Me.txtHEIGHT.Location = New System.Drawing.Point(171, 365)
        Me.txtHEIGHT.MaxLength = 3
        Me.txtHEIGHT.Name = "txtHEIGHT"
        Me.txtHEIGHT.Size = New System.Drawing.Size(40, 25)
        Me.txtHEIGHT.TabIndex = 705
        Me.txtHEIGHT.Text = "0"
        Me.txtHEIGHT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtWEIGHT
        '
        Me.txtWEIGHT.BackColor = System.Drawing.Color.Yellow
        Me.txtWEIGHT.Location = New System.Drawing.Point(540, 334)
        Me.txtWEIGHT.MaxLength = 5
        Me.txtWEIGHT.Name = "txtWEIGHT"
        Me.txtWEIGHT.Size = New System.Drawing.Size(40, 25)
        Me.txtWEIGHT.TabIndex = 704
        Me.txtWEIGHT.Text = "0.0"
        Me.txtWEIGHT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtRR
        '
        Me.txtRR.BackColor = System.Drawing.Color.Yellow
        Me.txtRR.Location = New System.Drawing.Point(351, 334)
        Me.txtRR.MaxLength = 3
        Me.txtRR.Name = "txtRR"
        Me.txtRR.Size = New System.Drawing.Size(40, 25)
        Me.txtRR.TabIndex = 703
        Me.txtRR.Text = "0"
        Me.txtRR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPR
        '
        Me.txtPR.BackColor = System.Drawing.Color.Yellow
        Me.txtPR.Location = New System.Drawing.Point(171, 334)
        Me.txtPR.MaxLength = 3
        Me.txtPR.Name = "txtPR"
        Me.txtPR.Size = New System.Drawing.Size(40, 25)
        Me.txtPR.TabIndex = 702
        Me.txtPR.Text = "0"
        Me.txtPR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDBP
        '
        Me.txtDBP.BackColor = System.Drawing.Color.Yellow
        Me.txtDBP.Location = New System.Drawing.Point(400, 305)
        Me.txtDBP.MaxLength = 3
        Me.txtDBP.Name = "txtDBP"
        Me.txtDBP.Size = New System.Drawing.Size(40, 25)
        Me.txtDBP.TabIndex = 701
        Me.txtDBP.Text = "0"
        Me.txtDBP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSBP
        '
        Me.txtSBP.BackColor = System.Drawing.Color.Yellow
        Me.txtSBP.Location = New System.Drawing.Point(351, 305)
        Me.txtSBP.MaxLength = 3
        Me.txtSBP.Name = "txtSBP"
        Me.txtSBP.Size = New System.Drawing.Size(40, 25)
        Me.txtSBP.TabIndex = 700
        Me.txtSBP.Text = "0"
        Me.txtSBP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtBTEMP
        '
        Me.txtBTEMP.BackColor = System.Drawing.Color.Yellow
        Me.txtBTEMP.Location = New System.Drawing.Point(171, 305)
        Me.txtBTEMP.MaxLength = 4
        Me.txtBTEMP.Name = "txtBTEMP"
        Me.txtBTEMP.Size = New System.Drawing.Size(40, 25)
        Me.txtBTEMP.TabIndex = 699
        Me.txtBTEMP.Text = "0.0"
        Me.txtBTEMP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCHIEFCOMP
        '
        Me.txtCHIEFCOMP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCHIEFCOMP.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCHIEFCOMP.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCHIEFCOMP.Location = New System.Drawing.Point(171, 47)
        Me.txtCHIEFCOMP.Name = "txtCHIEFCOMP"
        Me.txtCHIEFCOMP.Size = New System.Drawing.Size(542, 25)
        Me.txtCHIEFCOMP.TabIndex = 1
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(592, 368)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(25, 17)
        Me.Label28.TabIndex = 697
        Me.Label28.Text = "cm"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(457, 368)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(71, 17)
        Me.Label29.TabIndex = 696
        Me.Label29.Text = "เส้นรอบศีรษะ"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(398, 368)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(25, 17)
        Me.Label8.TabIndex = 694
        Me.Label8.Text = "cm"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(284, 368)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(62, 17)
        Me.Label9.TabIndex = 693
        Me.Label9.Text = "เส้นรอบเอว"
        '
        'chkREFERIN
        '
        Me.chkREFERIN.AutoSize = True
        Me.chkREFERIN.Location = New System.Drawing.Point(170, 19)
        Me.chkREFERIN.Name = "chkREFERIN"
        Me.chkREFERIN.Size = New System.Drawing.Size(105, 21)
        Me.chkREFERIN.TabIndex = 691
        Me.chkREFERIN.Text = "รับจากการส่งต่อ"
        Me.chkREFERIN.UseVisualStyleBackColor = True
        '
        'cboTYPEIN
        '
        Me.cboTYPEIN.FormattingEnabled = True
        Me.cboTYPEIN.Location = New System.Drawing.Point(223, 425)
        Me.cboTYPEIN.Name = "cboTYPEIN"
        Me.cboTYPEIN.Size = New System.Drawing.Size(357, 25)
        Me.cboTYPEIN.TabIndex = 689
        '
        'txtTYPEIN
        '
        Me.txtTYPEIN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTYPEIN.HidePromptOnLeave = True
        Me.txtTYPEIN.Location = New System.Drawing.Point(170, 425)
        Me.txtTYPEIN.Mask = "0"
        Me.txtTYPEIN.Name = "txtTYPEIN"
        Me.txtTYPEIN.Size = New System.Drawing.Size(47, 25)
        Me.txtTYPEIN.TabIndex = 708
        Me.txtTYPEIN.Text = "1"
        Me.txtTYPEIN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTYPEIN.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(43, 428)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(121, 17)
        Me.Label4.TabIndex = 687
        Me.Label4.Text = "ประเภทการมารับบริการ"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(217, 368)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(25, 17)
        Me.Label26.TabIndex = 686
        Me.Label26.Text = "cm"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(123, 368)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(41, 17)
        Me.Label27.TabIndex = 685
        Me.Label27.Text = "ส่วนสูง"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(586, 337)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(47, 17)
        Me.Label23.TabIndex = 683
        Me.Label23.Text = "กิโลกรัม"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(491, 337)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(45, 17)
        Me.Label24.TabIndex = 682
        Me.Label24.Text = "น้ำหนัก"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(400, 337)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(53, 17)
        Me.Label21.TabIndex = 680
        Me.Label21.Text = "ครั้ง/นาที"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(307, 337)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(39, 17)
        Me.Label22.TabIndex = 679
        Me.Label22.Text = "หายใจ"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(216, 337)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(53, 17)
        Me.Label19.TabIndex = 677
        Me.Label19.Text = "ครั้ง/นาที"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(126, 337)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(38, 17)
        Me.Label20.TabIndex = 676
        Me.Label20.Text = "ชีพจร"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(390, 308)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(13, 17)
        Me.Label18.TabIndex = 674
        Me.Label18.Text = "/"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(442, 308)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(47, 17)
        Me.Label16.TabIndex = 672
        Me.Label16.Text = "mmHg"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(262, 308)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(84, 17)
        Me.Label17.TabIndex = 671
        Me.Label17.Text = "ความดันเลือด 1"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(217, 308)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(16, 17)
        Me.Label15.TabIndex = 669
        Me.Label15.Text = "C"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(114, 308)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(50, 17)
        Me.Label14.TabIndex = 668
        Me.Label14.Text = "อุณหภูมิ"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(93, 50)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(71, 17)
        Me.Label13.TabIndex = 666
        Me.Label13.Text = "อาการสำคัญ"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtAGE)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtLName)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(728, 60)
        Me.GroupBox1.TabIndex = 983
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ข้อมูลบุคคล"
        '
        'txtAGE
        '
        Me.txtAGE.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtAGE.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtAGE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtAGE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtAGE.Location = New System.Drawing.Point(508, 22)
        Me.txtAGE.Name = "txtAGE"
        Me.txtAGE.Size = New System.Drawing.Size(178, 25)
        Me.txtAGE.TabIndex = 668
        Me.txtAGE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(471, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(28, 17)
        Me.Label3.TabIndex = 666
        Me.Label3.Text = "อายุ"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(18, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(23, 17)
        Me.Label5.TabIndex = 662
        Me.Label5.Text = "ชื่อ"
        '
        'txtName
        '
        Me.txtName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtName.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtName.Location = New System.Drawing.Point(44, 22)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(165, 25)
        Me.txtName.TabIndex = 659
        Me.txtName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(220, 25)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 17)
        Me.Label6.TabIndex = 661
        Me.Label6.Text = "นามสกุล"
        '
        'txtLName
        '
        Me.txtLName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtLName.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtLName.Location = New System.Drawing.Point(280, 22)
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(174, 25)
        Me.txtLName.TabIndex = 660
        Me.txtLName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label44
        '
        Me.Label44.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label44.BackColor = System.Drawing.Color.ForestGreen
        Me.Label44.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.White
        Me.Label44.Location = New System.Drawing.Point(625, -1)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(255, 23)
        Me.Label44.TabIndex = 891
        Me.Label44.Text = "Label23"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.STATUS_NHSO)
        Me.GroupBox3.Controls.Add(Me.lblEXPIREDATE)
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.lblINTYPE_OLD)
        Me.GroupBox3.Controls.Add(Me.lblINTYPE_NEW)
        Me.GroupBox3.Controls.Add(Me.lblSUB)
        Me.GroupBox3.Controls.Add(Me.lblMAIN)
        Me.GroupBox3.Controls.Add(Me.lblINSID)
        Me.GroupBox3.Controls.Add(Me.Label32)
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Controls.Add(Me.Label61)
        Me.GroupBox3.Controls.Add(Me.Label63)
        Me.GroupBox3.Controls.Add(Me.Label34)
        Me.GroupBox3.Location = New System.Drawing.Point(13, 94)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(728, 91)
        Me.GroupBox3.TabIndex = 987
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "ข้อมูลสิทธิการรักษา"
        '
        'STATUS_NHSO
        '
        Me.STATUS_NHSO.AutoSize = True
        Me.STATUS_NHSO.ForeColor = System.Drawing.Color.Blue
        Me.STATUS_NHSO.Location = New System.Drawing.Point(577, 20)
        Me.STATUS_NHSO.Name = "STATUS_NHSO"
        Me.STATUS_NHSO.Size = New System.Drawing.Size(53, 17)
        Me.STATUS_NHSO.TabIndex = 903
        Me.STATUS_NHSO.Text = "Label23"
        Me.STATUS_NHSO.Visible = False
        '
        'lblEXPIREDATE
        '
        Me.lblEXPIREDATE.AutoSize = True
        Me.lblEXPIREDATE.ForeColor = System.Drawing.Color.Blue
        Me.lblEXPIREDATE.Location = New System.Drawing.Point(425, 62)
        Me.lblEXPIREDATE.Name = "lblEXPIREDATE"
        Me.lblEXPIREDATE.Size = New System.Drawing.Size(53, 17)
        Me.lblEXPIREDATE.TabIndex = 686
        Me.lblEXPIREDATE.Text = "Label23"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.Location = New System.Drawing.Point(365, 62)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(50, 17)
        Me.Label31.TabIndex = 685
        Me.Label31.Text = "หมดอายุ"
        '
        'lblINTYPE_OLD
        '
        Me.lblINTYPE_OLD.AutoSize = True
        Me.lblINTYPE_OLD.ForeColor = System.Drawing.Color.Blue
        Me.lblINTYPE_OLD.Location = New System.Drawing.Point(420, 20)
        Me.lblINTYPE_OLD.Name = "lblINTYPE_OLD"
        Me.lblINTYPE_OLD.Size = New System.Drawing.Size(53, 17)
        Me.lblINTYPE_OLD.TabIndex = 684
        Me.lblINTYPE_OLD.Text = "Label23"
        '
        'lblINTYPE_NEW
        '
        Me.lblINTYPE_NEW.AutoSize = True
        Me.lblINTYPE_NEW.ForeColor = System.Drawing.Color.Blue
        Me.lblINTYPE_NEW.Location = New System.Drawing.Point(95, 20)
        Me.lblINTYPE_NEW.Name = "lblINTYPE_NEW"
        Me.lblINTYPE_NEW.Size = New System.Drawing.Size(53, 17)
        Me.lblINTYPE_NEW.TabIndex = 683
        Me.lblINTYPE_NEW.Text = "Label23"
        '
        'lblSUB
        '
        Me.lblSUB.AutoSize = True
        Me.lblSUB.ForeColor = System.Drawing.Color.Blue
        Me.lblSUB.Location = New System.Drawing.Point(472, 41)
        Me.lblSUB.Name = "lblSUB"
        Me.lblSUB.Size = New System.Drawing.Size(53, 17)
        Me.lblSUB.TabIndex = 682
        Me.lblSUB.Text = "Label23"
        '
        'lblMAIN
        '
        Me.lblMAIN.AutoSize = True
        Me.lblMAIN.ForeColor = System.Drawing.Color.Blue
        Me.lblMAIN.Location = New System.Drawing.Point(128, 41)
        Me.lblMAIN.Name = "lblMAIN"
        Me.lblMAIN.Size = New System.Drawing.Size(53, 17)
        Me.lblMAIN.TabIndex = 681
        Me.lblMAIN.Text = "Label23"
        '
        'lblINSID
        '
        Me.lblINSID.AutoSize = True
        Me.lblINSID.ForeColor = System.Drawing.Color.Blue
        Me.lblINSID.Location = New System.Drawing.Point(81, 60)
        Me.lblINSID.Name = "lblINSID"
        Me.lblINSID.Size = New System.Drawing.Size(53, 17)
        Me.lblINSID.TabIndex = 680
        Me.lblINSID.Text = "Label23"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(17, 20)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(76, 17)
        Me.Label32.TabIndex = 666
        Me.Label32.Text = "สิทธิการรักษา"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Black
        Me.Label33.Location = New System.Drawing.Point(17, 60)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(54, 17)
        Me.Label33.TabIndex = 679
        Me.Label33.Text = "เลขที่บัตร"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.BackColor = System.Drawing.Color.Transparent
        Me.Label61.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label61.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label61.ForeColor = System.Drawing.Color.Black
        Me.Label61.Location = New System.Drawing.Point(17, 40)
        Me.Label61.Name = "Label61"
        Me.Label61.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label61.Size = New System.Drawing.Size(100, 17)
        Me.Label61.TabIndex = 676
        Me.Label61.Text = "สถานพยาบาลหลัก"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.BackColor = System.Drawing.Color.Transparent
        Me.Label63.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label63.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label63.ForeColor = System.Drawing.Color.Black
        Me.Label63.Location = New System.Drawing.Point(365, 41)
        Me.Label63.Name = "Label63"
        Me.Label63.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label63.Size = New System.Drawing.Size(96, 17)
        Me.Label63.TabIndex = 678
        Me.Label63.Text = "สถานพยาบาลรอง"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(365, 20)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(51, 17)
        Me.Label34.TabIndex = 667
        Me.Label34.Text = "สิทธิย่อย"
        '
        'cmdRight
        '
        Me.cmdRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRight.Image = My.Resources.Resources.a_nhso
        Me.cmdRight.Location = New System.Drawing.Point(757, 209)
        Me.cmdRight.Name = "cmdRight"
        Me.cmdRight.Size = New System.Drawing.Size(112, 35)
        Me.cmdRight.TabIndex = 774
        Me.cmdRight.Text = "ตรวจสอบสิทธิ"
        Me.cmdRight.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdRight.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Image = My.Resources.Resources.a_opd2
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(757, 247)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(112, 31)
        Me.Button1.TabIndex = 986
        Me.Button1.Text = "ประวัติบริการ"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdDetail
        '
        Me.cmdDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDetail.Image = My.Resources.Resources.a_person2
        Me.cmdDetail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDetail.Location = New System.Drawing.Point(757, 172)
        Me.cmdDetail.Name = "cmdDetail"
        Me.cmdDetail.Size = New System.Drawing.Size(112, 35)
        Me.cmdDetail.TabIndex = 984
        Me.cmdDetail.Text = " ข้อมูลบุคคล"
        Me.cmdDetail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDetail.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = My.Resources.Resources.man_2_icon
        Me.PictureBox1.InitialImage = CType(resources.GetObject("PictureBox1.InitialImage"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(757, 37)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(112, 129)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 959
        Me.PictureBox1.TabStop = False
        '
        'cmdHealthStatus
        '
        Me.cmdHealthStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHealthStatus.Image = My.Resources.Resources.a_charge
        Me.cmdHealthStatus.Location = New System.Drawing.Point(757, 284)
        Me.cmdHealthStatus.Name = "cmdHealthStatus"
        Me.cmdHealthStatus.Size = New System.Drawing.Size(112, 31)
        Me.cmdHealthStatus.TabIndex = 982
        Me.cmdHealthStatus.Text = "ข้อมูลสุขภาพ"
        Me.cmdHealthStatus.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdHealthStatus.UseVisualStyleBackColor = True
        '
        'cmdPrintMoney
        '
        Me.cmdPrintMoney.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrintMoney.Image = My.Resources.Resources.a_print
        Me.cmdPrintMoney.Location = New System.Drawing.Point(757, 360)
        Me.cmdPrintMoney.Name = "cmdPrintMoney"
        Me.cmdPrintMoney.Size = New System.Drawing.Size(112, 31)
        Me.cmdPrintMoney.TabIndex = 981
        Me.cmdPrintMoney.Text = "พิมพ์ใบสั่งยา"
        Me.cmdPrintMoney.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPrintMoney.UseVisualStyleBackColor = True
        '
        'cmdLAB
        '
        Me.cmdLAB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLAB.Image = My.Resources.Resources.a_lab1
        Me.cmdLAB.Location = New System.Drawing.Point(757, 323)
        Me.cmdLAB.Name = "cmdLAB"
        Me.cmdLAB.Size = New System.Drawing.Size(112, 31)
        Me.cmdLAB.TabIndex = 980
        Me.cmdLAB.Text = "บันทึก LAB"
        Me.cmdLAB.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdLAB.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(757, 644)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(112, 35)
        Me.cmdSave.TabIndex = 974
        Me.cmdSave.Text = "   บันทึก "
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdWarning
        '
        Me.cmdWarning.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdWarning.Image = My.Resources.Resources.a_error2
        Me.cmdWarning.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdWarning.Location = New System.Drawing.Point(757, 397)
        Me.cmdWarning.Name = "cmdWarning"
        Me.cmdWarning.Size = New System.Drawing.Size(112, 31)
        Me.cmdWarning.TabIndex = 1045
        Me.cmdWarning.Text = " บันทึกเตือน"
        Me.cmdWarning.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdWarning.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(623, 62)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(44, 17)
        Me.Label7.TabIndex = 904
        Me.Label7.Text = "ประเภท"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Location = New System.Drawing.Point(664, 62)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 17)
        Me.Label10.TabIndex = 905
        Me.Label10.Text = "Label23"
        '
        'frmPersonIllness
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(881, 691)
        Me.Controls.Add(Me.cmdWarning)
        Me.Controls.Add(Me.cmdRight)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label44)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdDetail)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.cmdHealthStatus)
        Me.Controls.Add(Me.cmdPrintMoney)
        Me.Controls.Add(Me.cmdLAB)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdSave)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmPersonIllness"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "บันทึกข้อมูลการคัดกรอง-เข้าคิว --------กด F11 เพื่อตรวจสอบสิทธิ"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.PanelPingpong.ResumeLayout(False)
        Me.PanelPingpong.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
