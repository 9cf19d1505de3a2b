Partial Class frmHomeData
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHomeData))
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.txtLIGHT = New System.Windows.Forms.MaskedTextBox()
        Me.optLIGHT9 = New System.Windows.Forms.RadioButton()
        Me.optLIGHT1 = New System.Windows.Forms.RadioButton()
        Me.optLIGHT0 = New System.Windows.Forms.RadioButton()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.txtVENTILATION = New System.Windows.Forms.MaskedTextBox()
        Me.optVENTILATION9 = New System.Windows.Forms.RadioButton()
        Me.optVENTILATION1 = New System.Windows.Forms.RadioButton()
        Me.optVENTILATION0 = New System.Windows.Forms.RadioButton()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.txtCLEANLINESS = New System.Windows.Forms.MaskedTextBox()
        Me.optCLEANLINESS9 = New System.Windows.Forms.RadioButton()
        Me.optCLEANLINESS1 = New System.Windows.Forms.RadioButton()
        Me.optCLEANLINESS0 = New System.Windows.Forms.RadioButton()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.PanelDUR = New System.Windows.Forms.Panel()
        Me.optDURABILITY0 = New System.Windows.Forms.RadioButton()
        Me.optDURABILITY9 = New System.Windows.Forms.RadioButton()
        Me.txtDURABILITY = New System.Windows.Forms.MaskedTextBox()
        Me.optDURABILITY3 = New System.Windows.Forms.RadioButton()
        Me.optDURABILITY2 = New System.Windows.Forms.RadioButton()
        Me.optDURABILITY1 = New System.Windows.Forms.RadioButton()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.txtHOUSING = New System.Windows.Forms.MaskedTextBox()
        Me.optHOUSING9 = New System.Windows.Forms.RadioButton()
        Me.optHOUSING1 = New System.Windows.Forms.RadioButton()
        Me.optHOUSING0 = New System.Windows.Forms.RadioButton()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.optGARBAGE9 = New System.Windows.Forms.RadioButton()
        Me.txtGARBAGE = New System.Windows.Forms.MaskedTextBox()
        Me.optGARBAGE4 = New System.Windows.Forms.RadioButton()
        Me.optGARBAGE3 = New System.Windows.Forms.RadioButton()
        Me.optGARBAGE2 = New System.Windows.Forms.RadioButton()
        Me.optGARBAGE1 = New System.Windows.Forms.RadioButton()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.optWATERTYPE9 = New System.Windows.Forms.RadioButton()
        Me.optWATERTYPE6 = New System.Windows.Forms.RadioButton()
        Me.optWATERTYPE5 = New System.Windows.Forms.RadioButton()
        Me.txtWATERTYPE = New System.Windows.Forms.MaskedTextBox()
        Me.optWATERTYPE4 = New System.Windows.Forms.RadioButton()
        Me.optWATERTYPE3 = New System.Windows.Forms.RadioButton()
        Me.optWATERTYPE2 = New System.Windows.Forms.RadioButton()
        Me.optWATERTYPE1 = New System.Windows.Forms.RadioButton()
        Me.lblWATERTYPE = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.txtWATER = New System.Windows.Forms.MaskedTextBox()
        Me.optWATER9 = New System.Windows.Forms.RadioButton()
        Me.optWATER1 = New System.Windows.Forms.RadioButton()
        Me.optWATER0 = New System.Windows.Forms.RadioButton()
        Me.lblWATER = New System.Windows.Forms.Label()
        Me.chkALL = New System.Windows.Forms.CheckBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.optTOILET9 = New System.Windows.Forms.RadioButton()
        Me.optTOILET1 = New System.Windows.Forms.RadioButton()
        Me.optTOILET0 = New System.Windows.Forms.RadioButton()
        Me.txtTOILET = New System.Windows.Forms.MaskedTextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.txtWATERTM = New System.Windows.Forms.MaskedTextBox()
        Me.optWATERTM9 = New System.Windows.Forms.RadioButton()
        Me.optWATERTM1 = New System.Windows.Forms.RadioButton()
        Me.optWATERTM0 = New System.Windows.Forms.RadioButton()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtMFOOD = New System.Windows.Forms.MaskedTextBox()
        Me.optMFOOD9 = New System.Windows.Forms.RadioButton()
        Me.optMFOOD1 = New System.Windows.Forms.RadioButton()
        Me.optMFOOD0 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtBCONTROL = New System.Windows.Forms.MaskedTextBox()
        Me.optBCONTROL9 = New System.Windows.Forms.RadioButton()
        Me.optBCONTROL1 = New System.Windows.Forms.RadioButton()
        Me.optBCONTROL0 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.txtACONTROL = New System.Windows.Forms.MaskedTextBox()
        Me.optACONTROL9 = New System.Windows.Forms.RadioButton()
        Me.optACONTROL1 = New System.Windows.Forms.RadioButton()
        Me.optACONTROL0 = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.txtCHEMICAL = New System.Windows.Forms.MaskedTextBox()
        Me.optCHEMICAL9 = New System.Windows.Forms.RadioButton()
        Me.optCHEMICAL1 = New System.Windows.Forms.RadioButton()
        Me.optCHEMICAL0 = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel11.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.PanelDUR.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel11
        '
        Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel11.Controls.Add(Me.txtLIGHT)
        Me.Panel11.Controls.Add(Me.optLIGHT9)
        Me.Panel11.Controls.Add(Me.optLIGHT1)
        Me.Panel11.Controls.Add(Me.optLIGHT0)
        Me.Panel11.Controls.Add(Me.Label31)
        Me.Panel11.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel11.Location = New System.Drawing.Point(11, 310)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(810, 31)
        Me.Panel11.TabIndex = 20
        '
        'txtLIGHT
        '
        Me.txtLIGHT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtLIGHT.Location = New System.Drawing.Point(9, 3)
        Me.txtLIGHT.Mask = "0"
        Me.txtLIGHT.Name = "txtLIGHT"
        Me.txtLIGHT.Size = New System.Drawing.Size(26, 25)
        Me.txtLIGHT.TabIndex = 9
        Me.txtLIGHT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'optLIGHT9
        '
        Me.optLIGHT9.AutoSize = True
        Me.optLIGHT9.Location = New System.Drawing.Point(457, 5)
        Me.optLIGHT9.Name = "optLIGHT9"
        Me.optLIGHT9.Size = New System.Drawing.Size(84, 21)
        Me.optLIGHT9.TabIndex = 3
        Me.optLIGHT9.Text = "ไม่ทราบ (9)"
        Me.optLIGHT9.UseVisualStyleBackColor = True
        '
        'optLIGHT1
        '
        Me.optLIGHT1.AutoSize = True
        Me.optLIGHT1.Location = New System.Drawing.Point(325, 5)
        Me.optLIGHT1.Name = "optLIGHT1"
        Me.optLIGHT1.Size = New System.Drawing.Size(85, 21)
        Me.optLIGHT1.TabIndex = 2
        Me.optLIGHT1.Text = "เพียงพอ (1)"
        Me.optLIGHT1.UseVisualStyleBackColor = True
        '
        'optLIGHT0
        '
        Me.optLIGHT0.AutoSize = True
        Me.optLIGHT0.Location = New System.Drawing.Point(211, 5)
        Me.optLIGHT0.Name = "optLIGHT0"
        Me.optLIGHT0.Size = New System.Drawing.Size(97, 21)
        Me.optLIGHT0.TabIndex = 1
        Me.optLIGHT0.Text = "ไม่เพียงพอ (0)"
        Me.optLIGHT0.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(38, 7)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(50, 17)
        Me.Label31.TabIndex = 0
        Me.Label31.Text = "แสงสว่าง"
        '
        'Panel10
        '
        Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel10.Controls.Add(Me.txtVENTILATION)
        Me.Panel10.Controls.Add(Me.optVENTILATION9)
        Me.Panel10.Controls.Add(Me.optVENTILATION1)
        Me.Panel10.Controls.Add(Me.optVENTILATION0)
        Me.Panel10.Controls.Add(Me.Label30)
        Me.Panel10.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel10.Location = New System.Drawing.Point(11, 280)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(810, 31)
        Me.Panel10.TabIndex = 19
        '
        'txtVENTILATION
        '
        Me.txtVENTILATION.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtVENTILATION.Location = New System.Drawing.Point(9, 3)
        Me.txtVENTILATION.Mask = "0"
        Me.txtVENTILATION.Name = "txtVENTILATION"
        Me.txtVENTILATION.Size = New System.Drawing.Size(26, 25)
        Me.txtVENTILATION.TabIndex = 8
        Me.txtVENTILATION.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'optVENTILATION9
        '
        Me.optVENTILATION9.AutoSize = True
        Me.optVENTILATION9.Location = New System.Drawing.Point(457, 5)
        Me.optVENTILATION9.Name = "optVENTILATION9"
        Me.optVENTILATION9.Size = New System.Drawing.Size(84, 21)
        Me.optVENTILATION9.TabIndex = 3
        Me.optVENTILATION9.Text = "ไม่ทราบ (9)"
        Me.optVENTILATION9.UseVisualStyleBackColor = True
        '
        'optVENTILATION1
        '
        Me.optVENTILATION1.AutoSize = True
        Me.optVENTILATION1.Location = New System.Drawing.Point(325, 5)
        Me.optVENTILATION1.Name = "optVENTILATION1"
        Me.optVENTILATION1.Size = New System.Drawing.Size(75, 21)
        Me.optVENTILATION1.TabIndex = 2
        Me.optVENTILATION1.Text = "ระบาย (1)"
        Me.optVENTILATION1.UseVisualStyleBackColor = True
        '
        'optVENTILATION0
        '
        Me.optVENTILATION0.AutoSize = True
        Me.optVENTILATION0.Location = New System.Drawing.Point(211, 5)
        Me.optVENTILATION0.Name = "optVENTILATION0"
        Me.optVENTILATION0.Size = New System.Drawing.Size(87, 21)
        Me.optVENTILATION0.TabIndex = 1
        Me.optVENTILATION0.Text = "ไม่ระบาย (0)"
        Me.optVENTILATION0.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(38, 7)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(90, 17)
        Me.Label30.TabIndex = 0
        Me.Label30.Text = "การระบายอากาศ"
        '
        'Panel9
        '
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Controls.Add(Me.txtCLEANLINESS)
        Me.Panel9.Controls.Add(Me.optCLEANLINESS9)
        Me.Panel9.Controls.Add(Me.optCLEANLINESS1)
        Me.Panel9.Controls.Add(Me.optCLEANLINESS0)
        Me.Panel9.Controls.Add(Me.Label29)
        Me.Panel9.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel9.Location = New System.Drawing.Point(11, 250)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(810, 31)
        Me.Panel9.TabIndex = 18
        '
        'txtCLEANLINESS
        '
        Me.txtCLEANLINESS.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCLEANLINESS.Location = New System.Drawing.Point(9, 1)
        Me.txtCLEANLINESS.Mask = "0"
        Me.txtCLEANLINESS.Name = "txtCLEANLINESS"
        Me.txtCLEANLINESS.Size = New System.Drawing.Size(26, 25)
        Me.txtCLEANLINESS.TabIndex = 7
        Me.txtCLEANLINESS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'optCLEANLINESS9
        '
        Me.optCLEANLINESS9.AutoSize = True
        Me.optCLEANLINESS9.Location = New System.Drawing.Point(457, 3)
        Me.optCLEANLINESS9.Name = "optCLEANLINESS9"
        Me.optCLEANLINESS9.Size = New System.Drawing.Size(84, 21)
        Me.optCLEANLINESS9.TabIndex = 3
        Me.optCLEANLINESS9.Text = "ไม่ทราบ (9)"
        Me.optCLEANLINESS9.UseVisualStyleBackColor = True
        '
        'optCLEANLINESS1
        '
        Me.optCLEANLINESS1.AutoSize = True
        Me.optCLEANLINESS1.Location = New System.Drawing.Point(325, 3)
        Me.optCLEANLINESS1.Name = "optCLEANLINESS1"
        Me.optCLEANLINESS1.Size = New System.Drawing.Size(76, 21)
        Me.optCLEANLINESS1.TabIndex = 2
        Me.optCLEANLINESS1.Text = "สะอาด (1)"
        Me.optCLEANLINESS1.UseVisualStyleBackColor = True
        '
        'optCLEANLINESS0
        '
        Me.optCLEANLINESS0.AutoSize = True
        Me.optCLEANLINESS0.Location = New System.Drawing.Point(211, 3)
        Me.optCLEANLINESS0.Name = "optCLEANLINESS0"
        Me.optCLEANLINESS0.Size = New System.Drawing.Size(88, 21)
        Me.optCLEANLINESS0.TabIndex = 1
        Me.optCLEANLINESS0.Text = "ไม่สะอาด (0)"
        Me.optCLEANLINESS0.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(38, 5)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(65, 17)
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "ความสะอาด"
        '
        'PanelDUR
        '
        Me.PanelDUR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelDUR.Controls.Add(Me.optDURABILITY0)
        Me.PanelDUR.Controls.Add(Me.optDURABILITY9)
        Me.PanelDUR.Controls.Add(Me.txtDURABILITY)
        Me.PanelDUR.Controls.Add(Me.optDURABILITY3)
        Me.PanelDUR.Controls.Add(Me.optDURABILITY2)
        Me.PanelDUR.Controls.Add(Me.optDURABILITY1)
        Me.PanelDUR.Controls.Add(Me.Label28)
        Me.PanelDUR.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.PanelDUR.Location = New System.Drawing.Point(11, 214)
        Me.PanelDUR.Name = "PanelDUR"
        Me.PanelDUR.Size = New System.Drawing.Size(810, 37)
        Me.PanelDUR.TabIndex = 22
        '
        'optDURABILITY0
        '
        Me.optDURABILITY0.AutoSize = True
        Me.optDURABILITY0.Location = New System.Drawing.Point(211, 6)
        Me.optDURABILITY0.Name = "optDURABILITY0"
        Me.optDURABILITY0.Size = New System.Drawing.Size(85, 21)
        Me.optDURABILITY0.TabIndex = 6
        Me.optDURABILITY0.Text = "ไม่คงทน (0)"
        Me.optDURABILITY0.UseVisualStyleBackColor = True
        '
        'optDURABILITY9
        '
        Me.optDURABILITY9.AutoSize = True
        Me.optDURABILITY9.Location = New System.Drawing.Point(696, 6)
        Me.optDURABILITY9.Name = "optDURABILITY9"
        Me.optDURABILITY9.Size = New System.Drawing.Size(84, 21)
        Me.optDURABILITY9.TabIndex = 8
        Me.optDURABILITY9.Text = "ไม่ทราบ (9)"
        Me.optDURABILITY9.UseVisualStyleBackColor = True
        '
        'txtDURABILITY
        '
        Me.txtDURABILITY.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDURABILITY.Location = New System.Drawing.Point(9, 4)
        Me.txtDURABILITY.Mask = "0"
        Me.txtDURABILITY.Name = "txtDURABILITY"
        Me.txtDURABILITY.Size = New System.Drawing.Size(26, 25)
        Me.txtDURABILITY.TabIndex = 6
        Me.txtDURABILITY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'optDURABILITY3
        '
        Me.optDURABILITY3.AutoSize = True
        Me.optDURABILITY3.Location = New System.Drawing.Point(572, 6)
        Me.optDURABILITY3.Name = "optDURABILITY3"
        Me.optDURABILITY3.Size = New System.Drawing.Size(85, 21)
        Me.optDURABILITY3.TabIndex = 3
        Me.optDURABILITY3.Text = "ไม่คงทน (3)"
        Me.optDURABILITY3.UseVisualStyleBackColor = True
        '
        'optDURABILITY2
        '
        Me.optDURABILITY2.AutoSize = True
        Me.optDURABILITY2.Location = New System.Drawing.Point(440, 6)
        Me.optDURABILITY2.Name = "optDURABILITY2"
        Me.optDURABILITY2.Size = New System.Drawing.Size(121, 21)
        Me.optDURABILITY2.TabIndex = 2
        Me.optDURABILITY2.Text = "คงทน 5 ปีขึ้นไป (2)"
        Me.optDURABILITY2.UseVisualStyleBackColor = True
        '
        'optDURABILITY1
        '
        Me.optDURABILITY1.AutoSize = True
        Me.optDURABILITY1.Location = New System.Drawing.Point(325, 6)
        Me.optDURABILITY1.Name = "optDURABILITY1"
        Me.optDURABILITY1.Size = New System.Drawing.Size(107, 21)
        Me.optDURABILITY1.TabIndex = 1
        Me.optDURABILITY1.Text = "คงทน 1-4 ปี (1)"
        Me.optDURABILITY1.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(37, 8)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(62, 17)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "ความคงทน"
        '
        'Panel7
        '
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.txtHOUSING)
        Me.Panel7.Controls.Add(Me.optHOUSING9)
        Me.Panel7.Controls.Add(Me.optHOUSING1)
        Me.Panel7.Controls.Add(Me.optHOUSING0)
        Me.Panel7.Controls.Add(Me.Label27)
        Me.Panel7.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel7.Location = New System.Drawing.Point(11, 184)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(810, 31)
        Me.Panel7.TabIndex = 17
        '
        'txtHOUSING
        '
        Me.txtHOUSING.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHOUSING.Location = New System.Drawing.Point(9, 2)
        Me.txtHOUSING.Mask = "0"
        Me.txtHOUSING.Name = "txtHOUSING"
        Me.txtHOUSING.Size = New System.Drawing.Size(26, 25)
        Me.txtHOUSING.TabIndex = 5
        Me.txtHOUSING.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'optHOUSING9
        '
        Me.optHOUSING9.AutoSize = True
        Me.optHOUSING9.Location = New System.Drawing.Point(457, 4)
        Me.optHOUSING9.Name = "optHOUSING9"
        Me.optHOUSING9.Size = New System.Drawing.Size(84, 21)
        Me.optHOUSING9.TabIndex = 3
        Me.optHOUSING9.Text = "ไม่ทราบ (9)"
        Me.optHOUSING9.UseVisualStyleBackColor = True
        '
        'optHOUSING1
        '
        Me.optHOUSING1.AutoSize = True
        Me.optHOUSING1.Location = New System.Drawing.Point(325, 4)
        Me.optHOUSING1.Name = "optHOUSING1"
        Me.optHOUSING1.Size = New System.Drawing.Size(59, 21)
        Me.optHOUSING1.TabIndex = 2
        Me.optHOUSING1.Text = "ถูก (1)"
        Me.optHOUSING1.UseVisualStyleBackColor = True
        '
        'optHOUSING0
        '
        Me.optHOUSING0.AutoSize = True
        Me.optHOUSING0.Location = New System.Drawing.Point(211, 4)
        Me.optHOUSING0.Name = "optHOUSING0"
        Me.optHOUSING0.Size = New System.Drawing.Size(71, 21)
        Me.optHOUSING0.TabIndex = 1
        Me.optHOUSING0.Text = "ไม่ถูก (0)"
        Me.optHOUSING0.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(38, 6)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(98, 17)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "การจัดบ้านถูกหลัก"
        '
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.optGARBAGE9)
        Me.Panel6.Controls.Add(Me.txtGARBAGE)
        Me.Panel6.Controls.Add(Me.optGARBAGE4)
        Me.Panel6.Controls.Add(Me.optGARBAGE3)
        Me.Panel6.Controls.Add(Me.optGARBAGE2)
        Me.Panel6.Controls.Add(Me.optGARBAGE1)
        Me.Panel6.Controls.Add(Me.Label26)
        Me.Panel6.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel6.Location = New System.Drawing.Point(11, 150)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(810, 35)
        Me.Panel6.TabIndex = 21
        '
        'optGARBAGE9
        '
        Me.optGARBAGE9.AutoSize = True
        Me.optGARBAGE9.Location = New System.Drawing.Point(711, 7)
        Me.optGARBAGE9.Name = "optGARBAGE9"
        Me.optGARBAGE9.Size = New System.Drawing.Size(84, 21)
        Me.optGARBAGE9.TabIndex = 8
        Me.optGARBAGE9.Text = "ไม่ทราบ (9)"
        Me.optGARBAGE9.UseVisualStyleBackColor = True
        '
        'txtGARBAGE
        '
        Me.txtGARBAGE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtGARBAGE.Location = New System.Drawing.Point(9, 5)
        Me.txtGARBAGE.Mask = "0"
        Me.txtGARBAGE.Name = "txtGARBAGE"
        Me.txtGARBAGE.Size = New System.Drawing.Size(26, 25)
        Me.txtGARBAGE.TabIndex = 4
        Me.txtGARBAGE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'optGARBAGE4
        '
        Me.optGARBAGE4.AutoSize = True
        Me.optGARBAGE4.Location = New System.Drawing.Point(582, 7)
        Me.optGARBAGE4.Name = "optGARBAGE4"
        Me.optGARBAGE4.Size = New System.Drawing.Size(117, 21)
        Me.optGARBAGE4.TabIndex = 4
        Me.optGARBAGE4.Text = "ส่งไปกำจัดที่อื่น (4)"
        Me.optGARBAGE4.UseVisualStyleBackColor = True
        '
        'optGARBAGE3
        '
        Me.optGARBAGE3.AutoSize = True
        Me.optGARBAGE3.Location = New System.Drawing.Point(458, 7)
        Me.optGARBAGE3.Name = "optGARBAGE3"
        Me.optGARBAGE3.Size = New System.Drawing.Size(95, 21)
        Me.optGARBAGE3.TabIndex = 3
        Me.optGARBAGE3.Text = "หมักทำปุ๋ย (3)"
        Me.optGARBAGE3.UseVisualStyleBackColor = True
        '
        'optGARBAGE2
        '
        Me.optGARBAGE2.AutoSize = True
        Me.optGARBAGE2.Location = New System.Drawing.Point(326, 7)
        Me.optGARBAGE2.Name = "optGARBAGE2"
        Me.optGARBAGE2.Size = New System.Drawing.Size(62, 21)
        Me.optGARBAGE2.TabIndex = 2
        Me.optGARBAGE2.Text = "เผา (2)"
        Me.optGARBAGE2.UseVisualStyleBackColor = True
        '
        'optGARBAGE1
        '
        Me.optGARBAGE1.AutoSize = True
        Me.optGARBAGE1.Location = New System.Drawing.Point(211, 7)
        Me.optGARBAGE1.Name = "optGARBAGE1"
        Me.optGARBAGE1.Size = New System.Drawing.Size(58, 21)
        Me.optGARBAGE1.TabIndex = 1
        Me.optGARBAGE1.Text = "ฝัง (1)"
        Me.optGARBAGE1.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(37, 9)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(67, 17)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "วิธีกำจัดขยะ"
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.optWATERTYPE9)
        Me.Panel5.Controls.Add(Me.optWATERTYPE6)
        Me.Panel5.Controls.Add(Me.optWATERTYPE5)
        Me.Panel5.Controls.Add(Me.txtWATERTYPE)
        Me.Panel5.Controls.Add(Me.optWATERTYPE4)
        Me.Panel5.Controls.Add(Me.optWATERTYPE3)
        Me.Panel5.Controls.Add(Me.optWATERTYPE2)
        Me.Panel5.Controls.Add(Me.optWATERTYPE1)
        Me.Panel5.Controls.Add(Me.lblWATERTYPE)
        Me.Panel5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel5.Location = New System.Drawing.Point(11, 91)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(810, 60)
        Me.Panel5.TabIndex = 16
        '
        'optWATERTYPE9
        '
        Me.optWATERTYPE9.AutoSize = True
        Me.optWATERTYPE9.Location = New System.Drawing.Point(458, 32)
        Me.optWATERTYPE9.Name = "optWATERTYPE9"
        Me.optWATERTYPE9.Size = New System.Drawing.Size(84, 21)
        Me.optWATERTYPE9.TabIndex = 8
        Me.optWATERTYPE9.Text = "ไม่ทราบ (9)"
        Me.optWATERTYPE9.UseVisualStyleBackColor = True
        '
        'optWATERTYPE6
        '
        Me.optWATERTYPE6.AutoSize = True
        Me.optWATERTYPE6.Location = New System.Drawing.Point(326, 32)
        Me.optWATERTYPE6.Name = "optWATERTYPE6"
        Me.optWATERTYPE6.Size = New System.Drawing.Size(108, 21)
        Me.optWATERTYPE6.TabIndex = 10
        Me.optWATERTYPE6.Text = "น้ำบรรจุเสร็จ (6)"
        Me.optWATERTYPE6.UseVisualStyleBackColor = True
        '
        'optWATERTYPE5
        '
        Me.optWATERTYPE5.AutoSize = True
        Me.optWATERTYPE5.Location = New System.Drawing.Point(211, 32)
        Me.optWATERTYPE5.Name = "optWATERTYPE5"
        Me.optWATERTYPE5.Size = New System.Drawing.Size(107, 21)
        Me.optWATERTYPE5.TabIndex = 9
        Me.optWATERTYPE5.Text = "สระน้ำ แม่น้ำ (5)"
        Me.optWATERTYPE5.UseVisualStyleBackColor = True
        '
        'txtWATERTYPE
        '
        Me.txtWATERTYPE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtWATERTYPE.Location = New System.Drawing.Point(9, 7)
        Me.txtWATERTYPE.Mask = "0"
        Me.txtWATERTYPE.Name = "txtWATERTYPE"
        Me.txtWATERTYPE.Size = New System.Drawing.Size(26, 25)
        Me.txtWATERTYPE.TabIndex = 3
        Me.txtWATERTYPE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'optWATERTYPE4
        '
        Me.optWATERTYPE4.AutoSize = True
        Me.optWATERTYPE4.Location = New System.Drawing.Point(581, 7)
        Me.optWATERTYPE4.Name = "optWATERTYPE4"
        Me.optWATERTYPE4.Size = New System.Drawing.Size(88, 21)
        Me.optWATERTYPE4.TabIndex = 4
        Me.optWATERTYPE4.Text = "บ่อน้ำตื้น (4)"
        Me.optWATERTYPE4.UseVisualStyleBackColor = True
        '
        'optWATERTYPE3
        '
        Me.optWATERTYPE3.AutoSize = True
        Me.optWATERTYPE3.Location = New System.Drawing.Point(458, 8)
        Me.optWATERTYPE3.Name = "optWATERTYPE3"
        Me.optWATERTYPE3.Size = New System.Drawing.Size(92, 21)
        Me.optWATERTYPE3.TabIndex = 3
        Me.optWATERTYPE3.Text = "น้ำบาดาล (3)"
        Me.optWATERTYPE3.UseVisualStyleBackColor = True
        '
        'optWATERTYPE2
        '
        Me.optWATERTYPE2.AutoSize = True
        Me.optWATERTYPE2.Location = New System.Drawing.Point(326, 8)
        Me.optWATERTYPE2.Name = "optWATERTYPE2"
        Me.optWATERTYPE2.Size = New System.Drawing.Size(89, 21)
        Me.optWATERTYPE2.TabIndex = 2
        Me.optWATERTYPE2.Text = "น้ำประปา (2)"
        Me.optWATERTYPE2.UseVisualStyleBackColor = True
        '
        'optWATERTYPE1
        '
        Me.optWATERTYPE1.AutoSize = True
        Me.optWATERTYPE1.Location = New System.Drawing.Point(211, 8)
        Me.optWATERTYPE1.Name = "optWATERTYPE1"
        Me.optWATERTYPE1.Size = New System.Drawing.Size(75, 21)
        Me.optWATERTYPE1.TabIndex = 1
        Me.optWATERTYPE1.Text = "น้ำฝน (1)"
        Me.optWATERTYPE1.UseVisualStyleBackColor = True
        '
        'lblWATERTYPE
        '
        Me.lblWATERTYPE.AutoSize = True
        Me.lblWATERTYPE.Location = New System.Drawing.Point(37, 11)
        Me.lblWATERTYPE.Name = "lblWATERTYPE"
        Me.lblWATERTYPE.Size = New System.Drawing.Size(98, 17)
        Me.lblWATERTYPE.TabIndex = 0
        Me.lblWATERTYPE.Text = "ประเภทแหล่งน้ำดื่ม"
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.txtWATER)
        Me.Panel4.Controls.Add(Me.optWATER9)
        Me.Panel4.Controls.Add(Me.optWATER1)
        Me.Panel4.Controls.Add(Me.optWATER0)
        Me.Panel4.Controls.Add(Me.lblWATER)
        Me.Panel4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel4.Location = New System.Drawing.Point(11, 61)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(810, 31)
        Me.Panel4.TabIndex = 15
        '
        'txtWATER
        '
        Me.txtWATER.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtWATER.Location = New System.Drawing.Point(9, 2)
        Me.txtWATER.Mask = "0"
        Me.txtWATER.Name = "txtWATER"
        Me.txtWATER.Size = New System.Drawing.Size(26, 25)
        Me.txtWATER.TabIndex = 2
        Me.txtWATER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'optWATER9
        '
        Me.optWATER9.AutoSize = True
        Me.optWATER9.Location = New System.Drawing.Point(458, 4)
        Me.optWATER9.Name = "optWATER9"
        Me.optWATER9.Size = New System.Drawing.Size(84, 21)
        Me.optWATER9.TabIndex = 3
        Me.optWATER9.Text = "ไม่ทราบ (9)"
        Me.optWATER9.UseVisualStyleBackColor = True
        '
        'optWATER1
        '
        Me.optWATER1.AutoSize = True
        Me.optWATER1.Location = New System.Drawing.Point(326, 4)
        Me.optWATER1.Name = "optWATER1"
        Me.optWATER1.Size = New System.Drawing.Size(85, 21)
        Me.optWATER1.TabIndex = 2
        Me.optWATER1.Text = "เพียงพอ (1)"
        Me.optWATER1.UseVisualStyleBackColor = True
        '
        'optWATER0
        '
        Me.optWATER0.AutoSize = True
        Me.optWATER0.Location = New System.Drawing.Point(211, 4)
        Me.optWATER0.Name = "optWATER0"
        Me.optWATER0.Size = New System.Drawing.Size(97, 21)
        Me.optWATER0.TabIndex = 1
        Me.optWATER0.Text = "ไม่เพียงพอ (0)"
        Me.optWATER0.UseVisualStyleBackColor = True
        '
        'lblWATER
        '
        Me.lblWATER.AutoSize = True
        Me.lblWATER.Location = New System.Drawing.Point(37, 6)
        Me.lblWATER.Name = "lblWATER"
        Me.lblWATER.Size = New System.Drawing.Size(76, 17)
        Me.lblWATER.TabIndex = 0
        Me.lblWATER.Text = "น้ำดื่มพอเพียง"
        '
        'chkALL
        '
        Me.chkALL.AutoSize = True
        Me.chkALL.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkALL.Location = New System.Drawing.Point(12, 12)
        Me.chkALL.Name = "chkALL"
        Me.chkALL.Size = New System.Drawing.Size(101, 21)
        Me.chkALL.TabIndex = 14
        Me.chkALL.Text = "ไม่ทราบทั้งหมด"
        Me.chkALL.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.optTOILET9)
        Me.Panel3.Controls.Add(Me.optTOILET1)
        Me.Panel3.Controls.Add(Me.optTOILET0)
        Me.Panel3.Controls.Add(Me.txtTOILET)
        Me.Panel3.Controls.Add(Me.Label23)
        Me.Panel3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel3.Location = New System.Drawing.Point(11, 31)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(810, 31)
        Me.Panel3.TabIndex = 13
        '
        'optTOILET9
        '
        Me.optTOILET9.AutoSize = True
        Me.optTOILET9.Location = New System.Drawing.Point(457, 5)
        Me.optTOILET9.Name = "optTOILET9"
        Me.optTOILET9.Size = New System.Drawing.Size(84, 21)
        Me.optTOILET9.TabIndex = 8
        Me.optTOILET9.Text = "ไม่ทราบ (9)"
        Me.optTOILET9.UseVisualStyleBackColor = True
        '
        'optTOILET1
        '
        Me.optTOILET1.AutoSize = True
        Me.optTOILET1.Location = New System.Drawing.Point(325, 5)
        Me.optTOILET1.Name = "optTOILET1"
        Me.optTOILET1.Size = New System.Drawing.Size(52, 21)
        Me.optTOILET1.TabIndex = 8
        Me.optTOILET1.Text = "มี (1)"
        Me.optTOILET1.UseVisualStyleBackColor = True
        '
        'optTOILET0
        '
        Me.optTOILET0.AutoSize = True
        Me.optTOILET0.Location = New System.Drawing.Point(211, 5)
        Me.optTOILET0.Name = "optTOILET0"
        Me.optTOILET0.Size = New System.Drawing.Size(64, 21)
        Me.optTOILET0.TabIndex = 7
        Me.optTOILET0.Text = "ไม่มี (0)"
        Me.optTOILET0.UseVisualStyleBackColor = True
        '
        'txtTOILET
        '
        Me.txtTOILET.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTOILET.Location = New System.Drawing.Point(9, 3)
        Me.txtTOILET.Mask = "0"
        Me.txtTOILET.Name = "txtTOILET"
        Me.txtTOILET.Size = New System.Drawing.Size(26, 25)
        Me.txtTOILET.TabIndex = 1
        Me.txtTOILET.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(41, 7)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(54, 17)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "การมีส้วม"
        '
        'Panel12
        '
        Me.Panel12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel12.Controls.Add(Me.txtWATERTM)
        Me.Panel12.Controls.Add(Me.optWATERTM9)
        Me.Panel12.Controls.Add(Me.optWATERTM1)
        Me.Panel12.Controls.Add(Me.optWATERTM0)
        Me.Panel12.Controls.Add(Me.Label32)
        Me.Panel12.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel12.Location = New System.Drawing.Point(11, 340)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(810, 31)
        Me.Panel12.TabIndex = 23
        '
        'txtWATERTM
        '
        Me.txtWATERTM.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtWATERTM.Location = New System.Drawing.Point(9, 2)
        Me.txtWATERTM.Mask = "0"
        Me.txtWATERTM.Name = "txtWATERTM"
        Me.txtWATERTM.Size = New System.Drawing.Size(26, 25)
        Me.txtWATERTM.TabIndex = 10
        Me.txtWATERTM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'optWATERTM9
        '
        Me.optWATERTM9.AutoSize = True
        Me.optWATERTM9.Location = New System.Drawing.Point(457, 4)
        Me.optWATERTM9.Name = "optWATERTM9"
        Me.optWATERTM9.Size = New System.Drawing.Size(84, 21)
        Me.optWATERTM9.TabIndex = 3
        Me.optWATERTM9.Text = "ไม่ทราบ (9)"
        Me.optWATERTM9.UseVisualStyleBackColor = True
        '
        'optWATERTM1
        '
        Me.optWATERTM1.AutoSize = True
        Me.optWATERTM1.Location = New System.Drawing.Point(325, 4)
        Me.optWATERTM1.Name = "optWATERTM1"
        Me.optWATERTM1.Size = New System.Drawing.Size(72, 21)
        Me.optWATERTM1.TabIndex = 2
        Me.optWATERTM1.Text = "กำจัด (1)"
        Me.optWATERTM1.UseVisualStyleBackColor = True
        '
        'optWATERTM0
        '
        Me.optWATERTM0.AutoSize = True
        Me.optWATERTM0.Location = New System.Drawing.Point(211, 4)
        Me.optWATERTM0.Name = "optWATERTM0"
        Me.optWATERTM0.Size = New System.Drawing.Size(84, 21)
        Me.optWATERTM0.TabIndex = 1
        Me.optWATERTM0.Text = "ไม่กำจัด (0)"
        Me.optWATERTM0.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(38, 6)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(139, 17)
        Me.Label32.TabIndex = 0
        Me.Label32.Text = "การกำจัดน้ำเสียในครัวเรือน"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.txtMFOOD)
        Me.Panel1.Controls.Add(Me.optMFOOD9)
        Me.Panel1.Controls.Add(Me.optMFOOD1)
        Me.Panel1.Controls.Add(Me.optMFOOD0)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel1.Location = New System.Drawing.Point(11, 370)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(810, 31)
        Me.Panel1.TabIndex = 24
        '
        'txtMFOOD
        '
        Me.txtMFOOD.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtMFOOD.Location = New System.Drawing.Point(9, 3)
        Me.txtMFOOD.Mask = "0"
        Me.txtMFOOD.Name = "txtMFOOD"
        Me.txtMFOOD.Size = New System.Drawing.Size(26, 25)
        Me.txtMFOOD.TabIndex = 11
        Me.txtMFOOD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'optMFOOD9
        '
        Me.optMFOOD9.AutoSize = True
        Me.optMFOOD9.Location = New System.Drawing.Point(457, 5)
        Me.optMFOOD9.Name = "optMFOOD9"
        Me.optMFOOD9.Size = New System.Drawing.Size(84, 21)
        Me.optMFOOD9.TabIndex = 3
        Me.optMFOOD9.Text = "ไม่ทราบ (9)"
        Me.optMFOOD9.UseVisualStyleBackColor = True
        '
        'optMFOOD1
        '
        Me.optMFOOD1.AutoSize = True
        Me.optMFOOD1.Location = New System.Drawing.Point(325, 5)
        Me.optMFOOD1.Name = "optMFOOD1"
        Me.optMFOOD1.Size = New System.Drawing.Size(58, 21)
        Me.optMFOOD1.TabIndex = 2
        Me.optMFOOD1.Text = "ใช้ (1)"
        Me.optMFOOD1.UseVisualStyleBackColor = True
        '
        'optMFOOD0
        '
        Me.optMFOOD0.AutoSize = True
        Me.optMFOOD0.Location = New System.Drawing.Point(211, 5)
        Me.optMFOOD0.Name = "optMFOOD0"
        Me.optMFOOD0.Size = New System.Drawing.Size(70, 21)
        Me.optMFOOD0.TabIndex = 1
        Me.optMFOOD0.Text = "ไม่ใช้ (0)"
        Me.optMFOOD0.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(38, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "สารปรุงแต่งในครัว"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.txtBCONTROL)
        Me.Panel2.Controls.Add(Me.optBCONTROL9)
        Me.Panel2.Controls.Add(Me.optBCONTROL1)
        Me.Panel2.Controls.Add(Me.optBCONTROL0)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel2.Location = New System.Drawing.Point(11, 400)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(810, 31)
        Me.Panel2.TabIndex = 25
        '
        'txtBCONTROL
        '
        Me.txtBCONTROL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtBCONTROL.Location = New System.Drawing.Point(9, 2)
        Me.txtBCONTROL.Mask = "0"
        Me.txtBCONTROL.Name = "txtBCONTROL"
        Me.txtBCONTROL.Size = New System.Drawing.Size(26, 25)
        Me.txtBCONTROL.TabIndex = 12
        Me.txtBCONTROL.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'optBCONTROL9
        '
        Me.optBCONTROL9.AutoSize = True
        Me.optBCONTROL9.Location = New System.Drawing.Point(457, 4)
        Me.optBCONTROL9.Name = "optBCONTROL9"
        Me.optBCONTROL9.Size = New System.Drawing.Size(84, 21)
        Me.optBCONTROL9.TabIndex = 3
        Me.optBCONTROL9.Text = "ไม่ทราบ (9)"
        Me.optBCONTROL9.UseVisualStyleBackColor = True
        '
        'optBCONTROL1
        '
        Me.optBCONTROL1.AutoSize = True
        Me.optBCONTROL1.Location = New System.Drawing.Point(325, 4)
        Me.optBCONTROL1.Name = "optBCONTROL1"
        Me.optBCONTROL1.Size = New System.Drawing.Size(79, 21)
        Me.optBCONTROL1.TabIndex = 2
        Me.optBCONTROL1.Text = "ควบคุม (1)"
        Me.optBCONTROL1.UseVisualStyleBackColor = True
        '
        'optBCONTROL0
        '
        Me.optBCONTROL0.AutoSize = True
        Me.optBCONTROL0.Location = New System.Drawing.Point(211, 4)
        Me.optBCONTROL0.Name = "optBCONTROL0"
        Me.optBCONTROL0.Size = New System.Drawing.Size(91, 21)
        Me.optBCONTROL0.TabIndex = 1
        Me.optBCONTROL0.Text = "ไม่ควบคุม (0)"
        Me.optBCONTROL0.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(38, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(118, 17)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "การควบคุมแมลงนำโรค"
        '
        'Panel13
        '
        Me.Panel13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel13.Controls.Add(Me.txtACONTROL)
        Me.Panel13.Controls.Add(Me.optACONTROL9)
        Me.Panel13.Controls.Add(Me.optACONTROL1)
        Me.Panel13.Controls.Add(Me.optACONTROL0)
        Me.Panel13.Controls.Add(Me.Label3)
        Me.Panel13.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel13.Location = New System.Drawing.Point(11, 429)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(810, 31)
        Me.Panel13.TabIndex = 26
        '
        'txtACONTROL
        '
        Me.txtACONTROL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtACONTROL.Location = New System.Drawing.Point(9, 2)
        Me.txtACONTROL.Mask = "0"
        Me.txtACONTROL.Name = "txtACONTROL"
        Me.txtACONTROL.Size = New System.Drawing.Size(26, 25)
        Me.txtACONTROL.TabIndex = 13
        Me.txtACONTROL.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'optACONTROL9
        '
        Me.optACONTROL9.AutoSize = True
        Me.optACONTROL9.Location = New System.Drawing.Point(457, 4)
        Me.optACONTROL9.Name = "optACONTROL9"
        Me.optACONTROL9.Size = New System.Drawing.Size(84, 21)
        Me.optACONTROL9.TabIndex = 3
        Me.optACONTROL9.Text = "ไม่ทราบ (9)"
        Me.optACONTROL9.UseVisualStyleBackColor = True
        '
        'optACONTROL1
        '
        Me.optACONTROL1.AutoSize = True
        Me.optACONTROL1.Location = New System.Drawing.Point(325, 4)
        Me.optACONTROL1.Name = "optACONTROL1"
        Me.optACONTROL1.Size = New System.Drawing.Size(79, 21)
        Me.optACONTROL1.TabIndex = 2
        Me.optACONTROL1.Text = "ควบคุม (1)"
        Me.optACONTROL1.UseVisualStyleBackColor = True
        '
        'optACONTROL0
        '
        Me.optACONTROL0.AutoSize = True
        Me.optACONTROL0.Location = New System.Drawing.Point(211, 4)
        Me.optACONTROL0.Name = "optACONTROL0"
        Me.optACONTROL0.Size = New System.Drawing.Size(91, 21)
        Me.optACONTROL0.TabIndex = 1
        Me.optACONTROL0.Text = "ไม่ควบคุม (0)"
        Me.optACONTROL0.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(38, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(113, 17)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "การควบคุมสัตว์นำโรค"
        '
        'Panel14
        '
        Me.Panel14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel14.Controls.Add(Me.txtCHEMICAL)
        Me.Panel14.Controls.Add(Me.optCHEMICAL9)
        Me.Panel14.Controls.Add(Me.optCHEMICAL1)
        Me.Panel14.Controls.Add(Me.optCHEMICAL0)
        Me.Panel14.Controls.Add(Me.Label4)
        Me.Panel14.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel14.Location = New System.Drawing.Point(11, 459)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(810, 38)
        Me.Panel14.TabIndex = 27
        '
        'txtCHEMICAL
        '
        Me.txtCHEMICAL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCHEMICAL.Location = New System.Drawing.Point(9, 5)
        Me.txtCHEMICAL.Mask = "0"
        Me.txtCHEMICAL.Name = "txtCHEMICAL"
        Me.txtCHEMICAL.Size = New System.Drawing.Size(26, 25)
        Me.txtCHEMICAL.TabIndex = 14
        Me.txtCHEMICAL.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'optCHEMICAL9
        '
        Me.optCHEMICAL9.AutoSize = True
        Me.optCHEMICAL9.Location = New System.Drawing.Point(582, 6)
        Me.optCHEMICAL9.Name = "optCHEMICAL9"
        Me.optCHEMICAL9.Size = New System.Drawing.Size(84, 21)
        Me.optCHEMICAL9.TabIndex = 3
        Me.optCHEMICAL9.Text = "ไม่ทราบ (9)"
        Me.optCHEMICAL9.UseVisualStyleBackColor = True
        '
        'optCHEMICAL1
        '
        Me.optCHEMICAL1.AutoSize = True
        Me.optCHEMICAL1.Location = New System.Drawing.Point(325, 6)
        Me.optCHEMICAL1.Name = "optCHEMICAL1"
        Me.optCHEMICAL1.Size = New System.Drawing.Size(222, 21)
        Me.optCHEMICAL1.TabIndex = 2
        Me.optCHEMICAL1.Text = "มี (เช่น ยาฆ่าแมลง น้ำยาล้างห้องน้ำ) (1)"
        Me.optCHEMICAL1.UseVisualStyleBackColor = True
        '
        'optCHEMICAL0
        '
        Me.optCHEMICAL0.AutoSize = True
        Me.optCHEMICAL0.Location = New System.Drawing.Point(211, 6)
        Me.optCHEMICAL0.Name = "optCHEMICAL0"
        Me.optCHEMICAL0.Size = New System.Drawing.Size(64, 21)
        Me.optCHEMICAL0.TabIndex = 1
        Me.optCHEMICAL0.Text = "ไม่มี (0)"
        Me.optCHEMICAL0.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(38, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(153, 17)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "การเก็บสารเคมีอันตรายในบ้าน"
        '
        'frmHomeData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(834, 511)
        Me.Controls.Add(Me.Panel14)
        Me.Controls.Add(Me.Panel13)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel12)
        Me.Controls.Add(Me.Panel11)
        Me.Controls.Add(Me.Panel10)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.PanelDUR)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.chkALL)
        Me.Controls.Add(Me.Panel3)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmHomeData"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "บันทึกข้อมูลสุขาภิบาลบ้าน"
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.PanelDUR.ResumeLayout(False)
        Me.PanelDUR.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.Panel14.ResumeLayout(False)
        Me.Panel14.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
