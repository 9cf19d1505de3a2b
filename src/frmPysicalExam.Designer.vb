<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPysicalExam
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPysicalExam))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.optNEURO3 = New System.Windows.Forms.RadioButton()
        Me.optNEURO2 = New System.Windows.Forms.RadioButton()
        Me.optNEURO1 = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.optEXT3 = New System.Windows.Forms.RadioButton()
        Me.optEXT2 = New System.Windows.Forms.RadioButton()
        Me.optEXT1 = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.optAB3 = New System.Windows.Forms.RadioButton()
        Me.optAB2 = New System.Windows.Forms.RadioButton()
        Me.optAB1 = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.optLUNG3 = New System.Windows.Forms.RadioButton()
        Me.optLUNG2 = New System.Windows.Forms.RadioButton()
        Me.optLUNG1 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.optHEART3 = New System.Windows.Forms.RadioButton()
        Me.optHEART2 = New System.Windows.Forms.RadioButton()
        Me.optHEART1 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.optHEENT3 = New System.Windows.Forms.RadioButton()
        Me.optHEENT2 = New System.Windows.Forms.RadioButton()
        Me.optHEENT1 = New System.Windows.Forms.RadioButton()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtExam = New System.Windows.Forms.TextBox()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDx_Remark = New System.Windows.Forms.TextBox()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtExam2 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtDx_Remark2 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.exam1 = New System.Windows.Forms.Label()
        Me.exam2 = New System.Windows.Forms.Label()
        Me.exam3 = New System.Windows.Forms.Label()
        Me.exam4 = New System.Windows.Forms.Label()
        Me.exam5 = New System.Windows.Forms.Label()
        Me.exam6 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.RPH = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.LPH = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.RVA = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.LVA = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cboLVA = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cboRVA = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cboR_PH = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cboL_PH = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBox3)
        Me.GroupBox1.Controls.Add(Me.CheckBox2)
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Controls.Add(Me.Panel6)
        Me.GroupBox1.Controls.Add(Me.Panel5)
        Me.GroupBox1.Controls.Add(Me.Panel4)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(476, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(421, 248)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "บันทึกการตรวจร่ายกาย"
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.CheckBox3.ForeColor = System.Drawing.Color.Blue
        Me.CheckBox3.Location = New System.Drawing.Point(319, 23)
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
        Me.CheckBox2.Location = New System.Drawing.Point(234, 22)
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
        Me.CheckBox1.Location = New System.Drawing.Point(136, 23)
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
        Me.Panel6.Size = New System.Drawing.Size(379, 31)
        Me.Panel6.TabIndex = 19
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
        'optNEURO3
        '
        Me.optNEURO3.AutoSize = True
        Me.optNEURO3.Checked = True
        Me.optNEURO3.Location = New System.Drawing.Point(312, 6)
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
        Me.optNEURO2.Location = New System.Drawing.Point(228, 6)
        Me.optNEURO2.Name = "optNEURO2"
        Me.optNEURO2.Size = New System.Drawing.Size(47, 21)
        Me.optNEURO2.TabIndex = 8
        Me.optNEURO2.Text = "ปกติ"
        Me.optNEURO2.UseVisualStyleBackColor = True
        '
        'optNEURO1
        '
        Me.optNEURO1.AutoSize = True
        Me.optNEURO1.Location = New System.Drawing.Point(130, 6)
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
        Me.Label5.Location = New System.Drawing.Point(64, 8)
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
        Me.Panel5.Size = New System.Drawing.Size(379, 31)
        Me.Panel5.TabIndex = 18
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
        'optEXT3
        '
        Me.optEXT3.AutoSize = True
        Me.optEXT3.Checked = True
        Me.optEXT3.Location = New System.Drawing.Point(312, 6)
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
        Me.optEXT2.Location = New System.Drawing.Point(228, 6)
        Me.optEXT2.Name = "optEXT2"
        Me.optEXT2.Size = New System.Drawing.Size(47, 21)
        Me.optEXT2.TabIndex = 8
        Me.optEXT2.Text = "ปกติ"
        Me.optEXT2.UseVisualStyleBackColor = True
        '
        'optEXT1
        '
        Me.optEXT1.AutoSize = True
        Me.optEXT1.Location = New System.Drawing.Point(130, 6)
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
        Me.Label4.Location = New System.Drawing.Point(77, 8)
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
        Me.Panel4.Size = New System.Drawing.Size(379, 31)
        Me.Panel4.TabIndex = 17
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
        'optAB3
        '
        Me.optAB3.AutoSize = True
        Me.optAB3.Checked = True
        Me.optAB3.Location = New System.Drawing.Point(312, 6)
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
        Me.optAB2.Location = New System.Drawing.Point(228, 6)
        Me.optAB2.Name = "optAB2"
        Me.optAB2.Size = New System.Drawing.Size(47, 21)
        Me.optAB2.TabIndex = 8
        Me.optAB2.Text = "ปกติ"
        Me.optAB2.UseVisualStyleBackColor = True
        '
        'optAB1
        '
        Me.optAB1.AutoSize = True
        Me.optAB1.Location = New System.Drawing.Point(130, 6)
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
        Me.Label3.Location = New System.Drawing.Point(84, 8)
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
        Me.Panel2.Size = New System.Drawing.Size(379, 31)
        Me.Panel2.TabIndex = 16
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
        'optLUNG3
        '
        Me.optLUNG3.AutoSize = True
        Me.optLUNG3.Checked = True
        Me.optLUNG3.Location = New System.Drawing.Point(313, 6)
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
        Me.optLUNG2.Location = New System.Drawing.Point(229, 6)
        Me.optLUNG2.Name = "optLUNG2"
        Me.optLUNG2.Size = New System.Drawing.Size(47, 21)
        Me.optLUNG2.TabIndex = 8
        Me.optLUNG2.Text = "ปกติ"
        Me.optLUNG2.UseVisualStyleBackColor = True
        '
        'optLUNG1
        '
        Me.optLUNG1.AutoSize = True
        Me.optLUNG1.Location = New System.Drawing.Point(130, 6)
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
        Me.Label2.Location = New System.Drawing.Point(73, 8)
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
        Me.Panel1.Size = New System.Drawing.Size(379, 31)
        Me.Panel1.TabIndex = 15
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
        'optHEART3
        '
        Me.optHEART3.AutoSize = True
        Me.optHEART3.Checked = True
        Me.optHEART3.Location = New System.Drawing.Point(313, 7)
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
        Me.optHEART2.Location = New System.Drawing.Point(228, 7)
        Me.optHEART2.Name = "optHEART2"
        Me.optHEART2.Size = New System.Drawing.Size(47, 21)
        Me.optHEART2.TabIndex = 8
        Me.optHEART2.Text = "ปกติ"
        Me.optHEART2.UseVisualStyleBackColor = True
        '
        'optHEART1
        '
        Me.optHEART1.AutoSize = True
        Me.optHEART1.Location = New System.Drawing.Point(130, 7)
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
        Me.Label1.Location = New System.Drawing.Point(65, 9)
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
        Me.Panel3.Size = New System.Drawing.Size(379, 31)
        Me.Panel3.TabIndex = 14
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
        'optHEENT3
        '
        Me.optHEENT3.AutoSize = True
        Me.optHEENT3.Checked = True
        Me.optHEENT3.Location = New System.Drawing.Point(312, 8)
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
        Me.optHEENT2.Location = New System.Drawing.Point(229, 8)
        Me.optHEENT2.Name = "optHEENT2"
        Me.optHEENT2.Size = New System.Drawing.Size(51, 21)
        Me.optHEENT2.TabIndex = 8
        Me.optHEENT2.Text = "ปกติ "
        Me.optHEENT2.UseVisualStyleBackColor = True
        '
        'optHEENT1
        '
        Me.optHEENT1.AutoSize = True
        Me.optHEENT1.Location = New System.Drawing.Point(130, 8)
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
        Me.Label23.Location = New System.Drawing.Point(65, 10)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(48, 17)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "HEENT"
        '
        'txtExam
        '
        Me.txtExam.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtExam.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtExam.Location = New System.Drawing.Point(476, 386)
        Me.txtExam.Multiline = True
        Me.txtExam.Name = "txtExam"
        Me.txtExam.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtExam.Size = New System.Drawing.Size(417, 75)
        Me.txtExam.TabIndex = 951
        '
        'Label89
        '
        Me.Label89.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label89.AutoSize = True
        Me.Label89.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label89.Location = New System.Drawing.Point(476, 369)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(201, 17)
        Me.Label89.TabIndex = 952
        Me.Label89.Text = "การเจ็บป่วยปัจจุบัน ผลการตรวจร่างกาย"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label6.Location = New System.Drawing.Point(476, 464)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(87, 17)
        Me.Label6.TabIndex = 954
        Me.Label6.Text = "บันทึกคำวินิจฉัย"
        '
        'txtDx_Remark
        '
        Me.txtDx_Remark.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtDx_Remark.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDx_Remark.Location = New System.Drawing.Point(476, 481)
        Me.txtDx_Remark.Multiline = True
        Me.txtDx_Remark.Name = "txtDx_Remark"
        Me.txtDx_Remark.Size = New System.Drawing.Size(417, 50)
        Me.txtDx_Remark.TabIndex = 953
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(6, 21)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(140, 482)
        Me.ListView1.TabIndex = 955
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(155, 313)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(201, 17)
        Me.Label8.TabIndex = 958
        Me.Label8.Text = "การเจ็บป่วยปัจจุบัน ผลการตรวจร่างกาย"
        '
        'txtExam2
        '
        Me.txtExam2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtExam2.Location = New System.Drawing.Point(155, 330)
        Me.txtExam2.Multiline = True
        Me.txtExam2.Name = "txtExam2"
        Me.txtExam2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtExam2.Size = New System.Drawing.Size(290, 75)
        Me.txtExam2.TabIndex = 957
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(155, 411)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(87, 17)
        Me.Label9.TabIndex = 960
        Me.Label9.Text = "บันทึกคำวินิจฉัย"
        '
        'txtDx_Remark2
        '
        Me.txtDx_Remark2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtDx_Remark2.Location = New System.Drawing.Point(155, 428)
        Me.txtDx_Remark2.Multiline = True
        Me.txtDx_Remark2.Name = "txtDx_Remark2"
        Me.txtDx_Remark2.Size = New System.Drawing.Size(290, 75)
        Me.txtDx_Remark2.TabIndex = 959
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(190, 50)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 17)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "HEENT"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(190, 82)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 17)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "HEART"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(198, 114)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(42, 17)
        Me.Label12.TabIndex = 9
        Me.Label12.Text = "LUNG"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(209, 146)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(26, 17)
        Me.Label13.TabIndex = 9
        Me.Label13.Text = "AB."
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(202, 178)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(33, 17)
        Me.Label14.TabIndex = 9
        Me.Label14.Text = "EXT."
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(189, 210)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(52, 17)
        Me.Label15.TabIndex = 9
        Me.Label15.Text = "NEURO"
        '
        'exam1
        '
        Me.exam1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.exam1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.exam1.ForeColor = System.Drawing.Color.Blue
        Me.exam1.Location = New System.Drawing.Point(242, 46)
        Me.exam1.Name = "exam1"
        Me.exam1.Size = New System.Drawing.Size(74, 23)
        Me.exam1.TabIndex = 961
        Me.exam1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'exam2
        '
        Me.exam2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.exam2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.exam2.ForeColor = System.Drawing.Color.Blue
        Me.exam2.Location = New System.Drawing.Point(242, 78)
        Me.exam2.Name = "exam2"
        Me.exam2.Size = New System.Drawing.Size(74, 23)
        Me.exam2.TabIndex = 962
        Me.exam2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'exam3
        '
        Me.exam3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.exam3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.exam3.ForeColor = System.Drawing.Color.Blue
        Me.exam3.Location = New System.Drawing.Point(242, 110)
        Me.exam3.Name = "exam3"
        Me.exam3.Size = New System.Drawing.Size(74, 23)
        Me.exam3.TabIndex = 963
        Me.exam3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'exam4
        '
        Me.exam4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.exam4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.exam4.ForeColor = System.Drawing.Color.Blue
        Me.exam4.Location = New System.Drawing.Point(242, 142)
        Me.exam4.Name = "exam4"
        Me.exam4.Size = New System.Drawing.Size(74, 23)
        Me.exam4.TabIndex = 964
        Me.exam4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'exam5
        '
        Me.exam5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.exam5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.exam5.ForeColor = System.Drawing.Color.Blue
        Me.exam5.Location = New System.Drawing.Point(242, 174)
        Me.exam5.Name = "exam5"
        Me.exam5.Size = New System.Drawing.Size(74, 23)
        Me.exam5.TabIndex = 965
        Me.exam5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'exam6
        '
        Me.exam6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.exam6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.exam6.ForeColor = System.Drawing.Color.Blue
        Me.exam6.Location = New System.Drawing.Point(242, 206)
        Me.exam6.Name = "exam6"
        Me.exam6.Size = New System.Drawing.Size(74, 23)
        Me.exam6.TabIndex = 966
        Me.exam6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.LightBlue
        Me.GroupBox2.Controls.Add(Me.PictureBox7)
        Me.GroupBox2.Controls.Add(Me.PictureBox8)
        Me.GroupBox2.Controls.Add(Me.PictureBox9)
        Me.GroupBox2.Controls.Add(Me.PictureBox10)
        Me.GroupBox2.Controls.Add(Me.PictureBox11)
        Me.GroupBox2.Controls.Add(Me.PictureBox12)
        Me.GroupBox2.Controls.Add(Me.RPH)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.LPH)
        Me.GroupBox2.Controls.Add(Me.Label28)
        Me.GroupBox2.Controls.Add(Me.RVA)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.LVA)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.ListView1)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.exam6)
        Me.GroupBox2.Controls.Add(Me.txtDx_Remark2)
        Me.GroupBox2.Controls.Add(Me.exam1)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtExam2)
        Me.GroupBox2.Controls.Add(Me.exam5)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.exam4)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.exam3)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.exam2)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(458, 518)
        Me.GroupBox2.TabIndex = 967
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ประวัติการตรวจร่างกาย"
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(155, 111)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox7.TabIndex = 979
        Me.PictureBox7.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(155, 207)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox8.TabIndex = 981
        Me.PictureBox8.TabStop = False
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
        Me.PictureBox9.Location = New System.Drawing.Point(155, 47)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox9.TabIndex = 980
        Me.PictureBox9.TabStop = False
        '
        'PictureBox10
        '
        Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
        Me.PictureBox10.Location = New System.Drawing.Point(155, 79)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox10.TabIndex = 978
        Me.PictureBox10.TabStop = False
        '
        'PictureBox11
        '
        Me.PictureBox11.Image = CType(resources.GetObject("PictureBox11.Image"), System.Drawing.Image)
        Me.PictureBox11.Location = New System.Drawing.Point(155, 179)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox11.TabIndex = 982
        Me.PictureBox11.TabStop = False
        '
        'PictureBox12
        '
        Me.PictureBox12.Image = CType(resources.GetObject("PictureBox12.Image"), System.Drawing.Image)
        Me.PictureBox12.Location = New System.Drawing.Point(155, 143)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox12.TabIndex = 983
        Me.PictureBox12.TabStop = False
        '
        'RPH
        '
        Me.RPH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.RPH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RPH.ForeColor = System.Drawing.Color.Blue
        Me.RPH.Location = New System.Drawing.Point(369, 281)
        Me.RPH.Name = "RPH"
        Me.RPH.Size = New System.Drawing.Size(74, 23)
        Me.RPH.TabIndex = 977
        Me.RPH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(321, 286)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(41, 17)
        Me.Label26.TabIndex = 976
        Me.Label26.Text = "ตาขวา"
        '
        'LPH
        '
        Me.LPH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LPH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LPH.ForeColor = System.Drawing.Color.Blue
        Me.LPH.Location = New System.Drawing.Point(242, 279)
        Me.LPH.Name = "LPH"
        Me.LPH.Size = New System.Drawing.Size(74, 23)
        Me.LPH.TabIndex = 975
        Me.LPH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(174, 285)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(62, 17)
        Me.Label28.TabIndex = 974
        Me.Label28.Text = "PH ตาซ้าย"
        '
        'RVA
        '
        Me.RVA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.RVA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RVA.ForeColor = System.Drawing.Color.Blue
        Me.RVA.Location = New System.Drawing.Point(369, 249)
        Me.RVA.Name = "RVA"
        Me.RVA.Size = New System.Drawing.Size(74, 23)
        Me.RVA.TabIndex = 972
        Me.RVA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(321, 254)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(41, 17)
        Me.Label22.TabIndex = 971
        Me.Label22.Text = "ตาขวา"
        '
        'LVA
        '
        Me.LVA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LVA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LVA.ForeColor = System.Drawing.Color.Blue
        Me.LVA.Location = New System.Drawing.Point(242, 247)
        Me.LVA.Name = "LVA"
        Me.LVA.Size = New System.Drawing.Size(74, 23)
        Me.LVA.TabIndex = 970
        Me.LVA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(173, 251)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(62, 17)
        Me.Label20.TabIndex = 969
        Me.Label20.Text = "VA ตาซ้าย"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(152, 21)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(127, 17)
        Me.Label7.TabIndex = 967
        Me.Label7.Text = "ผลการตรวจร่างกายวันที่"
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(17, 47)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(69, 17)
        Me.Label17.TabIndex = 969
        Me.Label17.Text = "VA : ตาซ้าย"
        '
        'cboLVA
        '
        Me.cboLVA.FormattingEnabled = True
        Me.cboLVA.Items.AddRange(New Object() {"6/6", "6/9", "6/12", "6/18", "6/24", "6/36", "6/60", "5/60", "4/60", "3/60", "2/60", "CF 3", "CF 2", "CF 1", "HM", "PJ", "PL", "no PL"})
        Me.cboLVA.Location = New System.Drawing.Point(92, 43)
        Me.cboLVA.Name = "cboLVA"
        Me.cboLVA.Size = New System.Drawing.Size(132, 25)
        Me.cboLVA.TabIndex = 970
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(230, 46)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(41, 17)
        Me.Label18.TabIndex = 971
        Me.Label18.Text = "ตาขวา"
        '
        'cboRVA
        '
        Me.cboRVA.FormattingEnabled = True
        Me.cboRVA.Items.AddRange(New Object() {"6/6", "6/9", "6/12", "6/18", "6/24", "6/36", "6/60", "5/60", "4/60", "3/60", "2/60", "CF 3", "CF 2", "CF 1", "HM", "PJ", "PL", "no PL"})
        Me.cboRVA.Location = New System.Drawing.Point(271, 43)
        Me.cboRVA.Name = "cboRVA"
        Me.cboRVA.Size = New System.Drawing.Size(132, 25)
        Me.cboRVA.TabIndex = 972
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cboR_PH)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.cboL_PH)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.RadioButton1)
        Me.GroupBox3.Controls.Add(Me.RadioButton2)
        Me.GroupBox3.Controls.Add(Me.cboRVA)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.cboLVA)
        Me.GroupBox3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(476, 265)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(421, 101)
        Me.GroupBox3.TabIndex = 969
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "การตรวจ Visual Acuity -PH"
        '
        'cboR_PH
        '
        Me.cboR_PH.FormattingEnabled = True
        Me.cboR_PH.Items.AddRange(New Object() {"6/6", "6/9", "6/12", "6/18", "6/24", "6/36", "6/60", "5/60", "4/60", "3/60", "2/60", "CF 3", "CF 2", "CF 1", "HM", "PJ", "PL", "no PL"})
        Me.cboR_PH.Location = New System.Drawing.Point(271, 71)
        Me.cboR_PH.Name = "cboR_PH"
        Me.cboR_PH.Size = New System.Drawing.Size(132, 25)
        Me.cboR_PH.TabIndex = 977
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(230, 74)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(41, 17)
        Me.Label21.TabIndex = 976
        Me.Label21.Text = "ตาขวา"
        '
        'Label24
        '
        Me.Label24.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(17, 75)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(69, 17)
        Me.Label24.TabIndex = 974
        Me.Label24.Text = "PH : ตาซ้าย"
        '
        'cboL_PH
        '
        Me.cboL_PH.FormattingEnabled = True
        Me.cboL_PH.Items.AddRange(New Object() {"6/6", "6/9", "6/12", "6/18", "6/24", "6/36", "6/60", "5/60", "4/60", "3/60", "2/60", "CF 3", "CF 2", "CF 1", "HM", "PJ", "PL", "no PL"})
        Me.cboL_PH.Location = New System.Drawing.Point(92, 71)
        Me.cboL_PH.Name = "cboL_PH"
        Me.cboL_PH.Size = New System.Drawing.Size(132, 25)
        Me.cboL_PH.TabIndex = 975
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(7, 23)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(82, 17)
        Me.Label19.TabIndex = 973
        Me.Label19.Text = "หน่วยการตรวจ"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(170, 20)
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
        Me.RadioButton2.Location = New System.Drawing.Point(93, 20)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(73, 21)
        Me.RadioButton2.TabIndex = 9
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "เมตร (M)"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(786, 545)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(107, 35)
        Me.cmdSave.TabIndex = 968
        Me.cmdSave.Text = "บันทึก "
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'frmPysicalExam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(909, 592)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtDx_Remark)
        Me.Controls.Add(Me.Label89)
        Me.Controls.Add(Me.txtExam)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPysicalExam"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "การตรวจร่างกาย"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents optNEURO3 As System.Windows.Forms.RadioButton
    Friend WithEvents optNEURO2 As System.Windows.Forms.RadioButton
    Friend WithEvents optNEURO1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents optEXT3 As System.Windows.Forms.RadioButton
    Friend WithEvents optEXT2 As System.Windows.Forms.RadioButton
    Friend WithEvents optEXT1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents optAB3 As System.Windows.Forms.RadioButton
    Friend WithEvents optAB2 As System.Windows.Forms.RadioButton
    Friend WithEvents optAB1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents optLUNG3 As System.Windows.Forms.RadioButton
    Friend WithEvents optLUNG2 As System.Windows.Forms.RadioButton
    Friend WithEvents optLUNG1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents optHEART3 As System.Windows.Forms.RadioButton
    Friend WithEvents optHEART2 As System.Windows.Forms.RadioButton
    Friend WithEvents optHEART1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents optHEENT3 As System.Windows.Forms.RadioButton
    Friend WithEvents optHEENT2 As System.Windows.Forms.RadioButton
    Friend WithEvents optHEENT1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtExam As System.Windows.Forms.TextBox
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDx_Remark As System.Windows.Forms.TextBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtExam2 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents exam1 As System.Windows.Forms.Label
    Friend WithEvents exam2 As System.Windows.Forms.Label
    Friend WithEvents exam3 As System.Windows.Forms.Label
    Friend WithEvents exam4 As System.Windows.Forms.Label
    Friend WithEvents exam5 As System.Windows.Forms.Label
    Friend WithEvents exam6 As System.Windows.Forms.Label
    Private WithEvents txtDx_Remark2 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cboRVA As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cboLVA As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents RVA As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents LVA As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents cboR_PH As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cboL_PH As System.Windows.Forms.ComboBox
    Friend WithEvents RPH As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents LPH As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
End Class
