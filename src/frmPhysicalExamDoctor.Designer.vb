<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPhysicalExamDoctor
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPhysicalExamDoctor))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.optNEURO3 = New System.Windows.Forms.RadioButton()
        Me.optNEURO2 = New System.Windows.Forms.RadioButton()
        Me.optNEURO1 = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.optEXT3 = New System.Windows.Forms.RadioButton()
        Me.optEXT2 = New System.Windows.Forms.RadioButton()
        Me.optEXT1 = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.optAB3 = New System.Windows.Forms.RadioButton()
        Me.optAB2 = New System.Windows.Forms.RadioButton()
        Me.optAB1 = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.optLUNG3 = New System.Windows.Forms.RadioButton()
        Me.optLUNG2 = New System.Windows.Forms.RadioButton()
        Me.optLUNG1 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optHEART3 = New System.Windows.Forms.RadioButton()
        Me.optHEART2 = New System.Windows.Forms.RadioButton()
        Me.optHEART1 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.optHEENT3 = New System.Windows.Forms.RadioButton()
        Me.optHEENT2 = New System.Windows.Forms.RadioButton()
        Me.optHEENT1 = New System.Windows.Forms.RadioButton()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.txtExam = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.LPH = New System.Windows.Forms.Label()
        Me.RPH = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.LVA = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.RVA = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtDx_Remark2 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtExam2 = New System.Windows.Forms.TextBox()
        Me.exam6 = New System.Windows.Forms.Label()
        Me.exam1 = New System.Windows.Forms.Label()
        Me.exam5 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.exam4 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.exam3 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.exam2 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtPROVIDER = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.txtCHIEFCOMP = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ListView3 = New System.Windows.Forms.ListView()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.ListView4 = New System.Windows.Forms.ListView()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.ListView5 = New System.Windows.Forms.ListView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtDx_Remark = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cboR_PH = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cboL_PH = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.cboRVA = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cboLVA = New System.Windows.Forms.ComboBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdEye = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.CheckBox3)
        Me.GroupBox1.Controls.Add(Me.CheckBox2)
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Controls.Add(Me.Panel6)
        Me.GroupBox1.Controls.Add(Me.Panel5)
        Me.GroupBox1.Controls.Add(Me.Panel4)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.Location = New System.Drawing.Point(691, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(342, 248)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "บันทึกการตรวจร่ายกาย"
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.CheckBox3.ForeColor = System.Drawing.Color.Blue
        Me.CheckBox3.Location = New System.Drawing.Point(239, 23)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(67, 19)
        Me.CheckBox3.TabIndex = 22
        Me.CheckBox3.Text = "ไม่ตรวจ"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.CheckBox2.ForeColor = System.Drawing.Color.Blue
        Me.CheckBox2.Location = New System.Drawing.Point(174, 22)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(48, 19)
        Me.CheckBox2.TabIndex = 21
        Me.CheckBox2.Text = "ปกติ"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.CheckBox1.ForeColor = System.Drawing.Color.Blue
        Me.CheckBox1.Location = New System.Drawing.Point(99, 23)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(64, 19)
        Me.CheckBox1.TabIndex = 20
        Me.CheckBox1.Text = "ผิดปกติ"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.PictureBox3)
        Me.Panel6.Controls.Add(Me.optNEURO3)
        Me.Panel6.Controls.Add(Me.optNEURO2)
        Me.Panel6.Controls.Add(Me.optNEURO1)
        Me.Panel6.Controls.Add(Me.Label5)
        Me.Panel6.Location = New System.Drawing.Point(6, 206)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(319, 31)
        Me.Panel6.TabIndex = 19
        '
        'optNEURO3
        '
        Me.optNEURO3.AutoSize = True
        Me.optNEURO3.Checked = True
        Me.optNEURO3.Location = New System.Drawing.Point(233, 6)
        Me.optNEURO3.Name = "optNEURO3"
        Me.optNEURO3.Size = New System.Drawing.Size(64, 21)
        Me.optNEURO3.TabIndex = 8
        Me.optNEURO3.TabStop = True
        Me.optNEURO3.Text = "ไม่ตรวจ"
        Me.optNEURO3.UseVisualStyleBackColor = True
        '
        'optNEURO2
        '
        Me.optNEURO2.AutoSize = True
        Me.optNEURO2.Location = New System.Drawing.Point(168, 6)
        Me.optNEURO2.Name = "optNEURO2"
        Me.optNEURO2.Size = New System.Drawing.Size(47, 21)
        Me.optNEURO2.TabIndex = 8
        Me.optNEURO2.Text = "ปกติ"
        Me.optNEURO2.UseVisualStyleBackColor = True
        '
        'optNEURO1
        '
        Me.optNEURO1.AutoSize = True
        Me.optNEURO1.Location = New System.Drawing.Point(93, 6)
        Me.optNEURO1.Name = "optNEURO1"
        Me.optNEURO1.Size = New System.Drawing.Size(62, 21)
        Me.optNEURO1.TabIndex = 7
        Me.optNEURO1.Text = "ผิดปกติ"
        Me.optNEURO1.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(34, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 17)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "NEURO"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.PictureBox6)
        Me.Panel5.Controls.Add(Me.optEXT3)
        Me.Panel5.Controls.Add(Me.optEXT2)
        Me.Panel5.Controls.Add(Me.optEXT1)
        Me.Panel5.Controls.Add(Me.Label4)
        Me.Panel5.Location = New System.Drawing.Point(6, 174)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(319, 31)
        Me.Panel5.TabIndex = 18
        '
        'optEXT3
        '
        Me.optEXT3.AutoSize = True
        Me.optEXT3.Checked = True
        Me.optEXT3.Location = New System.Drawing.Point(233, 6)
        Me.optEXT3.Name = "optEXT3"
        Me.optEXT3.Size = New System.Drawing.Size(64, 21)
        Me.optEXT3.TabIndex = 8
        Me.optEXT3.TabStop = True
        Me.optEXT3.Text = "ไม่ตรวจ"
        Me.optEXT3.UseVisualStyleBackColor = True
        '
        'optEXT2
        '
        Me.optEXT2.AutoSize = True
        Me.optEXT2.Location = New System.Drawing.Point(168, 6)
        Me.optEXT2.Name = "optEXT2"
        Me.optEXT2.Size = New System.Drawing.Size(47, 21)
        Me.optEXT2.TabIndex = 8
        Me.optEXT2.Text = "ปกติ"
        Me.optEXT2.UseVisualStyleBackColor = True
        '
        'optEXT1
        '
        Me.optEXT1.AutoSize = True
        Me.optEXT1.Location = New System.Drawing.Point(93, 6)
        Me.optEXT1.Name = "optEXT1"
        Me.optEXT1.Size = New System.Drawing.Size(62, 21)
        Me.optEXT1.TabIndex = 7
        Me.optEXT1.Text = "ผิดปกติ"
        Me.optEXT1.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(47, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(33, 17)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "EXT."
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.PictureBox5)
        Me.Panel4.Controls.Add(Me.optAB3)
        Me.Panel4.Controls.Add(Me.optAB2)
        Me.Panel4.Controls.Add(Me.optAB1)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Location = New System.Drawing.Point(6, 142)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(319, 31)
        Me.Panel4.TabIndex = 17
        '
        'optAB3
        '
        Me.optAB3.AutoSize = True
        Me.optAB3.Checked = True
        Me.optAB3.Location = New System.Drawing.Point(233, 6)
        Me.optAB3.Name = "optAB3"
        Me.optAB3.Size = New System.Drawing.Size(68, 21)
        Me.optAB3.TabIndex = 8
        Me.optAB3.TabStop = True
        Me.optAB3.Text = "ไม่ตรวจ "
        Me.optAB3.UseVisualStyleBackColor = True
        '
        'optAB2
        '
        Me.optAB2.AutoSize = True
        Me.optAB2.Location = New System.Drawing.Point(168, 6)
        Me.optAB2.Name = "optAB2"
        Me.optAB2.Size = New System.Drawing.Size(47, 21)
        Me.optAB2.TabIndex = 8
        Me.optAB2.Text = "ปกติ"
        Me.optAB2.UseVisualStyleBackColor = True
        '
        'optAB1
        '
        Me.optAB1.AutoSize = True
        Me.optAB1.Location = New System.Drawing.Point(93, 6)
        Me.optAB1.Name = "optAB1"
        Me.optAB1.Size = New System.Drawing.Size(62, 21)
        Me.optAB1.TabIndex = 7
        Me.optAB1.Text = "ผิดปกติ"
        Me.optAB1.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(55, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 17)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "AB."
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.PictureBox2)
        Me.Panel2.Controls.Add(Me.optLUNG3)
        Me.Panel2.Controls.Add(Me.optLUNG2)
        Me.Panel2.Controls.Add(Me.optLUNG1)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Location = New System.Drawing.Point(6, 110)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(319, 31)
        Me.Panel2.TabIndex = 16
        '
        'optLUNG3
        '
        Me.optLUNG3.AutoSize = True
        Me.optLUNG3.Checked = True
        Me.optLUNG3.Location = New System.Drawing.Point(233, 6)
        Me.optLUNG3.Name = "optLUNG3"
        Me.optLUNG3.Size = New System.Drawing.Size(64, 21)
        Me.optLUNG3.TabIndex = 8
        Me.optLUNG3.TabStop = True
        Me.optLUNG3.Text = "ไม่ตรวจ"
        Me.optLUNG3.UseVisualStyleBackColor = True
        '
        'optLUNG2
        '
        Me.optLUNG2.AutoSize = True
        Me.optLUNG2.Location = New System.Drawing.Point(168, 6)
        Me.optLUNG2.Name = "optLUNG2"
        Me.optLUNG2.Size = New System.Drawing.Size(47, 21)
        Me.optLUNG2.TabIndex = 8
        Me.optLUNG2.Text = "ปกติ"
        Me.optLUNG2.UseVisualStyleBackColor = True
        '
        'optLUNG1
        '
        Me.optLUNG1.AutoSize = True
        Me.optLUNG1.Location = New System.Drawing.Point(93, 6)
        Me.optLUNG1.Name = "optLUNG1"
        Me.optLUNG1.Size = New System.Drawing.Size(66, 21)
        Me.optLUNG1.TabIndex = 7
        Me.optLUNG1.Text = "ผิดปกติ "
        Me.optLUNG1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(44, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 17)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "LUNG"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.optHEART3)
        Me.Panel1.Controls.Add(Me.optHEART2)
        Me.Panel1.Controls.Add(Me.optHEART1)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(6, 78)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(319, 31)
        Me.Panel1.TabIndex = 15
        '
        'optHEART3
        '
        Me.optHEART3.AutoSize = True
        Me.optHEART3.Checked = True
        Me.optHEART3.Location = New System.Drawing.Point(233, 7)
        Me.optHEART3.Name = "optHEART3"
        Me.optHEART3.Size = New System.Drawing.Size(64, 21)
        Me.optHEART3.TabIndex = 8
        Me.optHEART3.TabStop = True
        Me.optHEART3.Text = "ไม่ตรวจ"
        Me.optHEART3.UseVisualStyleBackColor = True
        '
        'optHEART2
        '
        Me.optHEART2.AutoSize = True
        Me.optHEART2.Location = New System.Drawing.Point(168, 7)
        Me.optHEART2.Name = "optHEART2"
        Me.optHEART2.Size = New System.Drawing.Size(47, 21)
        Me.optHEART2.TabIndex = 8
        Me.optHEART2.Text = "ปกติ"
        Me.optHEART2.UseVisualStyleBackColor = True
        '
        'optHEART1
        '
        Me.optHEART1.AutoSize = True
        Me.optHEART1.Location = New System.Drawing.Point(93, 7)
        Me.optHEART1.Name = "optHEART1"
        Me.optHEART1.Size = New System.Drawing.Size(66, 21)
        Me.optHEART1.TabIndex = 7
        Me.optHEART1.Text = "ผิดปกติ "
        Me.optHEART1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(35, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "HEART"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.PictureBox4)
        Me.Panel3.Controls.Add(Me.optHEENT3)
        Me.Panel3.Controls.Add(Me.optHEENT2)
        Me.Panel3.Controls.Add(Me.optHEENT1)
        Me.Panel3.Controls.Add(Me.Label23)
        Me.Panel3.Location = New System.Drawing.Point(6, 46)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(319, 31)
        Me.Panel3.TabIndex = 14
        '
        'optHEENT3
        '
        Me.optHEENT3.AutoSize = True
        Me.optHEENT3.Checked = True
        Me.optHEENT3.Location = New System.Drawing.Point(233, 8)
        Me.optHEENT3.Name = "optHEENT3"
        Me.optHEENT3.Size = New System.Drawing.Size(64, 21)
        Me.optHEENT3.TabIndex = 8
        Me.optHEENT3.TabStop = True
        Me.optHEENT3.Text = "ไม่ตรวจ"
        Me.optHEENT3.UseVisualStyleBackColor = True
        '
        'optHEENT2
        '
        Me.optHEENT2.AutoSize = True
        Me.optHEENT2.Location = New System.Drawing.Point(168, 8)
        Me.optHEENT2.Name = "optHEENT2"
        Me.optHEENT2.Size = New System.Drawing.Size(51, 21)
        Me.optHEENT2.TabIndex = 8
        Me.optHEENT2.Text = "ปกติ "
        Me.optHEENT2.UseVisualStyleBackColor = True
        '
        'optHEENT1
        '
        Me.optHEENT1.AutoSize = True
        Me.optHEENT1.Location = New System.Drawing.Point(93, 8)
        Me.optHEENT1.Name = "optHEENT1"
        Me.optHEENT1.Size = New System.Drawing.Size(66, 21)
        Me.optHEENT1.TabIndex = 7
        Me.optHEENT1.Text = "ผิดปกติ "
        Me.optHEENT1.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label23.Location = New System.Drawing.Point(36, 10)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(48, 17)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "HEENT"
        '
        'Label89
        '
        Me.Label89.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(688, 278)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(120, 17)
        Me.Label89.TabIndex = 954
        Me.Label89.Text = "บันทึกการตรวจร่างกาย"
        '
        'txtExam
        '
        Me.txtExam.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtExam.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtExam.Location = New System.Drawing.Point(687, 297)
        Me.txtExam.Multiline = True
        Me.txtExam.Name = "txtExam"
        Me.txtExam.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtExam.Size = New System.Drawing.Size(346, 159)
        Me.txtExam.TabIndex = 953
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(12, 9)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(75, 17)
        Me.Label14.TabIndex = 1039
        Me.Label14.Text = "วันที่รับบริการ"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ListView1.BackColor = System.Drawing.Color.White
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(12, 28)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(146, 559)
        Me.ListView1.TabIndex = 1038
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.ImageList = Me.ImageList1
        Me.TabControl1.Location = New System.Drawing.Point(164, 34)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(507, 557)
        Me.TabControl1.TabIndex = 1041
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.LightCyan
        Me.TabPage5.Controls.Add(Me.GroupBox4)
        Me.TabPage5.Controls.Add(Me.GroupBox2)
        Me.TabPage5.Controls.Add(Me.Label18)
        Me.TabPage5.Controls.Add(Me.txtDx_Remark2)
        Me.TabPage5.Controls.Add(Me.Label17)
        Me.TabPage5.Controls.Add(Me.txtExam2)
        Me.TabPage5.Controls.Add(Me.PictureBox7)
        Me.TabPage5.Controls.Add(Me.PictureBox8)
        Me.TabPage5.Controls.Add(Me.PictureBox9)
        Me.TabPage5.Controls.Add(Me.PictureBox10)
        Me.TabPage5.Controls.Add(Me.PictureBox11)
        Me.TabPage5.Controls.Add(Me.PictureBox12)
        Me.TabPage5.Controls.Add(Me.exam6)
        Me.TabPage5.Controls.Add(Me.exam1)
        Me.TabPage5.Controls.Add(Me.exam5)
        Me.TabPage5.Controls.Add(Me.Label10)
        Me.TabPage5.Controls.Add(Me.exam4)
        Me.TabPage5.Controls.Add(Me.Label11)
        Me.TabPage5.Controls.Add(Me.exam3)
        Me.TabPage5.Controls.Add(Me.Label12)
        Me.TabPage5.Controls.Add(Me.exam2)
        Me.TabPage5.Controls.Add(Me.Label9)
        Me.TabPage5.Controls.Add(Me.Label15)
        Me.TabPage5.Controls.Add(Me.Label16)
        Me.TabPage5.ImageIndex = 5
        Me.TabPage5.Location = New System.Drawing.Point(4, 26)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(499, 527)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "การตรวจร่างกาย"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label28)
        Me.GroupBox4.Controls.Add(Me.LPH)
        Me.GroupBox4.Controls.Add(Me.RPH)
        Me.GroupBox4.Controls.Add(Me.Label26)
        Me.GroupBox4.Location = New System.Drawing.Point(201, 119)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(275, 82)
        Me.GroupBox4.TabIndex = 1065
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "การตรวจสายตา (PH)"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(12, 36)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(42, 17)
        Me.Label28.TabIndex = 1060
        Me.Label28.Text = "ตาซ้าย"
        '
        'LPH
        '
        Me.LPH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LPH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LPH.ForeColor = System.Drawing.Color.Blue
        Me.LPH.Location = New System.Drawing.Point(57, 29)
        Me.LPH.Name = "LPH"
        Me.LPH.Size = New System.Drawing.Size(74, 23)
        Me.LPH.TabIndex = 1061
        Me.LPH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RPH
        '
        Me.RPH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.RPH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RPH.ForeColor = System.Drawing.Color.Blue
        Me.RPH.Location = New System.Drawing.Point(180, 29)
        Me.RPH.Name = "RPH"
        Me.RPH.Size = New System.Drawing.Size(74, 23)
        Me.RPH.TabIndex = 1063
        Me.RPH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(137, 34)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(41, 17)
        Me.Label26.TabIndex = 1062
        Me.Label26.Text = "ตาขวา"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.LVA)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.RVA)
        Me.GroupBox2.Location = New System.Drawing.Point(201, 19)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(278, 83)
        Me.GroupBox2.TabIndex = 1064
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "การตรวจสายตา (VA)"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(12, 38)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(42, 17)
        Me.Label29.TabIndex = 1056
        Me.Label29.Text = "ตาซ้าย"
        '
        'LVA
        '
        Me.LVA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LVA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LVA.ForeColor = System.Drawing.Color.Blue
        Me.LVA.Location = New System.Drawing.Point(57, 35)
        Me.LVA.Name = "LVA"
        Me.LVA.Size = New System.Drawing.Size(74, 23)
        Me.LVA.TabIndex = 1057
        Me.LVA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(135, 38)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(41, 17)
        Me.Label27.TabIndex = 1058
        Me.Label27.Text = "ตาขวา"
        '
        'RVA
        '
        Me.RVA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.RVA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RVA.ForeColor = System.Drawing.Color.Blue
        Me.RVA.Location = New System.Drawing.Point(180, 35)
        Me.RVA.Name = "RVA"
        Me.RVA.Size = New System.Drawing.Size(74, 23)
        Me.RVA.TabIndex = 1059
        Me.RVA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(17, 376)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(87, 17)
        Me.Label18.TabIndex = 1005
        Me.Label18.Text = "บันทึกคำวินิจฉัย"
        '
        'txtDx_Remark2
        '
        Me.txtDx_Remark2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDx_Remark2.Location = New System.Drawing.Point(20, 401)
        Me.txtDx_Remark2.Multiline = True
        Me.txtDx_Remark2.Name = "txtDx_Remark2"
        Me.txtDx_Remark2.Size = New System.Drawing.Size(459, 95)
        Me.txtDx_Remark2.TabIndex = 1004
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(14, 219)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(120, 17)
        Me.Label17.TabIndex = 1003
        Me.Label17.Text = "บันทึกการตรวจร่างกาย"
        '
        'txtExam2
        '
        Me.txtExam2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtExam2.Location = New System.Drawing.Point(17, 238)
        Me.txtExam2.Multiline = True
        Me.txtExam2.Name = "txtExam2"
        Me.txtExam2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtExam2.Size = New System.Drawing.Size(459, 107)
        Me.txtExam2.TabIndex = 1002
        '
        'exam6
        '
        Me.exam6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.exam6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.exam6.ForeColor = System.Drawing.Color.Blue
        Me.exam6.Location = New System.Drawing.Point(107, 178)
        Me.exam6.Name = "exam6"
        Me.exam6.Size = New System.Drawing.Size(74, 23)
        Me.exam6.TabIndex = 995
        Me.exam6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'exam1
        '
        Me.exam1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.exam1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.exam1.ForeColor = System.Drawing.Color.Blue
        Me.exam1.Location = New System.Drawing.Point(107, 18)
        Me.exam1.Name = "exam1"
        Me.exam1.Size = New System.Drawing.Size(74, 23)
        Me.exam1.TabIndex = 990
        Me.exam1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'exam5
        '
        Me.exam5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.exam5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.exam5.ForeColor = System.Drawing.Color.Blue
        Me.exam5.Location = New System.Drawing.Point(107, 146)
        Me.exam5.Name = "exam5"
        Me.exam5.Size = New System.Drawing.Size(74, 23)
        Me.exam5.TabIndex = 994
        Me.exam5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(55, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 17)
        Me.Label10.TabIndex = 989
        Me.Label10.Text = "HEENT"
        '
        'exam4
        '
        Me.exam4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.exam4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.exam4.ForeColor = System.Drawing.Color.Blue
        Me.exam4.Location = New System.Drawing.Point(107, 114)
        Me.exam4.Name = "exam4"
        Me.exam4.Size = New System.Drawing.Size(74, 23)
        Me.exam4.TabIndex = 993
        Me.exam4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(55, 54)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 17)
        Me.Label11.TabIndex = 987
        Me.Label11.Text = "HEART"
        '
        'exam3
        '
        Me.exam3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.exam3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.exam3.ForeColor = System.Drawing.Color.Blue
        Me.exam3.Location = New System.Drawing.Point(107, 82)
        Me.exam3.Name = "exam3"
        Me.exam3.Size = New System.Drawing.Size(74, 23)
        Me.exam3.TabIndex = 992
        Me.exam3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(63, 86)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(42, 17)
        Me.Label12.TabIndex = 986
        Me.Label12.Text = "LUNG"
        '
        'exam2
        '
        Me.exam2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.exam2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.exam2.ForeColor = System.Drawing.Color.Blue
        Me.exam2.Location = New System.Drawing.Point(107, 50)
        Me.exam2.Name = "exam2"
        Me.exam2.Size = New System.Drawing.Size(74, 23)
        Me.exam2.TabIndex = 991
        Me.exam2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(74, 118)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(26, 17)
        Me.Label9.TabIndex = 985
        Me.Label9.Text = "AB."
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(67, 150)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(33, 17)
        Me.Label15.TabIndex = 988
        Me.Label15.Text = "EXT."
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(54, 182)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(52, 17)
        Me.Label16.TabIndex = 984
        Me.Label16.Text = "NEURO"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Gainsboro
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.txtPROVIDER)
        Me.TabPage1.Controls.Add(Me.Label37)
        Me.TabPage1.Controls.Add(Me.ListView2)
        Me.TabPage1.Controls.Add(Me.txtCHIEFCOMP)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.ImageIndex = 0
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(499, 527)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "การวินิจฉัย"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 126)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(75, 17)
        Me.Label6.TabIndex = 1043
        Me.Label6.Text = "ผู้ให้การรักษา"
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPROVIDER.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPROVIDER.ForeColor = System.Drawing.Color.Blue
        Me.txtPROVIDER.Location = New System.Drawing.Point(19, 147)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(469, 25)
        Me.txtPROVIDER.TabIndex = 1044
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(16, 187)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(63, 17)
        Me.Label37.TabIndex = 1042
        Me.Label37.Text = "การวินิจฉัย"
        '
        'ListView2
        '
        Me.ListView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView2.FullRowSelect = True
        Me.ListView2.Location = New System.Drawing.Point(19, 208)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(469, 249)
        Me.ListView2.TabIndex = 1041
        Me.ListView2.UseCompatibleStateImageBehavior = False
        '
        'txtCHIEFCOMP
        '
        Me.txtCHIEFCOMP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCHIEFCOMP.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCHIEFCOMP.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCHIEFCOMP.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCHIEFCOMP.Font = New System.Drawing.Font("Leelawadee UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtCHIEFCOMP.ForeColor = System.Drawing.Color.Blue
        Me.txtCHIEFCOMP.Location = New System.Drawing.Point(19, 35)
        Me.txtCHIEFCOMP.Multiline = True
        Me.txtCHIEFCOMP.Name = "txtCHIEFCOMP"
        Me.txtCHIEFCOMP.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCHIEFCOMP.Size = New System.Drawing.Size(469, 85)
        Me.txtCHIEFCOMP.TabIndex = 895
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(16, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(71, 17)
        Me.Label13.TabIndex = 896
        Me.Label13.Text = "อาการสำคัญ"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Gainsboro
        Me.TabPage2.Controls.Add(Me.ListView3)
        Me.TabPage2.ImageIndex = 1
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(499, 527)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "การใช้ยา"
        '
        'ListView3
        '
        Me.ListView3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView3.FullRowSelect = True
        Me.ListView3.Location = New System.Drawing.Point(16, 21)
        Me.ListView3.Name = "ListView3"
        Me.ListView3.Size = New System.Drawing.Size(474, 433)
        Me.ListView3.TabIndex = 1042
        Me.ListView3.UseCompatibleStateImageBehavior = False
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.Gainsboro
        Me.TabPage3.Controls.Add(Me.ListView4)
        Me.TabPage3.ImageIndex = 2
        Me.TabPage3.Location = New System.Drawing.Point(4, 26)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(499, 527)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "หัตถการ"
        '
        'ListView4
        '
        Me.ListView4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView4.FullRowSelect = True
        Me.ListView4.Location = New System.Drawing.Point(18, 21)
        Me.ListView4.Name = "ListView4"
        Me.ListView4.Size = New System.Drawing.Size(474, 553)
        Me.ListView4.TabIndex = 1043
        Me.ListView4.UseCompatibleStateImageBehavior = False
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.Gainsboro
        Me.TabPage4.Controls.Add(Me.ListView5)
        Me.TabPage4.ImageIndex = 3
        Me.TabPage4.Location = New System.Drawing.Point(4, 26)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(499, 527)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "LAB"
        '
        'ListView5
        '
        Me.ListView5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView5.FullRowSelect = True
        Me.ListView5.Location = New System.Drawing.Point(18, 21)
        Me.ListView5.Name = "ListView5"
        Me.ListView5.Size = New System.Drawing.Size(469, 553)
        Me.ListView5.TabIndex = 1043
        Me.ListView5.UseCompatibleStateImageBehavior = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "a_opd2.png")
        Me.ImageList1.Images.SetKeyName(1, "a_drug1.png")
        Me.ImageList1.Images.SetKeyName(2, "a_cissor.png")
        Me.ImageList1.Images.SetKeyName(3, "a_lab5.png")
        Me.ImageList1.Images.SetKeyName(4, "service.ico")
        Me.ImageList1.Images.SetKeyName(5, "a_check5.png")
        Me.ImageList1.Images.SetKeyName(6, "medicine.ico")
        Me.ImageList1.Images.SetKeyName(7, "peoced.ico")
        Me.ImageList1.Images.SetKeyName(8, "lab.ico")
        Me.ImageList1.Images.SetKeyName(9, "c_edit3.png")
        Me.ImageList1.Images.SetKeyName(10, "c_flashlight.png")
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(298, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(121, 17)
        Me.Label7.TabIndex = 1051
        Me.Label7.Text = "ข้อมูลการให้บริการวันที่"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(161, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(123, 17)
        Me.Label8.TabIndex = 1050
        Me.Label8.Text = "ข้อมูลการรับบริการวันที่"
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(684, 459)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(87, 17)
        Me.Label19.TabIndex = 1053
        Me.Label19.Text = "บันทึกคำวินิจฉัย"
        '
        'txtDx_Remark
        '
        Me.txtDx_Remark.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDx_Remark.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDx_Remark.Location = New System.Drawing.Point(687, 478)
        Me.txtDx_Remark.Multiline = True
        Me.txtDx_Remark.Name = "txtDx_Remark"
        Me.txtDx_Remark.Size = New System.Drawing.Size(346, 61)
        Me.txtDx_Remark.TabIndex = 1052
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cboR_PH)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.cboL_PH)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.RadioButton1)
        Me.GroupBox3.Controls.Add(Me.RadioButton2)
        Me.GroupBox3.Controls.Add(Me.cboRVA)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.cboLVA)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 11)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(493, 150)
        Me.GroupBox3.TabIndex = 1055
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "การตรวจ Visual Acuity -PH"
        '
        'cboR_PH
        '
        Me.cboR_PH.FormattingEnabled = True
        Me.cboR_PH.Items.AddRange(New Object() {"6/6", "6/9", "6/12", "6/18", "6/24", "6/36", "6/60", "5/60", "4/60", "3/60", "2/60", "CF 3", "CF 2", "CF 1", "HM", "PJ", "PL", "no PL"})
        Me.cboR_PH.Location = New System.Drawing.Point(321, 101)
        Me.cboR_PH.Name = "cboR_PH"
        Me.cboR_PH.Size = New System.Drawing.Size(132, 25)
        Me.cboR_PH.TabIndex = 977
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(273, 104)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(41, 17)
        Me.Label21.TabIndex = 976
        Me.Label21.Text = "ตาขวา"
        '
        'Label24
        '
        Me.Label24.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(51, 104)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(69, 17)
        Me.Label24.TabIndex = 974
        Me.Label24.Text = "PH : ตาซ้าย"
        '
        'cboL_PH
        '
        Me.cboL_PH.FormattingEnabled = True
        Me.cboL_PH.Items.AddRange(New Object() {"6/6", "6/9", "6/12", "6/18", "6/24", "6/36", "6/60", "5/60", "4/60", "3/60", "2/60", "CF 3", "CF 2", "CF 1", "HM", "PJ", "PL", "no PL"})
        Me.cboL_PH.Location = New System.Drawing.Point(126, 101)
        Me.cboL_PH.Name = "cboL_PH"
        Me.cboL_PH.Size = New System.Drawing.Size(132, 25)
        Me.cboL_PH.TabIndex = 975
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(41, 33)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(82, 17)
        Me.Label20.TabIndex = 973
        Me.Label20.Text = "หน่วยการตรวจ"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(211, 32)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(60, 21)
        Me.RadioButton1.TabIndex = 10
        Me.RadioButton1.Text = "ฟุต (F)"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Location = New System.Drawing.Point(128, 32)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(73, 21)
        Me.RadioButton2.TabIndex = 9
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "เมตร (M)"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'cboRVA
        '
        Me.cboRVA.FormattingEnabled = True
        Me.cboRVA.Items.AddRange(New Object() {"6/6", "6/9", "6/12", "6/18", "6/24", "6/36", "6/60", "5/60", "4/60", "3/60", "2/60", "CF 3", "CF 2", "CF 1", "HM", "PJ", "PL", "no PL"})
        Me.cboRVA.Location = New System.Drawing.Point(321, 65)
        Me.cboRVA.Name = "cboRVA"
        Me.cboRVA.Size = New System.Drawing.Size(132, 25)
        Me.cboRVA.TabIndex = 972
        '
        'Label22
        '
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(273, 69)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(41, 17)
        Me.Label22.TabIndex = 971
        Me.Label22.Text = "ตาขวา"
        '
        'Label25
        '
        Me.Label25.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(46, 68)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(69, 17)
        Me.Label25.TabIndex = 969
        Me.Label25.Text = "VA : ตาซ้าย"
        '
        'cboLVA
        '
        Me.cboLVA.FormattingEnabled = True
        Me.cboLVA.Items.AddRange(New Object() {"6/6", "6/9", "6/12", "6/18", "6/24", "6/36", "6/60", "5/60", "4/60", "3/60", "2/60", "CF 3", "CF 2", "CF 1", "HM", "PJ", "PL", "no PL"})
        Me.cboLVA.Location = New System.Drawing.Point(126, 65)
        Me.cboLVA.Name = "cboLVA"
        Me.cboLVA.Size = New System.Drawing.Size(132, 25)
        Me.cboLVA.TabIndex = 970
        '
        'Panel7
        '
        Me.Panel7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel7.BackColor = System.Drawing.Color.MistyRose
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.Button3)
        Me.Panel7.Controls.Add(Me.Button2)
        Me.Panel7.Controls.Add(Me.Button1)
        Me.Panel7.Controls.Add(Me.GroupBox3)
        Me.Panel7.Location = New System.Drawing.Point(386, 264)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(529, 210)
        Me.Panel7.TabIndex = 1056
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.Image = My.Resources.Resources.a_exit
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.Location = New System.Drawing.Point(426, 164)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(83, 35)
        Me.Button3.TabIndex = 1059
        Me.Button3.Text = "  ปืด"
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Image = My.Resources.Resources.a_cancle
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.Location = New System.Drawing.Point(337, 164)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(83, 35)
        Me.Button2.TabIndex = 1058
        Me.Button2.Text = "ยกเลิก"
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Image = My.Resources.Resources.a_save
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.Location = New System.Drawing.Point(248, 164)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(83, 35)
        Me.Button1.TabIndex = 1057
        Me.Button1.Text = "บันทึก "
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdEye
        '
        Me.cmdEye.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdEye.Image = My.Resources.Resources.a_eye
        Me.cmdEye.Location = New System.Drawing.Point(925, 259)
        Me.cmdEye.Name = "cmdEye"
        Me.cmdEye.Size = New System.Drawing.Size(108, 35)
        Me.cmdEye.TabIndex = 1055
        Me.cmdEye.Text = "ตรวจสายตา"
        Me.cmdEye.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdEye.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button11.Image = My.Resources.Resources.a_mydata3
        Me.Button11.Location = New System.Drawing.Point(687, 552)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(139, 35)
        Me.Button11.TabIndex = 1054
        Me.Button11.Text = "ข้อมูลในเครือข่าย"
        Me.Button11.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button11.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(894, 552)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(139, 35)
        Me.cmdSave.TabIndex = 1040
        Me.cmdSave.Text = "     บันทึก "
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(20, 83)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox7.TabIndex = 997
        Me.PictureBox7.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(20, 179)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox8.TabIndex = 999
        Me.PictureBox8.TabStop = False
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
        Me.PictureBox9.Location = New System.Drawing.Point(20, 19)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox9.TabIndex = 998
        Me.PictureBox9.TabStop = False
        '
        'PictureBox10
        '
        Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
        Me.PictureBox10.Location = New System.Drawing.Point(20, 51)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox10.TabIndex = 996
        Me.PictureBox10.TabStop = False
        '
        'PictureBox11
        '
        Me.PictureBox11.Image = CType(resources.GetObject("PictureBox11.Image"), System.Drawing.Image)
        Me.PictureBox11.Location = New System.Drawing.Point(20, 151)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox11.TabIndex = 1000
        Me.PictureBox11.TabStop = False
        '
        'PictureBox12
        '
        Me.PictureBox12.Image = CType(resources.GetObject("PictureBox12.Image"), System.Drawing.Image)
        Me.PictureBox12.Location = New System.Drawing.Point(20, 115)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox12.TabIndex = 1001
        Me.PictureBox12.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(3, 0)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox3.TabIndex = 972
        Me.PictureBox3.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(3, 5)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox6.TabIndex = 972
        Me.PictureBox6.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(3, 7)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox5.TabIndex = 972
        Me.PictureBox5.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(3, 6)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox2.TabIndex = 971
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(3, 7)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox1.TabIndex = 970
        Me.PictureBox1.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(3, 6)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox4.TabIndex = 971
        Me.PictureBox4.TabStop = False
        '
        'frmPhysicalExamDoctor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1045, 603)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.cmdEye)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtDx_Remark)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.txtExam)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label89)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmPhysicalExamDoctor"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "บันทึกการตรวจร่างกาย"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtExam2 As System.Windows.Forms.TextBox
    Friend WithEvents exam6 As System.Windows.Forms.Label
    Friend WithEvents exam1 As System.Windows.Forms.Label
    Friend WithEvents exam5 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents exam4 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents exam3 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents exam2 As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPROVIDER As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtCHIEFCOMP As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Private components As System.ComponentModel.IContainer

End Class
