Partial Class frmNewbornAdd
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewbornAdd))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.txtASPHYXIA = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtGA = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lblBHOSP = New System.Windows.Forms.Label()
        Me.cmdHospDeath = New System.Windows.Forms.Button()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.txtBHOSP = New System.Windows.Forms.MaskedTextBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.optBPLACE5 = New System.Windows.Forms.RadioButton()
        Me.optBPLACE4 = New System.Windows.Forms.RadioButton()
        Me.optBPLACE2 = New System.Windows.Forms.RadioButton()
        Me.optBPLACE1 = New System.Windows.Forms.RadioButton()
        Me.optBPLACE3 = New System.Windows.Forms.RadioButton()
        Me.txtBPLACE = New System.Windows.Forms.MaskedTextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtGRAVIDA = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.optBDOCTOR6 = New System.Windows.Forms.RadioButton()
        Me.optBDOCTOR5 = New System.Windows.Forms.RadioButton()
        Me.optBDOCTOR4 = New System.Windows.Forms.RadioButton()
        Me.optBDOCTOR2 = New System.Windows.Forms.RadioButton()
        Me.optBDOCTOR1 = New System.Windows.Forms.RadioButton()
        Me.optBDOCTOR3 = New System.Windows.Forms.RadioButton()
        Me.txtBDATE = New System.Windows.Forms.MaskedTextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtBTIME = New System.Windows.Forms.MaskedTextBox()
        Me.txtBDOCTOR = New System.Windows.Forms.MaskedTextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.optBTYPE6 = New System.Windows.Forms.RadioButton()
        Me.optBTYPE5 = New System.Windows.Forms.RadioButton()
        Me.optBTYPE4 = New System.Windows.Forms.RadioButton()
        Me.optBTYPE2 = New System.Windows.Forms.RadioButton()
        Me.optBTYPE1 = New System.Windows.Forms.RadioButton()
        Me.optBTYPE3 = New System.Windows.Forms.RadioButton()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtBWEIGHT = New System.Windows.Forms.TextBox()
        Me.txtBTYPE = New System.Windows.Forms.MaskedTextBox()
        Me.txtTSHRESULT = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.optTSH2 = New System.Windows.Forms.RadioButton()
        Me.optTSH1 = New System.Windows.Forms.RadioButton()
        Me.optTSH9 = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtTSH = New System.Windows.Forms.MaskedTextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.optVITK2 = New System.Windows.Forms.RadioButton()
        Me.optVITK1 = New System.Windows.Forms.RadioButton()
        Me.optVITK9 = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.optASPHYXIA2 = New System.Windows.Forms.RadioButton()
        Me.optASPHYXIA1 = New System.Windows.Forms.RadioButton()
        Me.optASPHYXIA9 = New System.Windows.Forms.RadioButton()
        Me.txtVITK = New System.Windows.Forms.MaskedTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optBIRTHNO5 = New System.Windows.Forms.RadioButton()
        Me.optBIRTHNO4 = New System.Windows.Forms.RadioButton()
        Me.optBIRTHNO2 = New System.Windows.Forms.RadioButton()
        Me.optBIRTHNO1 = New System.Windows.Forms.RadioButton()
        Me.optBIRTHNO3 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtBIRTHNO = New System.Windows.Forms.MaskedTextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtMCID = New System.Windows.Forms.MaskedTextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtMPID = New System.Windows.Forms.TextBox()
        Me.lblMPID = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtAGE = New System.Windows.Forms.TextBox()
        Me.txtBIRTH = New System.Windows.Forms.TextBox()
        Me.txtSex = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtPID = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtHN = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtLName = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtCID = New System.Windows.Forms.MaskedTextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cmdSearhFromHome = New System.Windows.Forms.Button()
        Me.cmdDetail = New System.Windows.Forms.Button()
        Me.cmdLABORSAVE = New System.Windows.Forms.Button()
        Me.cmdOnline = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.CheckBox2)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Controls.Add(Me.txtASPHYXIA)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.txtGA)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.lblBHOSP)
        Me.GroupBox1.Controls.Add(Me.cmdHospDeath)
        Me.GroupBox1.Controls.Add(Me.Label86)
        Me.GroupBox1.Controls.Add(Me.txtBHOSP)
        Me.GroupBox1.Controls.Add(Me.Panel7)
        Me.GroupBox1.Controls.Add(Me.txtBPLACE)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.txtGRAVIDA)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Panel5)
        Me.GroupBox1.Controls.Add(Me.txtBDATE)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.txtBTIME)
        Me.GroupBox1.Controls.Add(Me.txtBDOCTOR)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.Panel6)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.txtBWEIGHT)
        Me.GroupBox1.Controls.Add(Me.txtBTYPE)
        Me.GroupBox1.Controls.Add(Me.txtTSHRESULT)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Panel4)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtTSH)
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.txtVITK)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtBIRTHNO)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 169)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(844, 419)
        Me.GroupBox1.TabIndex = 796
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "บันทึกข้อมูลการคลอด"
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(689, 283)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(66, 21)
        Me.CheckBox2.TabIndex = 983
        Me.CheckBox2.Text = "ไม่ทราบ"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(572, 284)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(118, 17)
        Me.Label26.TabIndex = 982
        Me.Label26.Text = "Apgar Score นาที่ 1"
        '
        'CheckBox1
        '
        Me.CheckBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.ForeColor = System.Drawing.Color.Crimson
        Me.CheckBox1.Location = New System.Drawing.Point(780, 391)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(58, 21)
        Me.CheckBox1.TabIndex = 826
        Me.CheckBox1.Text = "ยกเลิก"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'txtASPHYXIA
        '
        Me.txtASPHYXIA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtASPHYXIA.Location = New System.Drawing.Point(537, 281)
        Me.txtASPHYXIA.MaxLength = 2
        Me.txtASPHYXIA.Name = "txtASPHYXIA"
        Me.txtASPHYXIA.Size = New System.Drawing.Size(29, 25)
        Me.txtASPHYXIA.TabIndex = 981
        Me.txtASPHYXIA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(328, 24)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(43, 17)
        Me.Label23.TabIndex = 831
        Me.Label23.Text = "สัปดาห์"
        '
        'txtGA
        '
        Me.txtGA.Location = New System.Drawing.Point(295, 21)
        Me.txtGA.MaxLength = 2
        Me.txtGA.Name = "txtGA"
        Me.txtGA.Size = New System.Drawing.Size(29, 25)
        Me.txtGA.TabIndex = 830
        Me.txtGA.Text = "0"
        Me.txtGA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(236, 24)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(55, 17)
        Me.Label24.TabIndex = 829
        Me.Label24.Text = "อายุครรภ์"
        '
        'lblBHOSP
        '
        Me.lblBHOSP.BackColor = System.Drawing.SystemColors.Window
        Me.lblBHOSP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBHOSP.Location = New System.Drawing.Point(213, 78)
        Me.lblBHOSP.Name = "lblBHOSP"
        Me.lblBHOSP.Size = New System.Drawing.Size(363, 24)
        Me.lblBHOSP.TabIndex = 826
        Me.lblBHOSP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdHospDeath
        '
        Me.cmdHospDeath.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdHospDeath.Image = My.Resources.Resources.a_search
        Me.cmdHospDeath.Location = New System.Drawing.Point(583, 78)
        Me.cmdHospDeath.Name = "cmdHospDeath"
        Me.cmdHospDeath.Size = New System.Drawing.Size(33, 27)
        Me.cmdHospDeath.TabIndex = 827
        Me.cmdHospDeath.UseVisualStyleBackColor = True
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.BackColor = System.Drawing.Color.Transparent
        Me.Label86.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label86.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label86.ForeColor = System.Drawing.Color.Black
        Me.Label86.Location = New System.Drawing.Point(20, 81)
        Me.Label86.Name = "Label86"
        Me.Label86.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label86.Size = New System.Drawing.Size(135, 17)
        Me.Label86.TabIndex = 825
        Me.Label86.Text = "รหัสสถานพยาบาลที่คลอด"
        '
        'txtBHOSP
        '
        Me.txtBHOSP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtBHOSP.HidePromptOnLeave = True
        Me.txtBHOSP.Location = New System.Drawing.Point(162, 79)
        Me.txtBHOSP.Mask = "00000"
        Me.txtBHOSP.Name = "txtBHOSP"
        Me.txtBHOSP.Size = New System.Drawing.Size(45, 25)
        Me.txtBHOSP.TabIndex = 824
        Me.txtBHOSP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtBHOSP.ValidatingType = GetType(Integer)
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.optBPLACE5)
        Me.Panel7.Controls.Add(Me.optBPLACE4)
        Me.Panel7.Controls.Add(Me.optBPLACE2)
        Me.Panel7.Controls.Add(Me.optBPLACE1)
        Me.Panel7.Controls.Add(Me.optBPLACE3)
        Me.Panel7.Location = New System.Drawing.Point(194, 49)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(631, 22)
        Me.Panel7.TabIndex = 823
        '
        'optBPLACE5
        '
        Me.optBPLACE5.AutoSize = True
        Me.optBPLACE5.Location = New System.Drawing.Point(393, 2)
        Me.optBPLACE5.Name = "optBPLACE5"
        Me.optBPLACE5.Size = New System.Drawing.Size(71, 21)
        Me.optBPLACE5.TabIndex = 713
        Me.optBPLACE5.TabStop = True
        Me.optBPLACE5.Text = "5 = อื่นๆ"
        Me.optBPLACE5.UseVisualStyleBackColor = True
        '
        'optBPLACE4
        '
        Me.optBPLACE4.AutoSize = True
        Me.optBPLACE4.Location = New System.Drawing.Point(281, 2)
        Me.optBPLACE4.Name = "optBPLACE4"
        Me.optBPLACE4.Size = New System.Drawing.Size(104, 21)
        Me.optBPLACE4.TabIndex = 712
        Me.optBPLACE4.TabStop = True
        Me.optBPLACE4.Text = "4 = ระหว่างทาง"
        Me.optBPLACE4.UseVisualStyleBackColor = True
        '
        'optBPLACE2
        '
        Me.optBPLACE2.AutoSize = True
        Me.optBPLACE2.Location = New System.Drawing.Point(116, 2)
        Me.optBPLACE2.Name = "optBPLACE2"
        Me.optBPLACE2.Size = New System.Drawing.Size(85, 21)
        Me.optBPLACE2.TabIndex = 710
        Me.optBPLACE2.TabStop = True
        Me.optBPLACE2.Text = "2 = รพ.สต."
        Me.optBPLACE2.UseVisualStyleBackColor = True
        '
        'optBPLACE1
        '
        Me.optBPLACE1.AutoSize = True
        Me.optBPLACE1.Location = New System.Drawing.Point(3, 2)
        Me.optBPLACE1.Name = "optBPLACE1"
        Me.optBPLACE1.Size = New System.Drawing.Size(108, 21)
        Me.optBPLACE1.TabIndex = 709
        Me.optBPLACE1.TabStop = True
        Me.optBPLACE1.Text = "1 = โรงพยาบาล"
        Me.optBPLACE1.UseVisualStyleBackColor = True
        '
        'optBPLACE3
        '
        Me.optBPLACE3.AutoSize = True
        Me.optBPLACE3.Location = New System.Drawing.Point(205, 2)
        Me.optBPLACE3.Name = "optBPLACE3"
        Me.optBPLACE3.Size = New System.Drawing.Size(71, 21)
        Me.optBPLACE3.TabIndex = 711
        Me.optBPLACE3.TabStop = True
        Me.optBPLACE3.Text = "3 = บ้าน"
        Me.optBPLACE3.UseVisualStyleBackColor = True
        '
        'txtBPLACE
        '
        Me.txtBPLACE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtBPLACE.HidePromptOnLeave = True
        Me.txtBPLACE.Location = New System.Drawing.Point(162, 49)
        Me.txtBPLACE.Mask = "0"
        Me.txtBPLACE.Name = "txtBPLACE"
        Me.txtBPLACE.Size = New System.Drawing.Size(29, 25)
        Me.txtBPLACE.TabIndex = 821
        Me.txtBPLACE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtBPLACE.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(83, 53)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(72, 17)
        Me.Label22.TabIndex = 822
        Me.Label22.Text = "สถานที่คลอด"
        '
        'txtGRAVIDA
        '
        Me.txtGRAVIDA.Location = New System.Drawing.Point(162, 21)
        Me.txtGRAVIDA.MaxLength = 2
        Me.txtGRAVIDA.Name = "txtGRAVIDA"
        Me.txtGRAVIDA.Size = New System.Drawing.Size(50, 25)
        Me.txtGRAVIDA.TabIndex = 820
        Me.txtGRAVIDA.Text = "0"
        Me.txtGRAVIDA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(112, 24)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(43, 17)
        Me.Label16.TabIndex = 819
        Me.Label16.Text = "ครรภ์ที่"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.optBDOCTOR6)
        Me.Panel5.Controls.Add(Me.optBDOCTOR5)
        Me.Panel5.Controls.Add(Me.optBDOCTOR4)
        Me.Panel5.Controls.Add(Me.optBDOCTOR2)
        Me.Panel5.Controls.Add(Me.optBDOCTOR1)
        Me.Panel5.Controls.Add(Me.optBDOCTOR3)
        Me.Panel5.Location = New System.Drawing.Point(608, 108)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(236, 141)
        Me.Panel5.TabIndex = 818
        '
        'optBDOCTOR6
        '
        Me.optBDOCTOR6.AutoSize = True
        Me.optBDOCTOR6.Location = New System.Drawing.Point(4, 120)
        Me.optBDOCTOR6.Name = "optBDOCTOR6"
        Me.optBDOCTOR6.Size = New System.Drawing.Size(71, 21)
        Me.optBDOCTOR6.TabIndex = 714
        Me.optBDOCTOR6.TabStop = True
        Me.optBDOCTOR6.Text = "6 = อื่นๆ"
        Me.optBDOCTOR6.UseVisualStyleBackColor = True
        '
        'optBDOCTOR5
        '
        Me.optBDOCTOR5.AutoSize = True
        Me.optBDOCTOR5.Location = New System.Drawing.Point(4, 98)
        Me.optBDOCTOR5.Name = "optBDOCTOR5"
        Me.optBDOCTOR5.Size = New System.Drawing.Size(93, 21)
        Me.optBDOCTOR5.TabIndex = 713
        Me.optBDOCTOR5.TabStop = True
        Me.optBDOCTOR5.Text = "5 = คลอดเอง"
        Me.optBDOCTOR5.UseVisualStyleBackColor = True
        '
        'optBDOCTOR4
        '
        Me.optBDOCTOR4.AutoSize = True
        Me.optBDOCTOR4.Location = New System.Drawing.Point(4, 74)
        Me.optBDOCTOR4.Name = "optBDOCTOR4"
        Me.optBDOCTOR4.Size = New System.Drawing.Size(133, 21)
        Me.optBDOCTOR4.TabIndex = 712
        Me.optBDOCTOR4.TabStop = True
        Me.optBDOCTOR4.Text = "4 = ผดุงครรภ์โบราณ"
        Me.optBDOCTOR4.UseVisualStyleBackColor = True
        '
        'optBDOCTOR2
        '
        Me.optBDOCTOR2.AutoSize = True
        Me.optBDOCTOR2.Location = New System.Drawing.Point(3, 26)
        Me.optBDOCTOR2.Name = "optBDOCTOR2"
        Me.optBDOCTOR2.Size = New System.Drawing.Size(92, 21)
        Me.optBDOCTOR2.TabIndex = 710
        Me.optBDOCTOR2.TabStop = True
        Me.optBDOCTOR2.Text = "2 = พยาบาล"
        Me.optBDOCTOR2.UseVisualStyleBackColor = True
        '
        'optBDOCTOR1
        '
        Me.optBDOCTOR1.AutoSize = True
        Me.optBDOCTOR1.Location = New System.Drawing.Point(3, 2)
        Me.optBDOCTOR1.Name = "optBDOCTOR1"
        Me.optBDOCTOR1.Size = New System.Drawing.Size(80, 21)
        Me.optBDOCTOR1.TabIndex = 709
        Me.optBDOCTOR1.TabStop = True
        Me.optBDOCTOR1.Text = "1 = แพทย์"
        Me.optBDOCTOR1.UseVisualStyleBackColor = True
        '
        'optBDOCTOR3
        '
        Me.optBDOCTOR3.AutoSize = True
        Me.optBDOCTOR3.Location = New System.Drawing.Point(3, 50)
        Me.optBDOCTOR3.Name = "optBDOCTOR3"
        Me.optBDOCTOR3.Size = New System.Drawing.Size(230, 21)
        Me.optBDOCTOR3.TabIndex = 711
        Me.optBDOCTOR3.TabStop = True
        Me.optBDOCTOR3.Text = "3 = เจ้าหน้าที่สาธารณสุขที่ไม่ใช่พยาบาล"
        Me.optBDOCTOR3.UseVisualStyleBackColor = True
        '
        'txtBDATE
        '
        Me.txtBDATE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtBDATE.Location = New System.Drawing.Point(85, 157)
        Me.txtBDATE.Mask = "00/00/0000"
        Me.txtBDATE.Name = "txtBDATE"
        Me.txtBDATE.Size = New System.Drawing.Size(90, 25)
        Me.txtBDATE.TabIndex = 814
        Me.txtBDATE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtBDATE.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtBDATE.ValidatingType = GetType(Date)
        Me.txtBDATE.Visible = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(24, 160)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(58, 17)
        Me.Label21.TabIndex = 813
        Me.Label21.Text = "วันที่คลอด"
        Me.Label21.Visible = False
        '
        'txtBTIME
        '
        Me.txtBTIME.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtBTIME.Location = New System.Drawing.Point(464, 21)
        Me.txtBTIME.Mask = "00:00:00"
        Me.txtBTIME.Name = "txtBTIME"
        Me.txtBTIME.Size = New System.Drawing.Size(90, 25)
        Me.txtBTIME.TabIndex = 1
        Me.txtBTIME.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtBTIME.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'txtBDOCTOR
        '
        Me.txtBDOCTOR.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtBDOCTOR.HidePromptOnLeave = True
        Me.txtBDOCTOR.Location = New System.Drawing.Point(573, 110)
        Me.txtBDOCTOR.Mask = "0"
        Me.txtBDOCTOR.Name = "txtBDOCTOR"
        Me.txtBDOCTOR.Size = New System.Drawing.Size(29, 25)
        Me.txtBDOCTOR.TabIndex = 816
        Me.txtBDOCTOR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtBDOCTOR.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(390, 24)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(66, 17)
        Me.Label19.TabIndex = 811
        Me.Label19.Text = "เวลาที่คลอด"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.optBTYPE6)
        Me.Panel6.Controls.Add(Me.optBTYPE5)
        Me.Panel6.Controls.Add(Me.optBTYPE4)
        Me.Panel6.Controls.Add(Me.optBTYPE2)
        Me.Panel6.Controls.Add(Me.optBTYPE1)
        Me.Panel6.Controls.Add(Me.optBTYPE3)
        Me.Panel6.Location = New System.Drawing.Point(194, 108)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(275, 141)
        Me.Panel6.TabIndex = 815
        '
        'optBTYPE6
        '
        Me.optBTYPE6.AutoSize = True
        Me.optBTYPE6.Location = New System.Drawing.Point(4, 120)
        Me.optBTYPE6.Name = "optBTYPE6"
        Me.optBTYPE6.Size = New System.Drawing.Size(144, 21)
        Me.optBTYPE6.TabIndex = 714
        Me.optBTYPE6.TabStop = True
        Me.optBTYPE6.Text = "6 = ABORTION (แท้ง)"
        Me.optBTYPE6.UseVisualStyleBackColor = True
        Me.optBTYPE6.Visible = False
        '
        'optBTYPE5
        '
        Me.optBTYPE5.AutoSize = True
        Me.optBTYPE5.Location = New System.Drawing.Point(4, 98)
        Me.optBTYPE5.Name = "optBTYPE5"
        Me.optBTYPE5.Size = New System.Drawing.Size(79, 21)
        Me.optBTYPE5.TabIndex = 713
        Me.optBTYPE5.TabStop = True
        Me.optBTYPE5.Text = "5 = ท่าก้น"
        Me.optBTYPE5.UseVisualStyleBackColor = True
        '
        'optBTYPE4
        '
        Me.optBTYPE4.AutoSize = True
        Me.optBTYPE4.Location = New System.Drawing.Point(4, 74)
        Me.optBTYPE4.Name = "optBTYPE4"
        Me.optBTYPE4.Size = New System.Drawing.Size(191, 21)
        Me.optBTYPE4.TabIndex = 712
        Me.optBTYPE4.TabStop = True
        Me.optBTYPE4.Text = "4 = FORCEPS (ใช้คีมช่วยคลอด)"
        Me.optBTYPE4.UseVisualStyleBackColor = True
        '
        'optBTYPE2
        '
        Me.optBTYPE2.AutoSize = True
        Me.optBTYPE2.Location = New System.Drawing.Point(3, 26)
        Me.optBTYPE2.Name = "optBTYPE2"
        Me.optBTYPE2.Size = New System.Drawing.Size(167, 21)
        Me.optBTYPE2.TabIndex = 710
        Me.optBTYPE2.TabStop = True
        Me.optBTYPE2.Text = "2 = CESAREAN (ผ่าคลอด)"
        Me.optBTYPE2.UseVisualStyleBackColor = True
        '
        'optBTYPE1
        '
        Me.optBTYPE1.AutoSize = True
        Me.optBTYPE1.Location = New System.Drawing.Point(3, 2)
        Me.optBTYPE1.Name = "optBTYPE1"
        Me.optBTYPE1.Size = New System.Drawing.Size(180, 21)
        Me.optBTYPE1.TabIndex = 709
        Me.optBTYPE1.TabStop = True
        Me.optBTYPE1.Text = "1 = NORMAL (คลอดเองปกติ)"
        Me.optBTYPE1.UseVisualStyleBackColor = True
        '
        'optBTYPE3
        '
        Me.optBTYPE3.AutoSize = True
        Me.optBTYPE3.Location = New System.Drawing.Point(3, 50)
        Me.optBTYPE3.Name = "optBTYPE3"
        Me.optBTYPE3.Size = New System.Drawing.Size(269, 21)
        Me.optBTYPE3.TabIndex = 711
        Me.optBTYPE3.TabStop = True
        Me.optBTYPE3.Text = "3 = VACCUUM (ใช้เครื่องสูญญากาศช่วยคลอด)"
        Me.optBTYPE3.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(472, 112)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(94, 17)
        Me.Label18.TabIndex = 817
        Me.Label18.Text = "ประเภทผู้ทำคลอด"
        '
        'txtBWEIGHT
        '
        Me.txtBWEIGHT.Location = New System.Drawing.Point(672, 21)
        Me.txtBWEIGHT.MaxLength = 4
        Me.txtBWEIGHT.Name = "txtBWEIGHT"
        Me.txtBWEIGHT.Size = New System.Drawing.Size(62, 25)
        Me.txtBWEIGHT.TabIndex = 3
        Me.txtBWEIGHT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtBTYPE
        '
        Me.txtBTYPE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtBTYPE.HidePromptOnLeave = True
        Me.txtBTYPE.Location = New System.Drawing.Point(162, 108)
        Me.txtBTYPE.Mask = "0"
        Me.txtBTYPE.Name = "txtBTYPE"
        Me.txtBTYPE.Size = New System.Drawing.Size(29, 25)
        Me.txtBTYPE.TabIndex = 813
        Me.txtBTYPE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtBTYPE.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'txtTSHRESULT
        '
        Me.txtTSHRESULT.Location = New System.Drawing.Point(537, 364)
        Me.txtTSHRESULT.MaxLength = 5
        Me.txtTSHRESULT.Name = "txtTSHRESULT"
        Me.txtTSHRESULT.Size = New System.Drawing.Size(62, 25)
        Me.txtTSHRESULT.TabIndex = 7
        Me.txtTSHRESULT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(106, 112)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(49, 17)
        Me.Label20.TabIndex = 814
        Me.Label20.Text = "วิธีคลอด"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(605, 367)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(163, 17)
        Me.Label7.TabIndex = 808
        Me.Label7.Text = "(ระดับ TSH ทศนิยม 1 ตำแหน่ง)"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(436, 367)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(95, 17)
        Me.Label8.TabIndex = 807
        Me.Label8.Text = "ผลการตรวจ TSH"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.optTSH2)
        Me.Panel4.Controls.Add(Me.optTSH1)
        Me.Panel4.Controls.Add(Me.optTSH9)
        Me.Panel4.Location = New System.Drawing.Point(572, 336)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(282, 22)
        Me.Panel4.TabIndex = 803
        '
        'optTSH2
        '
        Me.optTSH2.AutoSize = True
        Me.optTSH2.Location = New System.Drawing.Point(88, 2)
        Me.optTSH2.Name = "optTSH2"
        Me.optTSH2.Size = New System.Drawing.Size(88, 21)
        Me.optTSH2.TabIndex = 710
        Me.optTSH2.TabStop = True
        Me.optTSH2.Text = "2 = ไม่ตรวจ"
        Me.optTSH2.UseVisualStyleBackColor = True
        '
        'optTSH1
        '
        Me.optTSH1.AutoSize = True
        Me.optTSH1.Location = New System.Drawing.Point(3, 2)
        Me.optTSH1.Name = "optTSH1"
        Me.optTSH1.Size = New System.Drawing.Size(76, 21)
        Me.optTSH1.TabIndex = 709
        Me.optTSH1.TabStop = True
        Me.optTSH1.Text = "1 = ตรวจ"
        Me.optTSH1.UseVisualStyleBackColor = True
        '
        'optTSH9
        '
        Me.optTSH9.AutoSize = True
        Me.optTSH9.Location = New System.Drawing.Point(181, 1)
        Me.optTSH9.Name = "optTSH9"
        Me.optTSH9.Size = New System.Drawing.Size(89, 21)
        Me.optTSH9.TabIndex = 711
        Me.optTSH9.TabStop = True
        Me.optTSH9.Text = "9 = ไม่ทราบ"
        Me.optTSH9.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(391, 340)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(140, 17)
        Me.Label6.TabIndex = 805
        Me.Label6.Text = "ได้รับการตรวจ TSH หรือไม่"
        '
        'txtTSH
        '
        Me.txtTSH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTSH.HidePromptOnLeave = True
        Me.txtTSH.Location = New System.Drawing.Point(537, 336)
        Me.txtTSH.Mask = "0"
        Me.txtTSH.Name = "txtTSH"
        Me.txtTSH.Size = New System.Drawing.Size(29, 25)
        Me.txtTSH.TabIndex = 6
        Me.txtTSH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTSH.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.optVITK2)
        Me.Panel3.Controls.Add(Me.optVITK1)
        Me.Panel3.Controls.Add(Me.optVITK9)
        Me.Panel3.Location = New System.Drawing.Point(572, 308)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(282, 22)
        Me.Panel3.TabIndex = 800
        '
        'optVITK2
        '
        Me.optVITK2.AutoSize = True
        Me.optVITK2.Location = New System.Drawing.Point(88, 2)
        Me.optVITK2.Name = "optVITK2"
        Me.optVITK2.Size = New System.Drawing.Size(87, 21)
        Me.optVITK2.TabIndex = 710
        Me.optVITK2.TabStop = True
        Me.optVITK2.Text = "2 = ไม่ได้รับ"
        Me.optVITK2.UseVisualStyleBackColor = True
        '
        'optVITK1
        '
        Me.optVITK1.AutoSize = True
        Me.optVITK1.Location = New System.Drawing.Point(3, 2)
        Me.optVITK1.Name = "optVITK1"
        Me.optVITK1.Size = New System.Drawing.Size(75, 21)
        Me.optVITK1.TabIndex = 709
        Me.optVITK1.TabStop = True
        Me.optVITK1.Text = "1 = ได้รับ"
        Me.optVITK1.UseVisualStyleBackColor = True
        '
        'optVITK9
        '
        Me.optVITK9.AutoSize = True
        Me.optVITK9.Location = New System.Drawing.Point(181, 1)
        Me.optVITK9.Name = "optVITK9"
        Me.optVITK9.Size = New System.Drawing.Size(89, 21)
        Me.optVITK9.TabIndex = 711
        Me.optVITK9.TabStop = True
        Me.optVITK9.Text = "9 = ไม่ทราบ"
        Me.optVITK9.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(429, 312)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(102, 17)
        Me.Label5.TabIndex = 802
        Me.Label5.Text = "ได้รับ VIT K หรือไม่"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.optASPHYXIA2)
        Me.Panel2.Controls.Add(Me.optASPHYXIA1)
        Me.Panel2.Controls.Add(Me.optASPHYXIA9)
        Me.Panel2.Location = New System.Drawing.Point(501, 252)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(281, 22)
        Me.Panel2.TabIndex = 795
        Me.Panel2.Visible = False
        '
        'optASPHYXIA2
        '
        Me.optASPHYXIA2.AutoSize = True
        Me.optASPHYXIA2.Location = New System.Drawing.Point(88, 2)
        Me.optASPHYXIA2.Name = "optASPHYXIA2"
        Me.optASPHYXIA2.Size = New System.Drawing.Size(83, 21)
        Me.optASPHYXIA2.TabIndex = 710
        Me.optASPHYXIA2.TabStop = True
        Me.optASPHYXIA2.Text = "2 = ไม่ขาด"
        Me.optASPHYXIA2.UseVisualStyleBackColor = True
        '
        'optASPHYXIA1
        '
        Me.optASPHYXIA1.AutoSize = True
        Me.optASPHYXIA1.Location = New System.Drawing.Point(3, 2)
        Me.optASPHYXIA1.Name = "optASPHYXIA1"
        Me.optASPHYXIA1.Size = New System.Drawing.Size(71, 21)
        Me.optASPHYXIA1.TabIndex = 709
        Me.optASPHYXIA1.TabStop = True
        Me.optASPHYXIA1.Text = "1 = ขาด"
        Me.optASPHYXIA1.UseVisualStyleBackColor = True
        '
        'optASPHYXIA9
        '
        Me.optASPHYXIA9.AutoSize = True
        Me.optASPHYXIA9.Location = New System.Drawing.Point(181, 1)
        Me.optASPHYXIA9.Name = "optASPHYXIA9"
        Me.optASPHYXIA9.Size = New System.Drawing.Size(89, 21)
        Me.optASPHYXIA9.TabIndex = 711
        Me.optASPHYXIA9.TabStop = True
        Me.optASPHYXIA9.Text = "9 = ไม่ทราบ"
        Me.optASPHYXIA9.UseVisualStyleBackColor = True
        '
        'txtVITK
        '
        Me.txtVITK.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtVITK.HidePromptOnLeave = True
        Me.txtVITK.Location = New System.Drawing.Point(537, 308)
        Me.txtVITK.Mask = "0"
        Me.txtVITK.Name = "txtVITK"
        Me.txtVITK.Size = New System.Drawing.Size(29, 25)
        Me.txtVITK.TabIndex = 5
        Me.txtVITK.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtVITK.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(412, 284)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(119, 17)
        Me.Label4.TabIndex = 799
        Me.Label4.Text = "ภาวะการขาดออกซิเจน"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(740, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(28, 17)
        Me.Label3.TabIndex = 797
        Me.Label3.Text = "กรัม"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(577, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 17)
        Me.Label2.TabIndex = 796
        Me.Label2.Text = "น้ำหนักแรกคลอด"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.optBIRTHNO5)
        Me.Panel1.Controls.Add(Me.optBIRTHNO4)
        Me.Panel1.Controls.Add(Me.optBIRTHNO2)
        Me.Panel1.Controls.Add(Me.optBIRTHNO1)
        Me.Panel1.Controls.Add(Me.optBIRTHNO3)
        Me.Panel1.Location = New System.Drawing.Point(194, 253)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(180, 150)
        Me.Panel1.TabIndex = 794
        '
        'optBIRTHNO5
        '
        Me.optBIRTHNO5.AutoSize = True
        Me.optBIRTHNO5.Location = New System.Drawing.Point(5, 112)
        Me.optBIRTHNO5.Name = "optBIRTHNO5"
        Me.optBIRTHNO5.Size = New System.Drawing.Size(152, 21)
        Me.optBIRTHNO5.TabIndex = 713
        Me.optBIRTHNO5.TabStop = True
        Me.optBIRTHNO5.Text = "5 = เป็นเด็กแฝดลำดับที่ 4"
        Me.optBIRTHNO5.UseVisualStyleBackColor = True
        '
        'optBIRTHNO4
        '
        Me.optBIRTHNO4.AutoSize = True
        Me.optBIRTHNO4.Location = New System.Drawing.Point(5, 88)
        Me.optBIRTHNO4.Name = "optBIRTHNO4"
        Me.optBIRTHNO4.Size = New System.Drawing.Size(148, 21)
        Me.optBIRTHNO4.TabIndex = 712
        Me.optBIRTHNO4.TabStop = True
        Me.optBIRTHNO4.Text = "4 =เป็นเด็กแฝดลำดับที่ 3"
        Me.optBIRTHNO4.UseVisualStyleBackColor = True
        '
        'optBIRTHNO2
        '
        Me.optBIRTHNO2.AutoSize = True
        Me.optBIRTHNO2.Location = New System.Drawing.Point(5, 35)
        Me.optBIRTHNO2.Name = "optBIRTHNO2"
        Me.optBIRTHNO2.Size = New System.Drawing.Size(152, 21)
        Me.optBIRTHNO2.TabIndex = 710
        Me.optBIRTHNO2.TabStop = True
        Me.optBIRTHNO2.Text = "2 = เป็นเด็กแฝดลำดับที่ 1"
        Me.optBIRTHNO2.UseVisualStyleBackColor = True
        '
        'optBIRTHNO1
        '
        Me.optBIRTHNO1.AutoSize = True
        Me.optBIRTHNO1.Location = New System.Drawing.Point(5, 7)
        Me.optBIRTHNO1.Name = "optBIRTHNO1"
        Me.optBIRTHNO1.Size = New System.Drawing.Size(101, 21)
        Me.optBIRTHNO1.TabIndex = 709
        Me.optBIRTHNO1.TabStop = True
        Me.optBIRTHNO1.Text = "1 = คลอดเดี่ยว"
        Me.optBIRTHNO1.UseVisualStyleBackColor = True
        '
        'optBIRTHNO3
        '
        Me.optBIRTHNO3.AutoSize = True
        Me.optBIRTHNO3.Location = New System.Drawing.Point(5, 63)
        Me.optBIRTHNO3.Name = "optBIRTHNO3"
        Me.optBIRTHNO3.Size = New System.Drawing.Size(152, 21)
        Me.optBIRTHNO3.TabIndex = 711
        Me.optBIRTHNO3.TabStop = True
        Me.optBIRTHNO3.Text = "3 = เป็นเด็กแฝดลำดับที่ 2"
        Me.optBIRTHNO3.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 262)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(133, 17)
        Me.Label1.TabIndex = 793
        Me.Label1.Text = "ลำดับที่ของทากรกที่คลอด"
        '
        'txtBIRTHNO
        '
        Me.txtBIRTHNO.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtBIRTHNO.HidePromptOnLeave = True
        Me.txtBIRTHNO.Location = New System.Drawing.Point(162, 256)
        Me.txtBIRTHNO.Mask = "0"
        Me.txtBIRTHNO.Name = "txtBIRTHNO"
        Me.txtBIRTHNO.Size = New System.Drawing.Size(29, 25)
        Me.txtBIRTHNO.TabIndex = 2
        Me.txtBIRTHNO.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtBIRTHNO.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Button8)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.txtMCID)
        Me.GroupBox2.Controls.Add(Me.PictureBox1)
        Me.GroupBox2.Controls.Add(Me.txtMPID)
        Me.GroupBox2.Controls.Add(Me.lblMPID)
        Me.GroupBox2.Controls.Add(Me.Label44)
        Me.GroupBox2.Controls.Add(Me.txtAGE)
        Me.GroupBox2.Controls.Add(Me.txtBIRTH)
        Me.GroupBox2.Controls.Add(Me.txtSex)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtPID)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txtName)
        Me.GroupBox2.Controls.Add(Me.txtHN)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtLName)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.txtCID)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(844, 148)
        Me.GroupBox2.TabIndex = 812
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ข้อมูลบุคคล"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label17.Location = New System.Drawing.Point(6, 119)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(133, 17)
        Me.Label17.TabIndex = 691
        Me.Label17.Text = "เลขที่บัตรประชาชนมารดา"
        '
        'txtMCID
        '
        Me.txtMCID.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtMCID.Location = New System.Drawing.Point(148, 115)
        Me.txtMCID.Mask = "0000000000000"
        Me.txtMCID.Name = "txtMCID"
        Me.txtMCID.Size = New System.Drawing.Size(170, 25)
        Me.txtMCID.TabIndex = 690
        Me.txtMCID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = My.Resources.Resources.man_2_icon
        Me.PictureBox1.InitialImage = CType(resources.GetObject("PictureBox1.InitialImage"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(723, 20)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(103, 114)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 752
        Me.PictureBox1.TabStop = False
        '
        'txtMPID
        '
        Me.txtMPID.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtMPID.Location = New System.Drawing.Point(531, 115)
        Me.txtMPID.Name = "txtMPID"
        Me.txtMPID.Size = New System.Drawing.Size(128, 25)
        Me.txtMPID.TabIndex = 688
        Me.txtMPID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblMPID
        '
        Me.lblMPID.AutoSize = True
        Me.lblMPID.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblMPID.Location = New System.Drawing.Point(464, 119)
        Me.lblMPID.Name = "lblMPID"
        Me.lblMPID.Size = New System.Drawing.Size(63, 17)
        Me.lblMPID.TabIndex = 689
        Me.lblMPID.Text = "PID มารดา"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.Blue
        Me.Label44.Location = New System.Drawing.Point(286, 27)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(53, 17)
        Me.Label44.TabIndex = 687
        Me.Label44.Text = "Label23"
        Me.Label44.Visible = False
        '
        'txtAGE
        '
        Me.txtAGE.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtAGE.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtAGE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtAGE.Location = New System.Drawing.Point(531, 83)
        Me.txtAGE.Name = "txtAGE"
        Me.txtAGE.Size = New System.Drawing.Size(128, 25)
        Me.txtAGE.TabIndex = 664
        Me.txtAGE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtBIRTH
        '
        Me.txtBIRTH.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtBIRTH.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtBIRTH.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtBIRTH.Location = New System.Drawing.Point(343, 83)
        Me.txtBIRTH.Name = "txtBIRTH"
        Me.txtBIRTH.Size = New System.Drawing.Size(128, 25)
        Me.txtBIRTH.TabIndex = 663
        Me.txtBIRTH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSex
        '
        Me.txtSex.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSex.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSex.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSex.Location = New System.Drawing.Point(148, 83)
        Me.txtSex.Name = "txtSex"
        Me.txtSex.Size = New System.Drawing.Size(45, 25)
        Me.txtSex.TabIndex = 662
        Me.txtSex.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label9.Location = New System.Drawing.Point(498, 86)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(28, 17)
        Me.Label9.TabIndex = 661
        Me.Label9.Text = "อายุ"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label11.Location = New System.Drawing.Point(266, 86)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 17)
        Me.Label11.TabIndex = 660
        Me.Label11.Text = "วันเดือนปีเกิด"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label12.Location = New System.Drawing.Point(112, 86)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(27, 17)
        Me.Label12.TabIndex = 659
        Me.Label12.Text = "เพศ"
        '
        'txtPID
        '
        Me.txtPID.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPID.Location = New System.Drawing.Point(148, 23)
        Me.txtPID.Name = "txtPID"
        Me.txtPID.Size = New System.Drawing.Size(128, 25)
        Me.txtPID.TabIndex = 646
        Me.txtPID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label10.Location = New System.Drawing.Point(320, 55)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(23, 17)
        Me.Label10.TabIndex = 658
        Me.Label10.Text = "ชื่อ"
        '
        'txtName
        '
        Me.txtName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtName.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtName.Location = New System.Drawing.Point(343, 55)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(128, 25)
        Me.txtName.TabIndex = 650
        Me.txtName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHN
        '
        Me.txtHN.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtHN.Location = New System.Drawing.Point(531, 23)
        Me.txtHN.Name = "txtHN"
        Me.txtHN.Size = New System.Drawing.Size(128, 25)
        Me.txtHN.TabIndex = 647
        Me.txtHN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label13.Location = New System.Drawing.Point(477, 55)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(50, 17)
        Me.Label13.TabIndex = 656
        Me.Label13.Text = "นามสกุล"
        '
        'txtLName
        '
        Me.txtLName.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtLName.Location = New System.Drawing.Point(531, 55)
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(128, 25)
        Me.txtLName.TabIndex = 651
        Me.txtLName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label14.Location = New System.Drawing.Point(38, 55)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(101, 17)
        Me.Label14.TabIndex = 654
        Me.Label14.Text = "เลขที่บัตรประชาชน"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label15.Location = New System.Drawing.Point(35, 27)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(104, 17)
        Me.Label15.TabIndex = 652
        Me.Label15.Text = "ทะเบียนบุคคล (PID)"
        '
        'txtCID
        '
        Me.txtCID.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtCID.Location = New System.Drawing.Point(148, 55)
        Me.txtCID.Mask = "0000000000000"
        Me.txtCID.Name = "txtCID"
        Me.txtCID.Size = New System.Drawing.Size(170, 25)
        Me.txtCID.TabIndex = 648
        Me.txtCID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label25.Location = New System.Drawing.Point(412, 27)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(115, 17)
        Me.Label25.TabIndex = 653
        Me.Label25.Text = "เลขที่ผู้ป่วยนอก (HN)"
        '
        'cmdSearhFromHome
        '
        Me.cmdSearhFromHome.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearhFromHome.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSearhFromHome.Image = My.Resources.Resources.a_home2
        Me.cmdSearhFromHome.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSearhFromHome.Location = New System.Drawing.Point(865, 18)
        Me.cmdSearhFromHome.Name = "cmdSearhFromHome"
        Me.cmdSearhFromHome.Size = New System.Drawing.Size(132, 40)
        Me.cmdSearhFromHome.TabIndex = 751
        Me.cmdSearhFromHome.Text = "ค้นหาจากที่อยู่"
        Me.cmdSearhFromHome.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearhFromHome.UseVisualStyleBackColor = True
        '
        'cmdDetail
        '
        Me.cmdDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDetail.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdDetail.Image = My.Resources.Resources.a_person2
        Me.cmdDetail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDetail.Location = New System.Drawing.Point(865, 64)
        Me.cmdDetail.Name = "cmdDetail"
        Me.cmdDetail.Size = New System.Drawing.Size(132, 40)
        Me.cmdDetail.TabIndex = 750
        Me.cmdDetail.Text = "รายละเอียดบุคคล"
        Me.cmdDetail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDetail.UseVisualStyleBackColor = True
        '
        'cmdLABORSAVE
        '
        Me.cmdLABORSAVE.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLABORSAVE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdLABORSAVE.Image = My.Resources.Resources.a_save
        Me.cmdLABORSAVE.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdLABORSAVE.Location = New System.Drawing.Point(878, 555)
        Me.cmdLABORSAVE.Name = "cmdLABORSAVE"
        Me.cmdLABORSAVE.Size = New System.Drawing.Size(111, 33)
        Me.cmdLABORSAVE.TabIndex = 825
        Me.cmdLABORSAVE.Text = "     บันทึก"
        Me.cmdLABORSAVE.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdLABORSAVE.UseVisualStyleBackColor = True
        '
        'cmdOnline
        '
        Me.cmdOnline.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOnline.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdOnline.Image = My.Resources.Resources.a_mydata3
        Me.cmdOnline.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOnline.Location = New System.Drawing.Point(865, 110)
        Me.cmdOnline.Name = "cmdOnline"
        Me.cmdOnline.Size = New System.Drawing.Size(132, 40)
        Me.cmdOnline.TabIndex = 980
        Me.cmdOnline.Text = "ดึงข้อมูล MyData"
        Me.cmdOnline.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdOnline.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button8.Image = My.Resources.Resources.a_search
        Me.Button8.Location = New System.Drawing.Point(323, 113)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(33, 27)
        Me.Button8.TabIndex = 981
        Me.Button8.UseVisualStyleBackColor = True
        '
        'frmNewbornAdd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1001, 610)
        Me.Controls.Add(Me.cmdOnline)
        Me.Controls.Add(Me.cmdLABORSAVE)
        Me.Controls.Add(Me.cmdSearhFromHome)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdDetail)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmNewbornAdd"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "บันทึกข้อมูลทารกแรกคลอด"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
