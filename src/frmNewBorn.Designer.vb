Partial Class frmNewborn
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents optBIRTHNO5 As System.Windows.Forms.RadioButton
    Friend WithEvents optBIRTHNO4 As System.Windows.Forms.RadioButton
    Friend WithEvents optBIRTHNO2 As System.Windows.Forms.RadioButton
    Friend WithEvents optBIRTHNO1 As System.Windows.Forms.RadioButton
    Friend WithEvents optBIRTHNO3 As System.Windows.Forms.RadioButton
    Friend WithEvents txtBIRTHNO As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents optASPHYXIA2 As System.Windows.Forms.RadioButton
    Friend WithEvents optASPHYXIA1 As System.Windows.Forms.RadioButton
    Friend WithEvents optASPHYXIA9 As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtBWEIGHT As System.Windows.Forms.TextBox
    Friend WithEvents txtTSHRESULT As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents optTSH2 As System.Windows.Forms.RadioButton
    Friend WithEvents optTSH1 As System.Windows.Forms.RadioButton
    Friend WithEvents optTSH9 As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtTSH As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents optVITK2 As System.Windows.Forms.RadioButton
    Friend WithEvents optVITK1 As System.Windows.Forms.RadioButton
    Friend WithEvents optVITK9 As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtVITK As System.Windows.Forms.MaskedTextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtBIRTH As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtPID As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtHN As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtLName As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtCID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtFATHER As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtSEX As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboSEX As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmdLABORSAVE As System.Windows.Forms.Button
    Friend WithEvents txtAGE As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents cmdDetail As Button
    Friend WithEvents lblFATHER As Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewborn))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmdLABORSAVE = New System.Windows.Forms.Button()
        Me.cmdOnline = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optBIRTHNO5 = New System.Windows.Forms.RadioButton()
        Me.optBIRTHNO4 = New System.Windows.Forms.RadioButton()
        Me.optBIRTHNO2 = New System.Windows.Forms.RadioButton()
        Me.optBIRTHNO1 = New System.Windows.Forms.RadioButton()
        Me.optBIRTHNO3 = New System.Windows.Forms.RadioButton()
        Me.txtBIRTHNO = New System.Windows.Forms.MaskedTextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.optASPHYXIA2 = New System.Windows.Forms.RadioButton()
        Me.optASPHYXIA1 = New System.Windows.Forms.RadioButton()
        Me.optASPHYXIA9 = New System.Windows.Forms.RadioButton()
        Me.txtBWEIGHT = New System.Windows.Forms.TextBox()
        Me.txtTSHRESULT = New System.Windows.Forms.TextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.optTSH2 = New System.Windows.Forms.RadioButton()
        Me.optTSH1 = New System.Windows.Forms.RadioButton()
        Me.optTSH9 = New System.Windows.Forms.RadioButton()
        Me.txtTSH = New System.Windows.Forms.MaskedTextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.optVITK2 = New System.Windows.Forms.RadioButton()
        Me.optVITK1 = New System.Windows.Forms.RadioButton()
        Me.optVITK9 = New System.Windows.Forms.RadioButton()
        Me.txtVITK = New System.Windows.Forms.MaskedTextBox()
        Me.txtBIRTH = New System.Windows.Forms.TextBox()
        Me.txtPID = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtHN = New System.Windows.Forms.TextBox()
        Me.txtLName = New System.Windows.Forms.TextBox()
        Me.txtCID = New System.Windows.Forms.MaskedTextBox()
        Me.txtFATHER = New System.Windows.Forms.MaskedTextBox()
        Me.txtSEX = New System.Windows.Forms.MaskedTextBox()
        Me.cboSEX = New System.Windows.Forms.ComboBox()
        Me.txtAGE = New System.Windows.Forms.TextBox()
        Me.cmdDetail = New System.Windows.Forms.Button()
        Me.lblFATHER = New System.Windows.Forms.Label()
        Me.cboPrename = New System.Windows.Forms.ComboBox()
        Me.txtPrename = New System.Windows.Forms.MaskedTextBox()
        Me.chkNoCID = New System.Windows.Forms.CheckBox()
        Me.lblCIDError = New System.Windows.Forms.Label()
        Me.lblUpdate = New System.Windows.Forms.Label()
        Me.txtBTIME = New System.Windows.Forms.MaskedTextBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.txtASPHYXIA = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtPID)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtHN)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtCID)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.chkNoCID)
        Me.GroupBox1.Controls.Add(Me.lblCIDError)
        Me.GroupBox1.Controls.Add(Me.txtPrename)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cboPrename)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtLName)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtSEX)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.cboSEX)
        Me.GroupBox1.Controls.Add(Me.txtBIRTH)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtBTIME)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.txtAGE)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtFATHER)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.lblFATHER)
        Me.GroupBox1.Controls.Add(Me.cmdDetail)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(988, 152)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.Text = "ข้อมูลทารก"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtBIRTHNO)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtBWEIGHT)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtASPHYXIA)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.txtVITK)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.txtTSH)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.txtTSHRESULT)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.CheckBox2)
        Me.GroupBox2.Controls.Add(Me.lblUpdate)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 162)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(988, 90)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.Text = "ข้อมูลการคลอด"
        '
        'cmdLABORSAVE
        '
        Me.cmdLABORSAVE.Location = New System.Drawing.Point(6, 256)
        Me.cmdLABORSAVE.Name = "cmdLABORSAVE"
        Me.cmdLABORSAVE.Size = New System.Drawing.Size(110, 27)
        Me.cmdLABORSAVE.TabIndex = 2
        Me.cmdLABORSAVE.Text = "บันทึก"
        Me.cmdLABORSAVE.UseVisualStyleBackColor = True
        '
        'cmdOnline
        '
        Me.cmdOnline.Location = New System.Drawing.Point(246, 256)
        Me.cmdOnline.Name = "cmdOnline"
        Me.cmdOnline.Size = New System.Drawing.Size(110, 27)
        Me.cmdOnline.TabIndex = 3
        Me.cmdOnline.Text = "ออนไลน์"
        Me.cmdOnline.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(486, 256)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(110, 27)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "ลบ"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(726, 256)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(110, 27)
        Me.Button10.TabIndex = 5
        Me.Button10.Text = "พิมพ์"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.optBIRTHNO1)
        Me.Panel1.Controls.Add(Me.optBIRTHNO2)
        Me.Panel1.Controls.Add(Me.optBIRTHNO3)
        Me.Panel1.Controls.Add(Me.optBIRTHNO4)
        Me.Panel1.Controls.Add(Me.optBIRTHNO5)
        Me.Panel1.Location = New System.Drawing.Point(6, 287)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(314, 26)
        Me.Panel1.TabIndex = 6
        '
        'optBIRTHNO5
        '
        Me.optBIRTHNO5.Location = New System.Drawing.Point(250, 2)
        Me.optBIRTHNO5.Name = "optBIRTHNO5"
        Me.optBIRTHNO5.Size = New System.Drawing.Size(60, 22)
        Me.optBIRTHNO5.TabIndex = 7
        Me.optBIRTHNO5.Text = "5"
        Me.optBIRTHNO5.UseVisualStyleBackColor = True
        '
        'optBIRTHNO4
        '
        Me.optBIRTHNO4.Location = New System.Drawing.Point(188, 2)
        Me.optBIRTHNO4.Name = "optBIRTHNO4"
        Me.optBIRTHNO4.Size = New System.Drawing.Size(60, 22)
        Me.optBIRTHNO4.TabIndex = 8
        Me.optBIRTHNO4.Text = "4"
        Me.optBIRTHNO4.UseVisualStyleBackColor = True
        '
        'optBIRTHNO2
        '
        Me.optBIRTHNO2.Location = New System.Drawing.Point(64, 2)
        Me.optBIRTHNO2.Name = "optBIRTHNO2"
        Me.optBIRTHNO2.Size = New System.Drawing.Size(60, 22)
        Me.optBIRTHNO2.TabIndex = 9
        Me.optBIRTHNO2.Text = "2"
        Me.optBIRTHNO2.UseVisualStyleBackColor = True
        '
        'optBIRTHNO1
        '
        Me.optBIRTHNO1.Location = New System.Drawing.Point(2, 2)
        Me.optBIRTHNO1.Name = "optBIRTHNO1"
        Me.optBIRTHNO1.Size = New System.Drawing.Size(60, 22)
        Me.optBIRTHNO1.TabIndex = 10
        Me.optBIRTHNO1.Text = "1"
        Me.optBIRTHNO1.UseVisualStyleBackColor = True
        '
        'optBIRTHNO3
        '
        Me.optBIRTHNO3.Location = New System.Drawing.Point(126, 2)
        Me.optBIRTHNO3.Name = "optBIRTHNO3"
        Me.optBIRTHNO3.Size = New System.Drawing.Size(60, 22)
        Me.optBIRTHNO3.TabIndex = 11
        Me.optBIRTHNO3.Text = "3"
        Me.optBIRTHNO3.UseVisualStyleBackColor = True
        '
        'txtBIRTHNO
        '
        Me.txtBIRTHNO.Location = New System.Drawing.Point(104, 22)
        Me.txtBIRTHNO.Name = "txtBIRTHNO"
        Me.txtBIRTHNO.Size = New System.Drawing.Size(136, 25)
        Me.txtBIRTHNO.TabIndex = 12
        Me.txtBIRTHNO.Mask = "0"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.optASPHYXIA1)
        Me.Panel2.Controls.Add(Me.optASPHYXIA2)
        Me.Panel2.Controls.Add(Me.optASPHYXIA9)
        Me.Panel2.Location = New System.Drawing.Point(486, 287)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(284, 26)
        Me.Panel2.TabIndex = 13
        '
        'optASPHYXIA2
        '
        Me.optASPHYXIA2.Location = New System.Drawing.Point(79, 2)
        Me.optASPHYXIA2.Name = "optASPHYXIA2"
        Me.optASPHYXIA2.Size = New System.Drawing.Size(96, 22)
        Me.optASPHYXIA2.TabIndex = 14
        Me.optASPHYXIA2.Text = "2 : ไม่ขาด"
        Me.optASPHYXIA2.UseVisualStyleBackColor = True
        '
        'optASPHYXIA1
        '
        Me.optASPHYXIA1.Location = New System.Drawing.Point(2, 2)
        Me.optASPHYXIA1.Name = "optASPHYXIA1"
        Me.optASPHYXIA1.Size = New System.Drawing.Size(75, 22)
        Me.optASPHYXIA1.TabIndex = 15
        Me.optASPHYXIA1.Text = "1 : ขาด"
        Me.optASPHYXIA1.UseVisualStyleBackColor = True
        '
        'optASPHYXIA9
        '
        Me.optASPHYXIA9.Location = New System.Drawing.Point(177, 2)
        Me.optASPHYXIA9.Name = "optASPHYXIA9"
        Me.optASPHYXIA9.Size = New System.Drawing.Size(103, 22)
        Me.optASPHYXIA9.TabIndex = 16
        Me.optASPHYXIA9.Text = "9 : ไม่ทราบ"
        Me.optASPHYXIA9.UseVisualStyleBackColor = True
        '
        'txtBWEIGHT
        '
        Me.txtBWEIGHT.Location = New System.Drawing.Point(344, 22)
        Me.txtBWEIGHT.Name = "txtBWEIGHT"
        Me.txtBWEIGHT.Size = New System.Drawing.Size(136, 25)
        Me.txtBWEIGHT.TabIndex = 17
        '
        'txtTSHRESULT
        '
        Me.txtTSHRESULT.Location = New System.Drawing.Point(344, 53)
        Me.txtTSHRESULT.Name = "txtTSHRESULT"
        Me.txtTSHRESULT.Size = New System.Drawing.Size(136, 25)
        Me.txtTSHRESULT.TabIndex = 18
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.optTSH1)
        Me.Panel4.Controls.Add(Me.optTSH2)
        Me.Panel4.Controls.Add(Me.optTSH9)
        Me.Panel4.Location = New System.Drawing.Point(6, 318)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(326, 26)
        Me.Panel4.TabIndex = 19
        '
        'optTSH2
        '
        Me.optTSH2.Location = New System.Drawing.Point(100, 2)
        Me.optTSH2.Name = "optTSH2"
        Me.optTSH2.Size = New System.Drawing.Size(117, 22)
        Me.optTSH2.TabIndex = 20
        Me.optTSH2.Text = "2 : ไม่ได้รับ"
        Me.optTSH2.UseVisualStyleBackColor = True
        '
        'optTSH1
        '
        Me.optTSH1.Location = New System.Drawing.Point(2, 2)
        Me.optTSH1.Name = "optTSH1"
        Me.optTSH1.Size = New System.Drawing.Size(96, 22)
        Me.optTSH1.TabIndex = 21
        Me.optTSH1.Text = "1 : ได้รับ"
        Me.optTSH1.UseVisualStyleBackColor = True
        '
        'optTSH9
        '
        Me.optTSH9.Location = New System.Drawing.Point(219, 2)
        Me.optTSH9.Name = "optTSH9"
        Me.optTSH9.Size = New System.Drawing.Size(103, 22)
        Me.optTSH9.TabIndex = 22
        Me.optTSH9.Text = "9 : ไม่ทราบ"
        Me.optTSH9.UseVisualStyleBackColor = True
        '
        'txtTSH
        '
        Me.txtTSH.Location = New System.Drawing.Point(104, 53)
        Me.txtTSH.Name = "txtTSH"
        Me.txtTSH.Size = New System.Drawing.Size(136, 25)
        Me.txtTSH.TabIndex = 23
        Me.txtTSH.Mask = "0"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.optVITK1)
        Me.Panel3.Controls.Add(Me.optVITK2)
        Me.Panel3.Controls.Add(Me.optVITK9)
        Me.Panel3.Location = New System.Drawing.Point(486, 318)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(326, 26)
        Me.Panel3.TabIndex = 24
        '
        'optVITK2
        '
        Me.optVITK2.Location = New System.Drawing.Point(100, 2)
        Me.optVITK2.Name = "optVITK2"
        Me.optVITK2.Size = New System.Drawing.Size(117, 22)
        Me.optVITK2.TabIndex = 25
        Me.optVITK2.Text = "2 : ไม่ได้รับ"
        Me.optVITK2.UseVisualStyleBackColor = True
        '
        'optVITK1
        '
        Me.optVITK1.Location = New System.Drawing.Point(2, 2)
        Me.optVITK1.Name = "optVITK1"
        Me.optVITK1.Size = New System.Drawing.Size(96, 22)
        Me.optVITK1.TabIndex = 26
        Me.optVITK1.Text = "1 : ได้รับ"
        Me.optVITK1.UseVisualStyleBackColor = True
        '
        'optVITK9
        '
        Me.optVITK9.Location = New System.Drawing.Point(219, 2)
        Me.optVITK9.Name = "optVITK9"
        Me.optVITK9.Size = New System.Drawing.Size(103, 22)
        Me.optVITK9.TabIndex = 27
        Me.optVITK9.Text = "9 : ไม่ทราบ"
        Me.optVITK9.UseVisualStyleBackColor = True
        '
        'txtVITK
        '
        Me.txtVITK.Location = New System.Drawing.Point(824, 22)
        Me.txtVITK.Name = "txtVITK"
        Me.txtVITK.Size = New System.Drawing.Size(136, 25)
        Me.txtVITK.TabIndex = 28
        Me.txtVITK.Mask = "0"
        '
        'txtBIRTH
        '
        Me.txtBIRTH.Location = New System.Drawing.Point(824, 84)
        Me.txtBIRTH.Name = "txtBIRTH"
        Me.txtBIRTH.Size = New System.Drawing.Size(136, 25)
        Me.txtBIRTH.TabIndex = 29
        '
        'txtPID
        '
        Me.txtPID.Location = New System.Drawing.Point(104, 22)
        Me.txtPID.Name = "txtPID"
        Me.txtPID.Size = New System.Drawing.Size(136, 25)
        Me.txtPID.TabIndex = 30
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(824, 53)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(136, 25)
        Me.txtName.TabIndex = 31
        '
        'txtHN
        '
        Me.txtHN.Location = New System.Drawing.Point(344, 22)
        Me.txtHN.Name = "txtHN"
        Me.txtHN.Size = New System.Drawing.Size(136, 25)
        Me.txtHN.TabIndex = 32
        '
        'txtLName
        '
        Me.txtLName.Location = New System.Drawing.Point(104, 84)
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(136, 25)
        Me.txtLName.TabIndex = 33
        '
        'txtCID
        '
        Me.txtCID.Location = New System.Drawing.Point(584, 22)
        Me.txtCID.Name = "txtCID"
        Me.txtCID.Size = New System.Drawing.Size(136, 25)
        Me.txtCID.TabIndex = 34
        Me.txtCID.Mask = "0000000000000"
        '
        'txtFATHER
        '
        Me.txtFATHER.Location = New System.Drawing.Point(584, 115)
        Me.txtFATHER.Name = "txtFATHER"
        Me.txtFATHER.Size = New System.Drawing.Size(136, 25)
        Me.txtFATHER.TabIndex = 35
        '
        'txtSEX
        '
        Me.txtSEX.Location = New System.Drawing.Point(344, 84)
        Me.txtSEX.Name = "txtSEX"
        Me.txtSEX.Size = New System.Drawing.Size(60, 25)
        Me.txtSEX.TabIndex = 36
        '
        'cboSEX
        '
        Me.cboSEX.Location = New System.Drawing.Point(408, 84)
        Me.cboSEX.Name = "cboSEX"
        Me.cboSEX.Size = New System.Drawing.Size(312, 25)
        Me.cboSEX.TabIndex = 37
        '
        'txtAGE
        '
        Me.txtAGE.Location = New System.Drawing.Point(344, 115)
        Me.txtAGE.Name = "txtAGE"
        Me.txtAGE.Size = New System.Drawing.Size(136, 25)
        Me.txtAGE.TabIndex = 38
        '
        'cmdDetail
        '
        Me.cmdDetail.Location = New System.Drawing.Point(726, 115)
        Me.cmdDetail.Name = "cmdDetail"
        Me.cmdDetail.Size = New System.Drawing.Size(110, 27)
        Me.cmdDetail.TabIndex = 39
        Me.cmdDetail.Text = "Detail"
        Me.cmdDetail.UseVisualStyleBackColor = True
        '
        'lblFATHER
        '
        Me.lblFATHER.Location = New System.Drawing.Point(724, 119)
        Me.lblFATHER.Name = "lblFATHER"
        Me.lblFATHER.Size = New System.Drawing.Size(-2, 20)
        Me.lblFATHER.TabIndex = 40
        '
        'cboPrename
        '
        Me.cboPrename.Location = New System.Drawing.Point(408, 53)
        Me.cboPrename.Name = "cboPrename"
        Me.cboPrename.Size = New System.Drawing.Size(312, 25)
        Me.cboPrename.TabIndex = 41
        '
        'txtPrename
        '
        Me.txtPrename.Location = New System.Drawing.Point(344, 53)
        Me.txtPrename.Name = "txtPrename"
        Me.txtPrename.Size = New System.Drawing.Size(60, 25)
        Me.txtPrename.TabIndex = 42
        '
        'chkNoCID
        '
        Me.chkNoCID.Location = New System.Drawing.Point(726, 22)
        Me.chkNoCID.Name = "chkNoCID"
        Me.chkNoCID.Size = New System.Drawing.Size(230, 24)
        Me.chkNoCID.TabIndex = 43
        Me.chkNoCID.Text = "ไม่มีเลขประชาชน"
        Me.chkNoCID.UseVisualStyleBackColor = True
        '
        'lblCIDError
        '
        Me.lblCIDError.Location = New System.Drawing.Point(6, 53)
        Me.lblCIDError.Name = "lblCIDError"
        Me.lblCIDError.Size = New System.Drawing.Size(230, 22)
        Me.lblCIDError.TabIndex = 44
        '
        'lblUpdate
        '
        Me.lblUpdate.Location = New System.Drawing.Point(726, 53)
        Me.lblUpdate.Name = "lblUpdate"
        Me.lblUpdate.Size = New System.Drawing.Size(230, 22)
        Me.lblUpdate.TabIndex = 45
        '
        'txtBTIME
        '
        Me.txtBTIME.Location = New System.Drawing.Point(104, 115)
        Me.txtBTIME.Name = "txtBTIME"
        Me.txtBTIME.Size = New System.Drawing.Size(136, 25)
        Me.txtBTIME.TabIndex = 46
        Me.txtBTIME.Mask = "00:00:00"
        '
        'CheckBox2
        '
        Me.CheckBox2.Location = New System.Drawing.Point(486, 53)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(230, 24)
        Me.CheckBox2.TabIndex = 47
        Me.CheckBox2.Text = "ไม่ทราบ (99)"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'txtASPHYXIA
        '
        Me.txtASPHYXIA.Location = New System.Drawing.Point(584, 22)
        Me.txtASPHYXIA.Name = "txtASPHYXIA"
        Me.txtASPHYXIA.Size = New System.Drawing.Size(136, 25)
        Me.txtASPHYXIA.TabIndex = 48
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 17)
        Me.Label1.TabIndex = 49
        Me.Label1.AutoSize = True
        Me.Label1.Text = "PID"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(246, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 17)
        Me.Label4.TabIndex = 50
        Me.Label4.AutoSize = True
        Me.Label4.Text = "HN"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(486, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 17)
        Me.Label3.TabIndex = 51
        Me.Label3.AutoSize = True
        Me.Label3.Text = "เลขประชาชน"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(246, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 17)
        Me.Label2.TabIndex = 52
        Me.Label2.AutoSize = True
        Me.Label2.Text = "คำนำหน้า"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(726, 57)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 17)
        Me.Label7.TabIndex = 53
        Me.Label7.AutoSize = True
        Me.Label7.Text = "ชื่อ"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 88)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 17)
        Me.Label8.TabIndex = 54
        Me.Label8.AutoSize = True
        Me.Label8.Text = "นามสกุล"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(246, 88)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 17)
        Me.Label6.TabIndex = 55
        Me.Label6.AutoSize = True
        Me.Label6.Text = "เพศ"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(726, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 17)
        Me.Label5.TabIndex = 56
        Me.Label5.AutoSize = True
        Me.Label5.Text = "วันเกิด"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(6, 119)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(96, 17)
        Me.Label11.TabIndex = 57
        Me.Label11.AutoSize = True
        Me.Label11.Text = "เวลาเกิด"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(246, 119)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 17)
        Me.Label12.TabIndex = 58
        Me.Label12.AutoSize = True
        Me.Label12.Text = "อายุ"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(486, 119)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 17)
        Me.Label10.TabIndex = 59
        Me.Label10.AutoSize = True
        Me.Label10.Text = "เลขประชาชนบิดา"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(6, 26)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(96, 17)
        Me.Label13.TabIndex = 60
        Me.Label13.AutoSize = True
        Me.Label13.Text = "ลำดับที่"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(246, 26)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(96, 17)
        Me.Label14.TabIndex = 61
        Me.Label14.AutoSize = True
        Me.Label14.Text = "น้ำหนักแรกคลอด"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(486, 26)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(96, 17)
        Me.Label15.TabIndex = 62
        Me.Label15.AutoSize = True
        Me.Label15.Text = "ขาดออกซิเจน"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(726, 26)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(96, 17)
        Me.Label25.TabIndex = 63
        Me.Label25.AutoSize = True
        Me.Label25.Text = "วิตามิน K"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(6, 57)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(96, 17)
        Me.Label16.TabIndex = 64
        Me.Label16.AutoSize = True
        Me.Label16.Text = "ตรวจ TSH"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(246, 57)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(96, 17)
        Me.Label9.TabIndex = 65
        Me.Label9.AutoSize = True
        Me.Label9.Text = "ผล TSH"
        '
        'frmNewborn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 355)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdLABORSAVE)
        Me.Controls.Add(Me.cmdOnline)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmNewborn"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ข้อมูลทารกแรกเกิด (NEWBORN)"
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
