Partial Class frmPersonHealth
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPersonHealth))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkBrother10 = New System.Windows.Forms.CheckBox()
        Me.chkBrother9 = New System.Windows.Forms.CheckBox()
        Me.chkBrother8 = New System.Windows.Forms.CheckBox()
        Me.chkBrother7 = New System.Windows.Forms.CheckBox()
        Me.chkBrother6 = New System.Windows.Forms.CheckBox()
        Me.chkBrother5 = New System.Windows.Forms.CheckBox()
        Me.chkBrother4 = New System.Windows.Forms.CheckBox()
        Me.chkBrother3 = New System.Windows.Forms.CheckBox()
        Me.chkBrother2 = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkBrother1 = New System.Windows.Forms.CheckBox()
        Me.chkParent10 = New System.Windows.Forms.CheckBox()
        Me.chkParent9 = New System.Windows.Forms.CheckBox()
        Me.chkParent8 = New System.Windows.Forms.CheckBox()
        Me.chkParent7 = New System.Windows.Forms.CheckBox()
        Me.chkParent6 = New System.Windows.Forms.CheckBox()
        Me.chkParent5 = New System.Windows.Forms.CheckBox()
        Me.chkParent4 = New System.Windows.Forms.CheckBox()
        Me.chkParent3 = New System.Windows.Forms.CheckBox()
        Me.chkParent2 = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkParent1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Panel20 = New System.Windows.Forms.Panel()
        Me.optHx15_2 = New System.Windows.Forms.RadioButton()
        Me.optHx15_1 = New System.Windows.Forms.RadioButton()
        Me.Panel18 = New System.Windows.Forms.Panel()
        Me.optHx13_2 = New System.Windows.Forms.RadioButton()
        Me.optHx13_1 = New System.Windows.Forms.RadioButton()
        Me.Panel19 = New System.Windows.Forms.Panel()
        Me.optHx14_2 = New System.Windows.Forms.RadioButton()
        Me.optHx14_1 = New System.Windows.Forms.RadioButton()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.optHx11_2 = New System.Windows.Forms.RadioButton()
        Me.optHx11_1 = New System.Windows.Forms.RadioButton()
        Me.Panel17 = New System.Windows.Forms.Panel()
        Me.optHx12_2 = New System.Windows.Forms.RadioButton()
        Me.optHx12_1 = New System.Windows.Forms.RadioButton()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.optHx9_2 = New System.Windows.Forms.RadioButton()
        Me.optHx9_1 = New System.Windows.Forms.RadioButton()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.optHx10_2 = New System.Windows.Forms.RadioButton()
        Me.optHx10_1 = New System.Windows.Forms.RadioButton()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.optHx7_2 = New System.Windows.Forms.RadioButton()
        Me.optHx7_1 = New System.Windows.Forms.RadioButton()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.optHx8_2 = New System.Windows.Forms.RadioButton()
        Me.optHx8_1 = New System.Windows.Forms.RadioButton()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.optHx6_3 = New System.Windows.Forms.RadioButton()
        Me.optHx6_2 = New System.Windows.Forms.RadioButton()
        Me.optHx6_1 = New System.Windows.Forms.RadioButton()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.optHx3_3 = New System.Windows.Forms.RadioButton()
        Me.optHx3_2 = New System.Windows.Forms.RadioButton()
        Me.optHx3_1 = New System.Windows.Forms.RadioButton()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.optHx5_3 = New System.Windows.Forms.RadioButton()
        Me.optHx5_2 = New System.Windows.Forms.RadioButton()
        Me.optHx5_1 = New System.Windows.Forms.RadioButton()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.optHx2_3 = New System.Windows.Forms.RadioButton()
        Me.optHx2_2 = New System.Windows.Forms.RadioButton()
        Me.optHx2_1 = New System.Windows.Forms.RadioButton()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.optHx4_3 = New System.Windows.Forms.RadioButton()
        Me.optHx4_2 = New System.Windows.Forms.RadioButton()
        Me.optHx4_1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optHx1_3 = New System.Windows.Forms.RadioButton()
        Me.optHx1_2 = New System.Windows.Forms.RadioButton()
        Me.optHx1_1 = New System.Windows.Forms.RadioButton()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtALCOHOL = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtSMOKE = New System.Windows.Forms.TextBox()
        Me.Panel21 = New System.Windows.Forms.Panel()
        Me.optSmoke3 = New System.Windows.Forms.RadioButton()
        Me.optSmoke1 = New System.Windows.Forms.RadioButton()
        Me.optSmoke2 = New System.Windows.Forms.RadioButton()
        Me.optSmoke4 = New System.Windows.Forms.RadioButton()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.optCondom5 = New System.Windows.Forms.RadioButton()
        Me.optCondom4 = New System.Windows.Forms.RadioButton()
        Me.optCondom3 = New System.Windows.Forms.RadioButton()
        Me.optCondom2 = New System.Windows.Forms.RadioButton()
        Me.optCondom1 = New System.Windows.Forms.RadioButton()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.optCar4 = New System.Windows.Forms.RadioButton()
        Me.optCar3 = New System.Windows.Forms.RadioButton()
        Me.optCar2 = New System.Windows.Forms.RadioButton()
        Me.optCar1 = New System.Windows.Forms.RadioButton()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.optTast1 = New System.Windows.Forms.RadioButton()
        Me.optTast2 = New System.Windows.Forms.RadioButton()
        Me.optTast3 = New System.Windows.Forms.RadioButton()
        Me.optTast4 = New System.Windows.Forms.RadioButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.optExercise1 = New System.Windows.Forms.RadioButton()
        Me.optExercise2 = New System.Windows.Forms.RadioButton()
        Me.optExercise3 = New System.Windows.Forms.RadioButton()
        Me.optExercise4 = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.optAlcohol1 = New System.Windows.Forms.RadioButton()
        Me.optAlcohol2 = New System.Windows.Forms.RadioButton()
        Me.optAlcohol4 = New System.Windows.Forms.RadioButton()
        Me.optAlcohol3 = New System.Windows.Forms.RadioButton()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblUpdate = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtPI = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel20.SuspendLayout()
        Me.Panel18.SuspendLayout()
        Me.Panel19.SuspendLayout()
        Me.Panel16.SuspendLayout()
        Me.Panel17.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel21.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkBrother10)
        Me.GroupBox1.Controls.Add(Me.chkBrother9)
        Me.GroupBox1.Controls.Add(Me.chkBrother8)
        Me.GroupBox1.Controls.Add(Me.chkBrother7)
        Me.GroupBox1.Controls.Add(Me.chkBrother6)
        Me.GroupBox1.Controls.Add(Me.chkBrother5)
        Me.GroupBox1.Controls.Add(Me.chkBrother4)
        Me.GroupBox1.Controls.Add(Me.chkBrother3)
        Me.GroupBox1.Controls.Add(Me.chkBrother2)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.chkBrother1)
        Me.GroupBox1.Controls.Add(Me.chkParent10)
        Me.GroupBox1.Controls.Add(Me.chkParent9)
        Me.GroupBox1.Controls.Add(Me.chkParent8)
        Me.GroupBox1.Controls.Add(Me.chkParent7)
        Me.GroupBox1.Controls.Add(Me.chkParent6)
        Me.GroupBox1.Controls.Add(Me.chkParent5)
        Me.GroupBox1.Controls.Add(Me.chkParent4)
        Me.GroupBox1.Controls.Add(Me.chkParent3)
        Me.GroupBox1.Controls.Add(Me.chkParent2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.chkParent1)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(509, 156)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ข้อมูลครอบครัว"
        '
        'chkBrother10
        '
        Me.chkBrother10.AutoSize = True
        Me.chkBrother10.Location = New System.Drawing.Point(384, 129)
        Me.chkBrother10.Name = "chkBrother10"
        Me.chkBrother10.Size = New System.Drawing.Size(99, 21)
        Me.chkBrother10.TabIndex = 21
        Me.chkBrother10.Text = "พิการแต่กำเนิด"
        Me.chkBrother10.UseVisualStyleBackColor = True
        '
        'chkBrother9
        '
        Me.chkBrother9.AutoSize = True
        Me.chkBrother9.Location = New System.Drawing.Point(293, 129)
        Me.chkBrother9.Name = "chkBrother9"
        Me.chkBrother9.Size = New System.Drawing.Size(59, 21)
        Me.chkBrother9.TabIndex = 20
        Me.chkBrother9.Text = "โรคจิต"
        Me.chkBrother9.UseVisualStyleBackColor = True
        '
        'chkBrother8
        '
        Me.chkBrother8.AutoSize = True
        Me.chkBrother8.Location = New System.Drawing.Point(217, 129)
        Me.chkBrother8.Name = "chkBrother8"
        Me.chkBrother8.Size = New System.Drawing.Size(71, 21)
        Me.chkBrother8.TabIndex = 19
        Me.chkBrother8.Text = "ไทรอยด์ "
        Me.chkBrother8.UseVisualStyleBackColor = True
        '
        'chkBrother7
        '
        Me.chkBrother7.AutoSize = True
        Me.chkBrother7.Location = New System.Drawing.Point(104, 129)
        Me.chkBrother7.Name = "chkBrother7"
        Me.chkBrother7.Size = New System.Drawing.Size(89, 21)
        Me.chkBrother7.TabIndex = 18
        Me.chkBrother7.Text = "ถุงลมโป่งพอง"
        Me.chkBrother7.UseVisualStyleBackColor = True
        '
        'chkBrother6
        '
        Me.chkBrother6.AutoSize = True
        Me.chkBrother6.Location = New System.Drawing.Point(28, 129)
        Me.chkBrother6.Name = "chkBrother6"
        Me.chkBrother6.Size = New System.Drawing.Size(69, 21)
        Me.chkBrother6.TabIndex = 17
        Me.chkBrother6.Text = "โรคหัวใจ"
        Me.chkBrother6.UseVisualStyleBackColor = True
        '
        'chkBrother5
        '
        Me.chkBrother5.AutoSize = True
        Me.chkBrother5.Location = New System.Drawing.Point(384, 105)
        Me.chkBrother5.Name = "chkBrother5"
        Me.chkBrother5.Size = New System.Drawing.Size(115, 21)
        Me.chkBrother5.TabIndex = 16
        Me.chkBrother5.Text = "กล้ามเนื้อหัวใจวาย"
        Me.chkBrother5.UseVisualStyleBackColor = True
        '
        'chkBrother4
        '
        Me.chkBrother4.AutoSize = True
        Me.chkBrother4.Location = New System.Drawing.Point(293, 105)
        Me.chkBrother4.Name = "chkBrother4"
        Me.chkBrother4.Size = New System.Drawing.Size(85, 21)
        Me.chkBrother4.TabIndex = 15
        Me.chkBrother4.Text = "ไตวายเรื้อรัง"
        Me.chkBrother4.UseVisualStyleBackColor = True
        '
        'chkBrother3
        '
        Me.chkBrother3.AutoSize = True
        Me.chkBrother3.Location = New System.Drawing.Point(217, 105)
        Me.chkBrother3.Name = "chkBrother3"
        Me.chkBrother3.Size = New System.Drawing.Size(69, 21)
        Me.chkBrother3.TabIndex = 14
        Me.chkBrother3.Text = "โรคเกาท์"
        Me.chkBrother3.UseVisualStyleBackColor = True
        '
        'chkBrother2
        '
        Me.chkBrother2.AutoSize = True
        Me.chkBrother2.Location = New System.Drawing.Point(104, 105)
        Me.chkBrother2.Name = "chkBrother2"
        Me.chkBrother2.Size = New System.Drawing.Size(105, 21)
        Me.chkBrother2.TabIndex = 13
        Me.chkBrother2.Text = "ความดันโลหิตสูง"
        Me.chkBrother2.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(24, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(142, 17)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "ประวัติเจ็บป่วยพี่น้องสายตรง"
        '
        'chkBrother1
        '
        Me.chkBrother1.AutoSize = True
        Me.chkBrother1.Location = New System.Drawing.Point(27, 105)
        Me.chkBrother1.Name = "chkBrother1"
        Me.chkBrother1.Size = New System.Drawing.Size(71, 21)
        Me.chkBrother1.TabIndex = 11
        Me.chkBrother1.Text = "เบาหวาน"
        Me.chkBrother1.UseVisualStyleBackColor = True
        '
        'chkParent10
        '
        Me.chkParent10.AutoSize = True
        Me.chkParent10.Location = New System.Drawing.Point(383, 64)
        Me.chkParent10.Name = "chkParent10"
        Me.chkParent10.Size = New System.Drawing.Size(99, 21)
        Me.chkParent10.TabIndex = 10
        Me.chkParent10.Text = "พิการแต่กำเนิด"
        Me.chkParent10.UseVisualStyleBackColor = True
        '
        'chkParent9
        '
        Me.chkParent9.AutoSize = True
        Me.chkParent9.Location = New System.Drawing.Point(292, 64)
        Me.chkParent9.Name = "chkParent9"
        Me.chkParent9.Size = New System.Drawing.Size(59, 21)
        Me.chkParent9.TabIndex = 9
        Me.chkParent9.Text = "โรคจิต"
        Me.chkParent9.UseVisualStyleBackColor = True
        '
        'chkParent8
        '
        Me.chkParent8.AutoSize = True
        Me.chkParent8.Location = New System.Drawing.Point(216, 64)
        Me.chkParent8.Name = "chkParent8"
        Me.chkParent8.Size = New System.Drawing.Size(71, 21)
        Me.chkParent8.TabIndex = 8
        Me.chkParent8.Text = "ไทรอยด์ "
        Me.chkParent8.UseVisualStyleBackColor = True
        '
        'chkParent7
        '
        Me.chkParent7.AutoSize = True
        Me.chkParent7.Location = New System.Drawing.Point(103, 64)
        Me.chkParent7.Name = "chkParent7"
        Me.chkParent7.Size = New System.Drawing.Size(89, 21)
        Me.chkParent7.TabIndex = 7
        Me.chkParent7.Text = "ถุงลมโป่งพอง"
        Me.chkParent7.UseVisualStyleBackColor = True
        '
        'chkParent6
        '
        Me.chkParent6.AutoSize = True
        Me.chkParent6.Location = New System.Drawing.Point(27, 64)
        Me.chkParent6.Name = "chkParent6"
        Me.chkParent6.Size = New System.Drawing.Size(69, 21)
        Me.chkParent6.TabIndex = 6
        Me.chkParent6.Text = "โรคหัวใจ"
        Me.chkParent6.UseVisualStyleBackColor = True
        '
        'chkParent5
        '
        Me.chkParent5.AutoSize = True
        Me.chkParent5.Location = New System.Drawing.Point(383, 40)
        Me.chkParent5.Name = "chkParent5"
        Me.chkParent5.Size = New System.Drawing.Size(115, 21)
        Me.chkParent5.TabIndex = 5
        Me.chkParent5.Text = "กล้ามเนื้อหัวใจวาย"
        Me.chkParent5.UseVisualStyleBackColor = True
        '
        'chkParent4
        '
        Me.chkParent4.AutoSize = True
        Me.chkParent4.Location = New System.Drawing.Point(292, 40)
        Me.chkParent4.Name = "chkParent4"
        Me.chkParent4.Size = New System.Drawing.Size(85, 21)
        Me.chkParent4.TabIndex = 4
        Me.chkParent4.Text = "ไตวายเรื้อรัง"
        Me.chkParent4.UseVisualStyleBackColor = True
        '
        'chkParent3
        '
        Me.chkParent3.AutoSize = True
        Me.chkParent3.Location = New System.Drawing.Point(216, 40)
        Me.chkParent3.Name = "chkParent3"
        Me.chkParent3.Size = New System.Drawing.Size(69, 21)
        Me.chkParent3.TabIndex = 3
        Me.chkParent3.Text = "โรคเกาท์"
        Me.chkParent3.UseVisualStyleBackColor = True
        '
        'chkParent2
        '
        Me.chkParent2.AutoSize = True
        Me.chkParent2.Location = New System.Drawing.Point(103, 40)
        Me.chkParent2.Name = "chkParent2"
        Me.chkParent2.Size = New System.Drawing.Size(105, 21)
        Me.chkParent2.TabIndex = 2
        Me.chkParent2.Text = "ความดันโลหิตสูง"
        Me.chkParent2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(23, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(127, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "ประวัติเจ็บป่วยบิดามารดา"
        '
        'chkParent1
        '
        Me.chkParent1.AutoSize = True
        Me.chkParent1.Location = New System.Drawing.Point(26, 40)
        Me.chkParent1.Name = "chkParent1"
        Me.chkParent1.Size = New System.Drawing.Size(71, 21)
        Me.chkParent1.TabIndex = 0
        Me.chkParent1.Text = "เบาหวาน"
        Me.chkParent1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Panel20)
        Me.GroupBox2.Controls.Add(Me.Panel18)
        Me.GroupBox2.Controls.Add(Me.Panel19)
        Me.GroupBox2.Controls.Add(Me.Panel16)
        Me.GroupBox2.Controls.Add(Me.Panel17)
        Me.GroupBox2.Controls.Add(Me.Panel14)
        Me.GroupBox2.Controls.Add(Me.Panel15)
        Me.GroupBox2.Controls.Add(Me.Panel12)
        Me.GroupBox2.Controls.Add(Me.Panel13)
        Me.GroupBox2.Controls.Add(Me.Panel9)
        Me.GroupBox2.Controls.Add(Me.Panel8)
        Me.GroupBox2.Controls.Add(Me.Panel10)
        Me.GroupBox2.Controls.Add(Me.Panel7)
        Me.GroupBox2.Controls.Add(Me.Panel11)
        Me.GroupBox2.Controls.Add(Me.RadioButton3)
        Me.GroupBox2.Controls.Add(Me.RadioButton2)
        Me.GroupBox2.Controls.Add(Me.RadioButton1)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Panel1)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 174)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(816, 235)
        Me.GroupBox2.TabIndex = 22
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ประวัติเจ็บป่วยบุคคล"
        '
        'Panel20
        '
        Me.Panel20.Controls.Add(Me.optHx15_2)
        Me.Panel20.Controls.Add(Me.optHx15_1)
        Me.Panel20.Location = New System.Drawing.Point(684, 159)
        Me.Panel20.Name = "Panel20"
        Me.Panel20.Size = New System.Drawing.Size(132, 25)
        Me.Panel20.TabIndex = 118
        '
        'optHx15_2
        '
        Me.optHx15_2.AutoSize = True
        Me.optHx15_2.Checked = True
        Me.optHx15_2.Location = New System.Drawing.Point(59, 3)
        Me.optHx15_2.Name = "optHx15_2"
        Me.optHx15_2.Size = New System.Drawing.Size(45, 21)
        Me.optHx15_2.TabIndex = 84
        Me.optHx15_2.TabStop = True
        Me.optHx15_2.Text = "ไม่มี"
        Me.optHx15_2.UseVisualStyleBackColor = True
        '
        'optHx15_1
        '
        Me.optHx15_1.AutoSize = True
        Me.optHx15_1.Location = New System.Drawing.Point(2, 3)
        Me.optHx15_1.Name = "optHx15_1"
        Me.optHx15_1.Size = New System.Drawing.Size(33, 21)
        Me.optHx15_1.TabIndex = 83
        Me.optHx15_1.Text = "มี"
        Me.optHx15_1.UseVisualStyleBackColor = True
        '
        'Panel18
        '
        Me.Panel18.Controls.Add(Me.optHx13_2)
        Me.Panel18.Controls.Add(Me.optHx13_1)
        Me.Panel18.Location = New System.Drawing.Point(684, 110)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Size = New System.Drawing.Size(132, 25)
        Me.Panel18.TabIndex = 116
        '
        'optHx13_2
        '
        Me.optHx13_2.AutoSize = True
        Me.optHx13_2.Checked = True
        Me.optHx13_2.Location = New System.Drawing.Point(59, 3)
        Me.optHx13_2.Name = "optHx13_2"
        Me.optHx13_2.Size = New System.Drawing.Size(45, 21)
        Me.optHx13_2.TabIndex = 84
        Me.optHx13_2.TabStop = True
        Me.optHx13_2.Text = "ไม่มี"
        Me.optHx13_2.UseVisualStyleBackColor = True
        '
        'optHx13_1
        '
        Me.optHx13_1.AutoSize = True
        Me.optHx13_1.Location = New System.Drawing.Point(2, 3)
        Me.optHx13_1.Name = "optHx13_1"
        Me.optHx13_1.Size = New System.Drawing.Size(33, 21)
        Me.optHx13_1.TabIndex = 83
        Me.optHx13_1.Text = "มี"
        Me.optHx13_1.UseVisualStyleBackColor = True
        '
        'Panel19
        '
        Me.Panel19.Controls.Add(Me.optHx14_2)
        Me.Panel19.Controls.Add(Me.optHx14_1)
        Me.Panel19.Location = New System.Drawing.Point(684, 134)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Size = New System.Drawing.Size(132, 25)
        Me.Panel19.TabIndex = 117
        '
        'optHx14_2
        '
        Me.optHx14_2.AutoSize = True
        Me.optHx14_2.Checked = True
        Me.optHx14_2.Location = New System.Drawing.Point(59, 3)
        Me.optHx14_2.Name = "optHx14_2"
        Me.optHx14_2.Size = New System.Drawing.Size(45, 21)
        Me.optHx14_2.TabIndex = 84
        Me.optHx14_2.TabStop = True
        Me.optHx14_2.Text = "ไม่มี"
        Me.optHx14_2.UseVisualStyleBackColor = True
        '
        'optHx14_1
        '
        Me.optHx14_1.AutoSize = True
        Me.optHx14_1.Location = New System.Drawing.Point(2, 3)
        Me.optHx14_1.Name = "optHx14_1"
        Me.optHx14_1.Size = New System.Drawing.Size(33, 21)
        Me.optHx14_1.TabIndex = 83
        Me.optHx14_1.Text = "มี"
        Me.optHx14_1.UseVisualStyleBackColor = True
        '
        'Panel16
        '
        Me.Panel16.Controls.Add(Me.optHx11_2)
        Me.Panel16.Controls.Add(Me.optHx11_1)
        Me.Panel16.Location = New System.Drawing.Point(684, 62)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(132, 25)
        Me.Panel16.TabIndex = 114
        '
        'optHx11_2
        '
        Me.optHx11_2.AutoSize = True
        Me.optHx11_2.Checked = True
        Me.optHx11_2.Location = New System.Drawing.Point(59, 3)
        Me.optHx11_2.Name = "optHx11_2"
        Me.optHx11_2.Size = New System.Drawing.Size(45, 21)
        Me.optHx11_2.TabIndex = 84
        Me.optHx11_2.TabStop = True
        Me.optHx11_2.Text = "ไม่มี"
        Me.optHx11_2.UseVisualStyleBackColor = True
        '
        'optHx11_1
        '
        Me.optHx11_1.AutoSize = True
        Me.optHx11_1.Location = New System.Drawing.Point(2, 3)
        Me.optHx11_1.Name = "optHx11_1"
        Me.optHx11_1.Size = New System.Drawing.Size(33, 21)
        Me.optHx11_1.TabIndex = 83
        Me.optHx11_1.Text = "มี"
        Me.optHx11_1.UseVisualStyleBackColor = True
        '
        'Panel17
        '
        Me.Panel17.Controls.Add(Me.optHx12_2)
        Me.Panel17.Controls.Add(Me.optHx12_1)
        Me.Panel17.Location = New System.Drawing.Point(684, 85)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(132, 25)
        Me.Panel17.TabIndex = 115
        '
        'optHx12_2
        '
        Me.optHx12_2.AutoSize = True
        Me.optHx12_2.Checked = True
        Me.optHx12_2.Location = New System.Drawing.Point(59, 3)
        Me.optHx12_2.Name = "optHx12_2"
        Me.optHx12_2.Size = New System.Drawing.Size(45, 21)
        Me.optHx12_2.TabIndex = 84
        Me.optHx12_2.TabStop = True
        Me.optHx12_2.Text = "ไม่มี"
        Me.optHx12_2.UseVisualStyleBackColor = True
        '
        'optHx12_1
        '
        Me.optHx12_1.AutoSize = True
        Me.optHx12_1.Location = New System.Drawing.Point(2, 3)
        Me.optHx12_1.Name = "optHx12_1"
        Me.optHx12_1.Size = New System.Drawing.Size(33, 21)
        Me.optHx12_1.TabIndex = 83
        Me.optHx12_1.Text = "มี"
        Me.optHx12_1.UseVisualStyleBackColor = True
        '
        'Panel14
        '
        Me.Panel14.Controls.Add(Me.optHx9_2)
        Me.Panel14.Controls.Add(Me.optHx9_1)
        Me.Panel14.Location = New System.Drawing.Point(684, 15)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(132, 25)
        Me.Panel14.TabIndex = 112
        '
        'optHx9_2
        '
        Me.optHx9_2.AutoSize = True
        Me.optHx9_2.Checked = True
        Me.optHx9_2.Location = New System.Drawing.Point(59, 3)
        Me.optHx9_2.Name = "optHx9_2"
        Me.optHx9_2.Size = New System.Drawing.Size(45, 21)
        Me.optHx9_2.TabIndex = 84
        Me.optHx9_2.TabStop = True
        Me.optHx9_2.Text = "ไม่มี"
        Me.optHx9_2.UseVisualStyleBackColor = True
        '
        'optHx9_1
        '
        Me.optHx9_1.AutoSize = True
        Me.optHx9_1.Location = New System.Drawing.Point(2, 3)
        Me.optHx9_1.Name = "optHx9_1"
        Me.optHx9_1.Size = New System.Drawing.Size(33, 21)
        Me.optHx9_1.TabIndex = 83
        Me.optHx9_1.Text = "มี"
        Me.optHx9_1.UseVisualStyleBackColor = True
        '
        'Panel15
        '
        Me.Panel15.Controls.Add(Me.optHx10_2)
        Me.Panel15.Controls.Add(Me.optHx10_1)
        Me.Panel15.Location = New System.Drawing.Point(684, 38)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(132, 25)
        Me.Panel15.TabIndex = 113
        '
        'optHx10_2
        '
        Me.optHx10_2.AutoSize = True
        Me.optHx10_2.Checked = True
        Me.optHx10_2.Location = New System.Drawing.Point(59, 3)
        Me.optHx10_2.Name = "optHx10_2"
        Me.optHx10_2.Size = New System.Drawing.Size(45, 21)
        Me.optHx10_2.TabIndex = 84
        Me.optHx10_2.TabStop = True
        Me.optHx10_2.Text = "ไม่มี"
        Me.optHx10_2.UseVisualStyleBackColor = True
        '
        'optHx10_1
        '
        Me.optHx10_1.AutoSize = True
        Me.optHx10_1.Location = New System.Drawing.Point(2, 3)
        Me.optHx10_1.Name = "optHx10_1"
        Me.optHx10_1.Size = New System.Drawing.Size(33, 21)
        Me.optHx10_1.TabIndex = 83
        Me.optHx10_1.Text = "มี"
        Me.optHx10_1.UseVisualStyleBackColor = True
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.optHx7_2)
        Me.Panel12.Controls.Add(Me.optHx7_1)
        Me.Panel12.Location = New System.Drawing.Point(209, 157)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(219, 25)
        Me.Panel12.TabIndex = 110
        '
        'optHx7_2
        '
        Me.optHx7_2.AutoSize = True
        Me.optHx7_2.Checked = True
        Me.optHx7_2.Location = New System.Drawing.Point(59, 3)
        Me.optHx7_2.Name = "optHx7_2"
        Me.optHx7_2.Size = New System.Drawing.Size(45, 21)
        Me.optHx7_2.TabIndex = 84
        Me.optHx7_2.TabStop = True
        Me.optHx7_2.Text = "ไม่มี"
        Me.optHx7_2.UseVisualStyleBackColor = True
        '
        'optHx7_1
        '
        Me.optHx7_1.AutoSize = True
        Me.optHx7_1.Location = New System.Drawing.Point(2, 3)
        Me.optHx7_1.Name = "optHx7_1"
        Me.optHx7_1.Size = New System.Drawing.Size(33, 21)
        Me.optHx7_1.TabIndex = 83
        Me.optHx7_1.Text = "มี"
        Me.optHx7_1.UseVisualStyleBackColor = True
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.optHx8_2)
        Me.Panel13.Controls.Add(Me.optHx8_1)
        Me.Panel13.Location = New System.Drawing.Point(209, 180)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(219, 25)
        Me.Panel13.TabIndex = 111
        '
        'optHx8_2
        '
        Me.optHx8_2.AutoSize = True
        Me.optHx8_2.Checked = True
        Me.optHx8_2.Location = New System.Drawing.Point(59, 3)
        Me.optHx8_2.Name = "optHx8_2"
        Me.optHx8_2.Size = New System.Drawing.Size(45, 21)
        Me.optHx8_2.TabIndex = 84
        Me.optHx8_2.TabStop = True
        Me.optHx8_2.Text = "ไม่มี"
        Me.optHx8_2.UseVisualStyleBackColor = True
        '
        'optHx8_1
        '
        Me.optHx8_1.AutoSize = True
        Me.optHx8_1.Location = New System.Drawing.Point(2, 3)
        Me.optHx8_1.Name = "optHx8_1"
        Me.optHx8_1.Size = New System.Drawing.Size(33, 21)
        Me.optHx8_1.TabIndex = 83
        Me.optHx8_1.Text = "มี"
        Me.optHx8_1.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.optHx6_3)
        Me.Panel9.Controls.Add(Me.optHx6_2)
        Me.Panel9.Controls.Add(Me.optHx6_1)
        Me.Panel9.Location = New System.Drawing.Point(209, 134)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(219, 25)
        Me.Panel9.TabIndex = 109
        '
        'optHx6_3
        '
        Me.optHx6_3.AutoSize = True
        Me.optHx6_3.Location = New System.Drawing.Point(133, 3)
        Me.optHx6_3.Name = "optHx6_3"
        Me.optHx6_3.Size = New System.Drawing.Size(81, 21)
        Me.optHx6_3.TabIndex = 85
        Me.optHx6_3.Text = "ไม่เคยตรวจ"
        Me.optHx6_3.UseVisualStyleBackColor = True
        '
        'optHx6_2
        '
        Me.optHx6_2.AutoSize = True
        Me.optHx6_2.Checked = True
        Me.optHx6_2.Location = New System.Drawing.Point(59, 3)
        Me.optHx6_2.Name = "optHx6_2"
        Me.optHx6_2.Size = New System.Drawing.Size(45, 21)
        Me.optHx6_2.TabIndex = 84
        Me.optHx6_2.TabStop = True
        Me.optHx6_2.Text = "ไม่มี"
        Me.optHx6_2.UseVisualStyleBackColor = True
        '
        'optHx6_1
        '
        Me.optHx6_1.AutoSize = True
        Me.optHx6_1.Location = New System.Drawing.Point(2, 3)
        Me.optHx6_1.Name = "optHx6_1"
        Me.optHx6_1.Size = New System.Drawing.Size(33, 21)
        Me.optHx6_1.TabIndex = 83
        Me.optHx6_1.Text = "มี"
        Me.optHx6_1.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.optHx3_3)
        Me.Panel8.Controls.Add(Me.optHx3_2)
        Me.Panel8.Controls.Add(Me.optHx3_1)
        Me.Panel8.Location = New System.Drawing.Point(209, 62)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(219, 25)
        Me.Panel8.TabIndex = 106
        '
        'optHx3_3
        '
        Me.optHx3_3.AutoSize = True
        Me.optHx3_3.Location = New System.Drawing.Point(133, 3)
        Me.optHx3_3.Name = "optHx3_3"
        Me.optHx3_3.Size = New System.Drawing.Size(81, 21)
        Me.optHx3_3.TabIndex = 85
        Me.optHx3_3.Text = "ไม่เคยตรวจ"
        Me.optHx3_3.UseVisualStyleBackColor = True
        '
        'optHx3_2
        '
        Me.optHx3_2.AutoSize = True
        Me.optHx3_2.Checked = True
        Me.optHx3_2.Location = New System.Drawing.Point(59, 3)
        Me.optHx3_2.Name = "optHx3_2"
        Me.optHx3_2.Size = New System.Drawing.Size(45, 21)
        Me.optHx3_2.TabIndex = 84
        Me.optHx3_2.TabStop = True
        Me.optHx3_2.Text = "ไม่มี"
        Me.optHx3_2.UseVisualStyleBackColor = True
        '
        'optHx3_1
        '
        Me.optHx3_1.AutoSize = True
        Me.optHx3_1.Location = New System.Drawing.Point(2, 3)
        Me.optHx3_1.Name = "optHx3_1"
        Me.optHx3_1.Size = New System.Drawing.Size(33, 21)
        Me.optHx3_1.TabIndex = 83
        Me.optHx3_1.Text = "มี"
        Me.optHx3_1.UseVisualStyleBackColor = True
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.optHx5_3)
        Me.Panel10.Controls.Add(Me.optHx5_2)
        Me.Panel10.Controls.Add(Me.optHx5_1)
        Me.Panel10.Location = New System.Drawing.Point(209, 111)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(219, 25)
        Me.Panel10.TabIndex = 108
        '
        'optHx5_3
        '
        Me.optHx5_3.AutoSize = True
        Me.optHx5_3.Location = New System.Drawing.Point(133, 3)
        Me.optHx5_3.Name = "optHx5_3"
        Me.optHx5_3.Size = New System.Drawing.Size(81, 21)
        Me.optHx5_3.TabIndex = 85
        Me.optHx5_3.Text = "ไม่เคยตรวจ"
        Me.optHx5_3.UseVisualStyleBackColor = True
        '
        'optHx5_2
        '
        Me.optHx5_2.AutoSize = True
        Me.optHx5_2.Checked = True
        Me.optHx5_2.Location = New System.Drawing.Point(59, 3)
        Me.optHx5_2.Name = "optHx5_2"
        Me.optHx5_2.Size = New System.Drawing.Size(45, 21)
        Me.optHx5_2.TabIndex = 84
        Me.optHx5_2.TabStop = True
        Me.optHx5_2.Text = "ไม่มี"
        Me.optHx5_2.UseVisualStyleBackColor = True
        '
        'optHx5_1
        '
        Me.optHx5_1.AutoSize = True
        Me.optHx5_1.Location = New System.Drawing.Point(2, 3)
        Me.optHx5_1.Name = "optHx5_1"
        Me.optHx5_1.Size = New System.Drawing.Size(33, 21)
        Me.optHx5_1.TabIndex = 83
        Me.optHx5_1.Text = "มี"
        Me.optHx5_1.UseVisualStyleBackColor = True
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.optHx2_3)
        Me.Panel7.Controls.Add(Me.optHx2_2)
        Me.Panel7.Controls.Add(Me.optHx2_1)
        Me.Panel7.Location = New System.Drawing.Point(209, 39)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(219, 25)
        Me.Panel7.TabIndex = 105
        '
        'optHx2_3
        '
        Me.optHx2_3.AutoSize = True
        Me.optHx2_3.Location = New System.Drawing.Point(133, 3)
        Me.optHx2_3.Name = "optHx2_3"
        Me.optHx2_3.Size = New System.Drawing.Size(81, 21)
        Me.optHx2_3.TabIndex = 85
        Me.optHx2_3.Text = "ไม่เคยตรวจ"
        Me.optHx2_3.UseVisualStyleBackColor = True
        '
        'optHx2_2
        '
        Me.optHx2_2.AutoSize = True
        Me.optHx2_2.Checked = True
        Me.optHx2_2.Location = New System.Drawing.Point(59, 3)
        Me.optHx2_2.Name = "optHx2_2"
        Me.optHx2_2.Size = New System.Drawing.Size(45, 21)
        Me.optHx2_2.TabIndex = 84
        Me.optHx2_2.TabStop = True
        Me.optHx2_2.Text = "ไม่มี"
        Me.optHx2_2.UseVisualStyleBackColor = True
        '
        'optHx2_1
        '
        Me.optHx2_1.AutoSize = True
        Me.optHx2_1.Location = New System.Drawing.Point(2, 3)
        Me.optHx2_1.Name = "optHx2_1"
        Me.optHx2_1.Size = New System.Drawing.Size(33, 21)
        Me.optHx2_1.TabIndex = 83
        Me.optHx2_1.Text = "มี"
        Me.optHx2_1.UseVisualStyleBackColor = True
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.optHx4_3)
        Me.Panel11.Controls.Add(Me.optHx4_2)
        Me.Panel11.Controls.Add(Me.optHx4_1)
        Me.Panel11.Location = New System.Drawing.Point(209, 87)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(219, 25)
        Me.Panel11.TabIndex = 107
        '
        'optHx4_3
        '
        Me.optHx4_3.AutoSize = True
        Me.optHx4_3.Location = New System.Drawing.Point(133, 3)
        Me.optHx4_3.Name = "optHx4_3"
        Me.optHx4_3.Size = New System.Drawing.Size(81, 21)
        Me.optHx4_3.TabIndex = 85
        Me.optHx4_3.Text = "ไม่เคยตรวจ"
        Me.optHx4_3.UseVisualStyleBackColor = True
        '
        'optHx4_2
        '
        Me.optHx4_2.AutoSize = True
        Me.optHx4_2.Checked = True
        Me.optHx4_2.Location = New System.Drawing.Point(59, 3)
        Me.optHx4_2.Name = "optHx4_2"
        Me.optHx4_2.Size = New System.Drawing.Size(45, 21)
        Me.optHx4_2.TabIndex = 84
        Me.optHx4_2.TabStop = True
        Me.optHx4_2.Text = "ไม่มี"
        Me.optHx4_2.UseVisualStyleBackColor = True
        '
        'optHx4_1
        '
        Me.optHx4_1.AutoSize = True
        Me.optHx4_1.Location = New System.Drawing.Point(2, 3)
        Me.optHx4_1.Name = "optHx4_1"
        Me.optHx4_1.Size = New System.Drawing.Size(33, 21)
        Me.optHx4_1.TabIndex = 83
        Me.optHx4_1.Text = "มี"
        Me.optHx4_1.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(591, 210)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(214, 21)
        Me.RadioButton3.TabIndex = 81
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "เคยรักษา ขณะนี้ไม่รักษา/หายาทานเอง" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(426, 210)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(158, 21)
        Me.RadioButton2.TabIndex = 80
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "รับการรักษา แต่ไม่สม่ำเสมอ"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(216, 210)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(204, 21)
        Me.RadioButton1.TabIndex = 79
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "รับการรักษาปฎิบัติตามที่แพทยฺ์แนะนำ"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(4, 210)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(204, 17)
        Me.Label18.TabIndex = 78
        Me.Label18.Text = "กรณีเจ็บป่วยข้างต้นท่านปฏิบัติตนอย่างไร"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(469, 161)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(168, 17)
        Me.Label11.TabIndex = 72
        Me.Label11.Text = "15. ตาพร่ามัวต้องเปลี่ยนแว่นบ่อย"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(469, 137)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(184, 17)
        Me.Label12.TabIndex = 71
        Me.Label12.Text = "14. คันตามผิวหนังและอวัยวะสืบพันธ์"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.optHx1_3)
        Me.Panel1.Controls.Add(Me.optHx1_2)
        Me.Panel1.Controls.Add(Me.optHx1_1)
        Me.Panel1.Location = New System.Drawing.Point(209, 15)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(219, 25)
        Me.Panel1.TabIndex = 104
        '
        'optHx1_3
        '
        Me.optHx1_3.AutoSize = True
        Me.optHx1_3.Location = New System.Drawing.Point(133, 3)
        Me.optHx1_3.Name = "optHx1_3"
        Me.optHx1_3.Size = New System.Drawing.Size(81, 21)
        Me.optHx1_3.TabIndex = 85
        Me.optHx1_3.Text = "ไม่เคยตรวจ"
        Me.optHx1_3.UseVisualStyleBackColor = True
        '
        'optHx1_2
        '
        Me.optHx1_2.AutoSize = True
        Me.optHx1_2.Checked = True
        Me.optHx1_2.Location = New System.Drawing.Point(59, 3)
        Me.optHx1_2.Name = "optHx1_2"
        Me.optHx1_2.Size = New System.Drawing.Size(45, 21)
        Me.optHx1_2.TabIndex = 84
        Me.optHx1_2.TabStop = True
        Me.optHx1_2.Text = "ไม่มี"
        Me.optHx1_2.UseVisualStyleBackColor = True
        '
        'optHx1_1
        '
        Me.optHx1_1.AutoSize = True
        Me.optHx1_1.Location = New System.Drawing.Point(2, 3)
        Me.optHx1_1.Name = "optHx1_1"
        Me.optHx1_1.Size = New System.Drawing.Size(33, 21)
        Me.optHx1_1.TabIndex = 83
        Me.optHx1_1.Text = "มี"
        Me.optHx1_1.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(469, 114)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(197, 17)
        Me.Label13.TabIndex = 58
        Me.Label13.Text = "13. เป้นแผลที่ริมฝีปากบ่อยและหายยาก"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(469, 91)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(128, 17)
        Me.Label14.TabIndex = 57
        Me.Label14.Text = "12. น้ำหนักลดอ่อนเพลีย"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(469, 67)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(98, 17)
        Me.Label15.TabIndex = 56
        Me.Label15.Text = "11. กินจุแต่ผอมลง"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(469, 44)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(165, 17)
        Me.Label16.TabIndex = 55
        Me.Label16.Text = "10. ปัสสาวะกลางคืน 3 ครั้งขึ้นไป"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(475, 20)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(108, 17)
        Me.Label17.TabIndex = 54
        Me.Label17.Text = "9. ดื่มน้ำบ่อยและมาก"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(26, 184)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(157, 17)
        Me.Label8.TabIndex = 41
        Me.Label8.Text = "8. คลอดบุตรน้ำหนักเกิน 4 กก."
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(26, 161)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(153, 17)
        Me.Label9.TabIndex = 40
        Me.Label9.Text = "7. แผลที่เท้า/ตัดขา(เบาหวาน)"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(26, 137)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(101, 17)
        Me.Label10.TabIndex = 39
        Me.Label10.Text = "6. โรคไขมันในเลือด"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(26, 114)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 17)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "5. โรคหัวใจ"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(26, 91)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 17)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "4. อัมพาต"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(26, 67)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 17)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "3. โรคตับ"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(26, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(118, 17)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "2. โรคความดันโลหิตสูง"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(26, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 17)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "1. โรคเบาหวาน"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label26)
        Me.GroupBox3.Controls.Add(Me.txtALCOHOL)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.txtSMOKE)
        Me.GroupBox3.Controls.Add(Me.Panel21)
        Me.GroupBox3.Controls.Add(Me.Panel6)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.Panel5)
        Me.GroupBox3.Controls.Add(Me.Panel4)
        Me.GroupBox3.Controls.Add(Me.Panel3)
        Me.GroupBox3.Controls.Add(Me.Panel2)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(12, 415)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(816, 233)
        Me.GroupBox3.TabIndex = 23
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "พฤติกรรมสุขภาพ"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(573, 46)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(108, 17)
        Me.Label26.TabIndex = 121
        Me.Label26.Text = "ระยะเวลาที่เลิกมาแล้ว"
        '
        'txtALCOHOL
        '
        Me.txtALCOHOL.Location = New System.Drawing.Point(690, 42)
        Me.txtALCOHOL.Name = "txtALCOHOL"
        Me.txtALCOHOL.Size = New System.Drawing.Size(100, 25)
        Me.txtALCOHOL.TabIndex = 120
        Me.txtALCOHOL.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(573, 22)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(108, 17)
        Me.Label25.TabIndex = 119
        Me.Label25.Text = "ระยะเวลาที่เลิกมาแล้ว"
        '
        'txtSMOKE
        '
        Me.txtSMOKE.Location = New System.Drawing.Point(690, 17)
        Me.txtSMOKE.Name = "txtSMOKE"
        Me.txtSMOKE.Size = New System.Drawing.Size(100, 25)
        Me.txtSMOKE.TabIndex = 109
        Me.txtSMOKE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel21
        '
        Me.Panel21.Controls.Add(Me.optSmoke3)
        Me.Panel21.Controls.Add(Me.optSmoke1)
        Me.Panel21.Controls.Add(Me.optSmoke2)
        Me.Panel21.Controls.Add(Me.optSmoke4)
        Me.Panel21.Location = New System.Drawing.Point(143, 15)
        Me.Panel21.Name = "Panel21"
        Me.Panel21.Size = New System.Drawing.Size(424, 25)
        Me.Panel21.TabIndex = 106
        '
        'optSmoke3
        '
        Me.optSmoke3.AutoSize = True
        Me.optSmoke3.Location = New System.Drawing.Point(169, 4)
        Me.optSmoke3.Name = "optSmoke3"
        Me.optSmoke3.Size = New System.Drawing.Size(70, 21)
        Me.optSmoke3.TabIndex = 90
        Me.optSmoke3.TabStop = True
        Me.optSmoke3.Text = "สูบประจำ"
        Me.optSmoke3.UseVisualStyleBackColor = True
        '
        'optSmoke1
        '
        Me.optSmoke1.AutoSize = True
        Me.optSmoke1.Location = New System.Drawing.Point(3, 4)
        Me.optSmoke1.Name = "optSmoke1"
        Me.optSmoke1.Size = New System.Drawing.Size(52, 21)
        Me.optSmoke1.TabIndex = 87
        Me.optSmoke1.TabStop = True
        Me.optSmoke1.Text = "ไม่สูบ"
        Me.optSmoke1.UseVisualStyleBackColor = True
        '
        'optSmoke2
        '
        Me.optSmoke2.AutoSize = True
        Me.optSmoke2.Location = New System.Drawing.Point(75, 4)
        Me.optSmoke2.Name = "optSmoke2"
        Me.optSmoke2.Size = New System.Drawing.Size(90, 21)
        Me.optSmoke2.TabIndex = 88
        Me.optSmoke2.TabStop = True
        Me.optSmoke2.Text = "สูบนานๆ ครั้ง"
        Me.optSmoke2.UseVisualStyleBackColor = True
        '
        'optSmoke4
        '
        Me.optSmoke4.AutoSize = True
        Me.optSmoke4.Location = New System.Drawing.Point(266, 4)
        Me.optSmoke4.Name = "optSmoke4"
        Me.optSmoke4.Size = New System.Drawing.Size(110, 21)
        Me.optSmoke4.TabIndex = 89
        Me.optSmoke4.TabStop = True
        Me.optSmoke4.Text = "เคยสูบ แต่เลิกแล้ว" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.optSmoke4.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.optCondom5)
        Me.Panel6.Controls.Add(Me.optCondom4)
        Me.Panel6.Controls.Add(Me.optCondom3)
        Me.Panel6.Controls.Add(Me.optCondom2)
        Me.Panel6.Controls.Add(Me.optCondom1)
        Me.Panel6.Location = New System.Drawing.Point(18, 204)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(787, 25)
        Me.Panel6.TabIndex = 105
        '
        'optCondom5
        '
        Me.optCondom5.AutoSize = True
        Me.optCondom5.Location = New System.Drawing.Point(515, 5)
        Me.optCondom5.Name = "optCondom5"
        Me.optCondom5.Size = New System.Drawing.Size(59, 21)
        Me.optCondom5.TabIndex = 87
        Me.optCondom5.TabStop = True
        Me.optCondom5.Text = "ไม่ตอบ"
        Me.optCondom5.UseVisualStyleBackColor = True
        '
        'optCondom4
        '
        Me.optCondom4.AutoSize = True
        Me.optCondom4.Location = New System.Drawing.Point(431, 5)
        Me.optCondom4.Name = "optCondom4"
        Me.optCondom4.Size = New System.Drawing.Size(72, 21)
        Me.optCondom4.TabIndex = 86
        Me.optCondom4.TabStop = True
        Me.optCondom4.Text = "ใช้ทุกครั้ง"
        Me.optCondom4.UseVisualStyleBackColor = True
        '
        'optCondom3
        '
        Me.optCondom3.AutoSize = True
        Me.optCondom3.Location = New System.Drawing.Point(311, 5)
        Me.optCondom3.Name = "optCondom3"
        Me.optCondom3.Size = New System.Drawing.Size(103, 21)
        Me.optCondom3.TabIndex = 85
        Me.optCondom3.TabStop = True
        Me.optCondom3.Text = "ใช้เมือถูกร้องขอ"
        Me.optCondom3.UseVisualStyleBackColor = True
        '
        'optCondom2
        '
        Me.optCondom2.AutoSize = True
        Me.optCondom2.Location = New System.Drawing.Point(235, 5)
        Me.optCondom2.Name = "optCondom2"
        Me.optCondom2.Size = New System.Drawing.Size(51, 21)
        Me.optCondom2.TabIndex = 84
        Me.optCondom2.TabStop = True
        Me.optCondom2.Text = "ไม่ใช้"
        Me.optCondom2.UseVisualStyleBackColor = True
        '
        'optCondom1
        '
        Me.optCondom1.AutoSize = True
        Me.optCondom1.Location = New System.Drawing.Point(3, 5)
        Me.optCondom1.Name = "optCondom1"
        Me.optCondom1.Size = New System.Drawing.Size(206, 21)
        Me.optCondom1.TabIndex = 83
        Me.optCondom1.TabStop = True
        Me.optCondom1.Text = "ไม่เคยมีเพศสัมพันธุ์กับผู้ที่ไม่ใช่คู่ครอง"
        Me.optCondom1.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(18, 187)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(266, 17)
        Me.Label24.TabIndex = 108
        Me.Label24.Text = "การใช้ถุงยาอนามัยเมื่อมีเพศสัมพันธุ์กับผู้ที่ไม่ใช่คู่ครอง"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.optCar4)
        Me.Panel5.Controls.Add(Me.optCar3)
        Me.Panel5.Controls.Add(Me.optCar2)
        Me.Panel5.Controls.Add(Me.optCar1)
        Me.Panel5.Location = New System.Drawing.Point(18, 135)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(787, 49)
        Me.Panel5.TabIndex = 107
        '
        'optCar4
        '
        Me.optCar4.AutoSize = True
        Me.optCar4.Location = New System.Drawing.Point(345, 28)
        Me.optCar4.Name = "optCar4"
        Me.optCar4.Size = New System.Drawing.Size(292, 21)
        Me.optCar4.TabIndex = 105
        Me.optCar4.TabStop = True
        Me.optCar4.Text = "ขับขี่/โดยสาร ไม่สวมหมวกกันน๊อคและคาดเข็มขัดนิรภัย"
        Me.optCar4.UseVisualStyleBackColor = True
        '
        'optCar3
        '
        Me.optCar3.AutoSize = True
        Me.optCar3.Location = New System.Drawing.Point(3, 28)
        Me.optCar3.Name = "optCar3"
        Me.optCar3.Size = New System.Drawing.Size(316, 21)
        Me.optCar3.TabIndex = 104
        Me.optCar3.TabStop = True
        Me.optCar3.Text = "ขับขี่/โดยสาร สวมหมวกกันน๊อคและคาดเข็มขัดนิรภัยบางครั้ง"
        Me.optCar3.UseVisualStyleBackColor = True
        '
        'optCar2
        '
        Me.optCar2.AutoSize = True
        Me.optCar2.Location = New System.Drawing.Point(345, 4)
        Me.optCar2.Name = "optCar2"
        Me.optCar2.Size = New System.Drawing.Size(313, 21)
        Me.optCar2.TabIndex = 103
        Me.optCar2.TabStop = True
        Me.optCar2.Text = "ขับขี่/โดยสาร สวมหมวกกันน๊อคและคาดเข็มขัดนิรภัยทุกครั้ง"
        Me.optCar2.UseVisualStyleBackColor = True
        '
        'optCar1
        '
        Me.optCar1.AutoSize = True
        Me.optCar1.Location = New System.Drawing.Point(3, 4)
        Me.optCar1.Name = "optCar1"
        Me.optCar1.Size = New System.Drawing.Size(116, 21)
        Me.optCar1.TabIndex = 102
        Me.optCar1.TabStop = True
        Me.optCar1.Text = "ไม่ขับขี่/ไม่โดยสาร"
        Me.optCar1.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.optTast1)
        Me.Panel4.Controls.Add(Me.optTast2)
        Me.Panel4.Controls.Add(Me.optTast3)
        Me.Panel4.Controls.Add(Me.optTast4)
        Me.Panel4.Location = New System.Drawing.Point(143, 90)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(424, 25)
        Me.Panel4.TabIndex = 106
        '
        'optTast1
        '
        Me.optTast1.AutoSize = True
        Me.optTast1.Location = New System.Drawing.Point(3, 3)
        Me.optTast1.Name = "optTast1"
        Me.optTast1.Size = New System.Drawing.Size(54, 21)
        Me.optTast1.TabIndex = 97
        Me.optTast1.TabStop = True
        Me.optTast1.Text = "หวาน"
        Me.optTast1.UseVisualStyleBackColor = True
        '
        'optTast2
        '
        Me.optTast2.AutoSize = True
        Me.optTast2.Location = New System.Drawing.Point(75, 3)
        Me.optTast2.Name = "optTast2"
        Me.optTast2.Size = New System.Drawing.Size(43, 21)
        Me.optTast2.TabIndex = 98
        Me.optTast2.TabStop = True
        Me.optTast2.Text = "เค็ม"
        Me.optTast2.UseVisualStyleBackColor = True
        '
        'optTast3
        '
        Me.optTast3.AutoSize = True
        Me.optTast3.Location = New System.Drawing.Point(168, 3)
        Me.optTast3.Name = "optTast3"
        Me.optTast3.Size = New System.Drawing.Size(41, 21)
        Me.optTast3.TabIndex = 99
        Me.optTast3.TabStop = True
        Me.optTast3.Text = "มัน"
        Me.optTast3.UseVisualStyleBackColor = True
        '
        'optTast4
        '
        Me.optTast4.AutoSize = True
        Me.optTast4.Location = New System.Drawing.Point(243, 3)
        Me.optTast4.Name = "optTast4"
        Me.optTast4.Size = New System.Drawing.Size(47, 21)
        Me.optTast4.TabIndex = 100
        Me.optTast4.TabStop = True
        Me.optTast4.Text = "อื่นๆ"
        Me.optTast4.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.optExercise1)
        Me.Panel3.Controls.Add(Me.optExercise2)
        Me.Panel3.Controls.Add(Me.optExercise3)
        Me.Panel3.Controls.Add(Me.optExercise4)
        Me.Panel3.Location = New System.Drawing.Point(143, 65)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(618, 25)
        Me.Panel3.TabIndex = 106
        '
        'optExercise1
        '
        Me.optExercise1.AutoSize = True
        Me.optExercise1.Location = New System.Drawing.Point(3, 3)
        Me.optExercise1.Name = "optExercise1"
        Me.optExercise1.Size = New System.Drawing.Size(104, 21)
        Me.optExercise1.TabIndex = 92
        Me.optExercise1.TabStop = True
        Me.optExercise1.Text = "ไม่ออกกำลังกาย"
        Me.optExercise1.UseVisualStyleBackColor = True
        '
        'optExercise2
        '
        Me.optExercise2.AutoSize = True
        Me.optExercise2.Location = New System.Drawing.Point(114, 3)
        Me.optExercise2.Name = "optExercise2"
        Me.optExercise2.Size = New System.Drawing.Size(140, 21)
        Me.optExercise2.TabIndex = 93
        Me.optExercise2.TabStop = True
        Me.optExercise2.Text = "น้อยกว่า 3 ครั้ง/สัปดาห์"
        Me.optExercise2.UseVisualStyleBackColor = True
        '
        'optExercise3
        '
        Me.optExercise3.AutoSize = True
        Me.optExercise3.Location = New System.Drawing.Point(265, 3)
        Me.optExercise3.Name = "optExercise3"
        Me.optExercise3.Size = New System.Drawing.Size(143, 21)
        Me.optExercise3.TabIndex = 94
        Me.optExercise3.TabStop = True
        Me.optExercise3.Text = "3 ครั้ง/สัปดาห์ สม่ำเสมอ"
        Me.optExercise3.UseVisualStyleBackColor = True
        '
        'optExercise4
        '
        Me.optExercise4.AutoSize = True
        Me.optExercise4.Location = New System.Drawing.Point(428, 3)
        Me.optExercise4.Name = "optExercise4"
        Me.optExercise4.Size = New System.Drawing.Size(186, 21)
        Me.optExercise4.TabIndex = 95
        Me.optExercise4.TabStop = True
        Me.optExercise4.Text = "มากกว่า 3 ครั้ง/สัปดาห์ สม่ำเสมอ"
        Me.optExercise4.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.optAlcohol1)
        Me.Panel2.Controls.Add(Me.optAlcohol2)
        Me.Panel2.Controls.Add(Me.optAlcohol4)
        Me.Panel2.Controls.Add(Me.optAlcohol3)
        Me.Panel2.Location = New System.Drawing.Point(143, 40)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(424, 25)
        Me.Panel2.TabIndex = 105
        '
        'optAlcohol1
        '
        Me.optAlcohol1.AutoSize = True
        Me.optAlcohol1.Location = New System.Drawing.Point(3, 4)
        Me.optAlcohol1.Name = "optAlcohol1"
        Me.optAlcohol1.Size = New System.Drawing.Size(52, 21)
        Me.optAlcohol1.TabIndex = 87
        Me.optAlcohol1.TabStop = True
        Me.optAlcohol1.Text = "ไม่ดื่ม"
        Me.optAlcohol1.UseVisualStyleBackColor = True
        '
        'optAlcohol2
        '
        Me.optAlcohol2.AutoSize = True
        Me.optAlcohol2.Location = New System.Drawing.Point(75, 4)
        Me.optAlcohol2.Name = "optAlcohol2"
        Me.optAlcohol2.Size = New System.Drawing.Size(76, 21)
        Me.optAlcohol2.TabIndex = 88
        Me.optAlcohol2.TabStop = True
        Me.optAlcohol2.Text = "ดื่มบางครั้ง"
        Me.optAlcohol2.UseVisualStyleBackColor = True
        '
        'optAlcohol4
        '
        Me.optAlcohol4.AutoSize = True
        Me.optAlcohol4.Location = New System.Drawing.Point(265, 4)
        Me.optAlcohol4.Name = "optAlcohol4"
        Me.optAlcohol4.Size = New System.Drawing.Size(110, 21)
        Me.optAlcohol4.TabIndex = 89
        Me.optAlcohol4.TabStop = True
        Me.optAlcohol4.Text = "เคยดื่ม แต่เลิกแล้ว" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.optAlcohol4.UseVisualStyleBackColor = True
        '
        'optAlcohol3
        '
        Me.optAlcohol3.AutoSize = True
        Me.optAlcohol3.Location = New System.Drawing.Point(168, 4)
        Me.optAlcohol3.Name = "optAlcohol3"
        Me.optAlcohol3.Size = New System.Drawing.Size(88, 21)
        Me.optAlcohol3.TabIndex = 90
        Me.optAlcohol3.TabStop = True
        Me.optAlcohol3.Text = "ดื่มเป็นประจำ"
        Me.optAlcohol3.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(18, 118)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(204, 17)
        Me.Label23.TabIndex = 101
        Me.Label23.Text = "ขับขี่หรือโดยสารรถจักรยานยนตฺ/รถยนต์"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(15, 93)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(76, 17)
        Me.Label22.TabIndex = 96
        Me.Label22.Text = "ชอบอาหารรส"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(15, 68)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(74, 17)
        Me.Label21.TabIndex = 91
        Me.Label21.Text = "ออกกำลังกาย"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(15, 45)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(104, 17)
        Me.Label20.TabIndex = 86
        Me.Label20.Text = "เครื่องดื่มแอลกอฮอร์"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(15, 21)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(43, 17)
        Me.Label19.TabIndex = 82
        Me.Label19.Text = "สูบบุหรี่"
        '
        'cmdSave
        '
        Me.cmdSave.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(731, 654)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(99, 40)
        Me.cmdSave.TabIndex = 664
        Me.cmdSave.Text = "บันทึก"
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblUpdate
        '
        Me.lblUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblUpdate.AutoSize = True
        Me.lblUpdate.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblUpdate.ForeColor = System.Drawing.Color.Blue
        Me.lblUpdate.Location = New System.Drawing.Point(16, 651)
        Me.lblUpdate.Name = "lblUpdate"
        Me.lblUpdate.Size = New System.Drawing.Size(65, 17)
        Me.lblUpdate.TabIndex = 641
        Me.lblUpdate.Text = "lblUpdate"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtPI)
        Me.GroupBox4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(528, 12)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(300, 156)
        Me.GroupBox4.TabIndex = 665
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "ประวัติการเจ็บป่วยในอดีต อืนๆ"
        '
        'txtPI
        '
        Me.txtPI.Location = New System.Drawing.Point(17, 23)
        Me.txtPI.Multiline = True
        Me.txtPI.Name = "txtPI"
        Me.txtPI.Size = New System.Drawing.Size(272, 124)
        Me.txtPI.TabIndex = 0
        '
        'frmPersonHealth
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(842, 699)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.lblUpdate)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPersonHealth"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "บันทึกข้อมูลสุขภาพ"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel20.ResumeLayout(False)
        Me.Panel20.PerformLayout()
        Me.Panel18.ResumeLayout(False)
        Me.Panel18.PerformLayout()
        Me.Panel19.ResumeLayout(False)
        Me.Panel19.PerformLayout()
        Me.Panel16.ResumeLayout(False)
        Me.Panel16.PerformLayout()
        Me.Panel17.ResumeLayout(False)
        Me.Panel17.PerformLayout()
        Me.Panel14.ResumeLayout(False)
        Me.Panel14.PerformLayout()
        Me.Panel15.ResumeLayout(False)
        Me.Panel15.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Panel21.ResumeLayout(False)
        Me.Panel21.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
