<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNutriDIAM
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNutriDIAM))
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optB10 = New System.Windows.Forms.RadioButton()
        Me.optB9 = New System.Windows.Forms.RadioButton()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.optB8 = New System.Windows.Forms.RadioButton()
        Me.optB7 = New System.Windows.Forms.RadioButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.optB6 = New System.Windows.Forms.RadioButton()
        Me.optB5 = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.optB4 = New System.Windows.Forms.RadioButton()
        Me.optB3 = New System.Windows.Forms.RadioButton()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.optB2 = New System.Windows.Forms.RadioButton()
        Me.optB1 = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdDrugAdd = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.opt3 = New System.Windows.Forms.RadioButton()
        Me.opt1 = New System.Windows.Forms.RadioButton()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.opt5_3 = New System.Windows.Forms.RadioButton()
        Me.opt5_1 = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.opt4_3 = New System.Windows.Forms.RadioButton()
        Me.opt4_1 = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.opt3_3 = New System.Windows.Forms.RadioButton()
        Me.opt3_1 = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.opt2_3 = New System.Windows.Forms.RadioButton()
        Me.opt2_1 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.opt1_3 = New System.Windows.Forms.RadioButton()
        Me.opt1_1 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdSAVE = New System.Windows.Forms.Button()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Crimson
        Me.Label8.Location = New System.Drawing.Point(10, 267)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(537, 17)
        Me.Label8.TabIndex = 833
        Me.Label8.Text = "***ผลการบันทึกการประเมิน DAIM จะไปอยู่ที่แฟ้ม SPECIALPP  การดู การแก้ไข สามารถทำ" & _
            "ได้ในแฟ้มดังกล่าว"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(12, 307)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(869, 180)
        Me.ListView1.TabIndex = 835
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.cmdDrugAdd)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Panel6)
        Me.GroupBox1.Controls.Add(Me.Panel5)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Panel4)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(868, 293)
        Me.GroupBox1.TabIndex = 832
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "การประมินแบบ  DAIM"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optB10)
        Me.GroupBox2.Controls.Add(Me.optB9)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.optB8)
        Me.GroupBox2.Controls.Add(Me.optB7)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.optB6)
        Me.GroupBox2.Controls.Add(Me.optB5)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.optB4)
        Me.GroupBox2.Controls.Add(Me.optB3)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.optB2)
        Me.GroupBox2.Controls.Add(Me.optB1)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Location = New System.Drawing.Point(459, 22)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(395, 228)
        Me.GroupBox2.TabIndex = 754
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "การตรวจประเมินระบบประสาทและพัฒนาการ"
        '
        'optB10
        '
        Me.optB10.AutoSize = True
        Me.optB10.Location = New System.Drawing.Point(314, 183)
        Me.optB10.Name = "optB10"
        Me.optB10.Size = New System.Drawing.Size(60, 21)
        Me.optB10.TabIndex = 769
        Me.optB10.Text = "ไม่ผ่าน"
        Me.optB10.UseVisualStyleBackColor = True
        '
        'optB9
        '
        Me.optB9.AutoSize = True
        Me.optB9.Location = New System.Drawing.Point(263, 183)
        Me.optB9.Name = "optB9"
        Me.optB9.Size = New System.Drawing.Size(48, 21)
        Me.optB9.TabIndex = 768
        Me.optB9.Text = "ผ่าน"
        Me.optB9.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(15, 185)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(233, 34)
        Me.Label12.TabIndex = 767
        Me.Label12.Text = "อายุ 55-60 เดือน โดยเครื่องมือ DAIM ข้อที่ 7" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(เดินต่อส้นเท" & _
            "้า) "
        '
        'optB8
        '
        Me.optB8.AutoSize = True
        Me.optB8.Location = New System.Drawing.Point(314, 143)
        Me.optB8.Name = "optB8"
        Me.optB8.Size = New System.Drawing.Size(60, 21)
        Me.optB8.TabIndex = 766
        Me.optB8.Text = "ไม่ผ่าน"
        Me.optB8.UseVisualStyleBackColor = True
        '
        'optB7
        '
        Me.optB7.AutoSize = True
        Me.optB7.Location = New System.Drawing.Point(263, 143)
        Me.optB7.Name = "optB7"
        Me.optB7.Size = New System.Drawing.Size(48, 21)
        Me.optB7.TabIndex = 765
        Me.optB7.Text = "ผ่าน"
        Me.optB7.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(15, 145)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(237, 34)
        Me.Label11.TabIndex = 764
        Me.Label11.Text = "อายุ 10-12 เดือน โดยเครื่องมือ DAIM ข้อที่ 6 " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(ตรวจการกาง" & _
            "แขน) "
        '
        'optB6
        '
        Me.optB6.AutoSize = True
        Me.optB6.Location = New System.Drawing.Point(314, 105)
        Me.optB6.Name = "optB6"
        Me.optB6.Size = New System.Drawing.Size(60, 21)
        Me.optB6.TabIndex = 763
        Me.optB6.Text = "ไม่ผ่าน"
        Me.optB6.UseVisualStyleBackColor = True
        '
        'optB5
        '
        Me.optB5.AutoSize = True
        Me.optB5.Location = New System.Drawing.Point(263, 105)
        Me.optB5.Name = "optB5"
        Me.optB5.Size = New System.Drawing.Size(48, 21)
        Me.optB5.TabIndex = 762
        Me.optB5.Text = "ผ่าน"
        Me.optB5.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(15, 107)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(223, 34)
        Me.Label10.TabIndex = 761
        Me.Label10.Text = "อายุ 3-4 เดือน โดยเครื่องมือ DAIM ข้อที่ 5 " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(ตรวจการกำมือ) "
        '
        'optB4
        '
        Me.optB4.AutoSize = True
        Me.optB4.Location = New System.Drawing.Point(314, 65)
        Me.optB4.Name = "optB4"
        Me.optB4.Size = New System.Drawing.Size(60, 21)
        Me.optB4.TabIndex = 760
        Me.optB4.Text = "ไม่ผ่าน"
        Me.optB4.UseVisualStyleBackColor = True
        '
        'optB3
        '
        Me.optB3.AutoSize = True
        Me.optB3.Location = New System.Drawing.Point(263, 65)
        Me.optB3.Name = "optB3"
        Me.optB3.Size = New System.Drawing.Size(48, 21)
        Me.optB3.TabIndex = 759
        Me.optB3.Text = "ผ่าน"
        Me.optB3.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(15, 67)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(211, 34)
        Me.Label9.TabIndex = 758
        Me.Label9.Text = "อายุ 1 เดือน โดยเครื่องมือ DAIM ข้อที่ 4 " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(ตรวจการเหยียดแขนและขา) "
        '
        'optB2
        '
        Me.optB2.AutoSize = True
        Me.optB2.Location = New System.Drawing.Point(314, 29)
        Me.optB2.Name = "optB2"
        Me.optB2.Size = New System.Drawing.Size(60, 21)
        Me.optB2.TabIndex = 757
        Me.optB2.Text = "ไม่ผ่าน"
        Me.optB2.UseVisualStyleBackColor = True
        '
        'optB1
        '
        Me.optB1.AutoSize = True
        Me.optB1.Location = New System.Drawing.Point(263, 29)
        Me.optB1.Name = "optB1"
        Me.optB1.Size = New System.Drawing.Size(48, 21)
        Me.optB1.TabIndex = 756
        Me.optB1.Text = "ผ่าน"
        Me.optB1.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(15, 31)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(313, 34)
        Me.Label7.TabIndex = 755
        Me.Label7.Text = "อายุแรกเกิด โดยเครื่องมือ DAIM ข้อที่ 1-3" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(ตรวจปฏิกิริยา ตรวจความตึงตัว" & _
            "ของกล้ามเนื้อ และตรวจข้อเท้า) "
        '
        'cmdDrugAdd
        '
        Me.cmdDrugAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDrugAdd.Image = My.Resources.Resources.a_add
        Me.cmdDrugAdd.Location = New System.Drawing.Point(814, 256)
        Me.cmdDrugAdd.Name = "cmdDrugAdd"
        Me.cmdDrugAdd.Size = New System.Drawing.Size(40, 31)
        Me.cmdDrugAdd.TabIndex = 753
        Me.cmdDrugAdd.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Location = New System.Drawing.Point(129, 38)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(44, 15)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "ทุกด้าน"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.opt3)
        Me.Panel6.Controls.Add(Me.opt1)
        Me.Panel6.Location = New System.Drawing.Point(181, 22)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(272, 37)
        Me.Panel6.TabIndex = 3
        '
        'opt3
        '
        Me.opt3.AutoSize = True
        Me.opt3.ForeColor = System.Drawing.Color.Blue
        Me.opt3.Location = New System.Drawing.Point(72, 14)
        Me.opt3.Name = "opt3"
        Me.opt3.Size = New System.Drawing.Size(184, 21)
        Me.opt3.TabIndex = 2
        Me.opt3.Text = "ผลล่าช้า ส่งเพื่อประเมิน/รักษาต่อ"
        Me.opt3.UseVisualStyleBackColor = True
        '
        'opt1
        '
        Me.opt1.AutoSize = True
        Me.opt1.ForeColor = System.Drawing.Color.Blue
        Me.opt1.Location = New System.Drawing.Point(16, 14)
        Me.opt1.Name = "opt1"
        Me.opt1.Size = New System.Drawing.Size(47, 21)
        Me.opt1.TabIndex = 0
        Me.opt1.Text = "ปกติ"
        Me.opt1.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.opt5_3)
        Me.Panel5.Controls.Add(Me.opt5_1)
        Me.Panel5.Location = New System.Drawing.Point(181, 213)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(272, 37)
        Me.Panel5.TabIndex = 10
        '
        'opt5_3
        '
        Me.opt5_3.AutoSize = True
        Me.opt5_3.Location = New System.Drawing.Point(72, 14)
        Me.opt5_3.Name = "opt5_3"
        Me.opt5_3.Size = New System.Drawing.Size(184, 21)
        Me.opt5_3.TabIndex = 2
        Me.opt5_3.Text = "ผลล่าช้า ส่งเพื่อประเมิน/รักษาต่อ"
        Me.opt5_3.UseVisualStyleBackColor = True
        '
        'opt5_1
        '
        Me.opt5_1.AutoSize = True
        Me.opt5_1.Location = New System.Drawing.Point(16, 14)
        Me.opt5_1.Name = "opt5_1"
        Me.opt5_1.Size = New System.Drawing.Size(47, 21)
        Me.opt5_1.TabIndex = 0
        Me.opt5_1.Text = "ปกติ"
        Me.opt5_1.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 231)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(165, 17)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "ด้านการช่วยเหลือตัวเองและสังคม"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.opt4_3)
        Me.Panel4.Controls.Add(Me.opt4_1)
        Me.Panel4.Location = New System.Drawing.Point(181, 175)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(272, 37)
        Me.Panel4.TabIndex = 8
        '
        'opt4_3
        '
        Me.opt4_3.AutoSize = True
        Me.opt4_3.Location = New System.Drawing.Point(72, 14)
        Me.opt4_3.Name = "opt4_3"
        Me.opt4_3.Size = New System.Drawing.Size(184, 21)
        Me.opt4_3.TabIndex = 2
        Me.opt4_3.Text = "ผลล่าช้า ส่งเพื่อประเมิน/รักษาต่อ"
        Me.opt4_3.UseVisualStyleBackColor = True
        '
        'opt4_1
        '
        Me.opt4_1.AutoSize = True
        Me.opt4_1.Location = New System.Drawing.Point(16, 14)
        Me.opt4_1.Name = "opt4_1"
        Me.opt4_1.Size = New System.Drawing.Size(47, 21)
        Me.opt4_1.TabIndex = 0
        Me.opt4_1.Text = "ปกติ"
        Me.opt4_1.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(86, 191)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 17)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "ด้านการใช้ภาษา"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.opt3_3)
        Me.Panel3.Controls.Add(Me.opt3_1)
        Me.Panel3.Location = New System.Drawing.Point(181, 137)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(272, 37)
        Me.Panel3.TabIndex = 6
        '
        'opt3_3
        '
        Me.opt3_3.AutoSize = True
        Me.opt3_3.Location = New System.Drawing.Point(72, 14)
        Me.opt3_3.Name = "opt3_3"
        Me.opt3_3.Size = New System.Drawing.Size(184, 21)
        Me.opt3_3.TabIndex = 2
        Me.opt3_3.Text = "ผลล่าช้า ส่งเพื่อประเมิน/รักษาต่อ"
        Me.opt3_3.UseVisualStyleBackColor = True
        '
        'opt3_1
        '
        Me.opt3_1.AutoSize = True
        Me.opt3_1.Location = New System.Drawing.Point(16, 14)
        Me.opt3_1.Name = "opt3_1"
        Me.opt3_1.Size = New System.Drawing.Size(47, 21)
        Me.opt3_1.TabIndex = 0
        Me.opt3_1.Text = "ปกติ"
        Me.opt3_1.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(68, 153)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(105, 17)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "ด้านการเข้าใจภาษา"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.opt2_3)
        Me.Panel2.Controls.Add(Me.opt2_1)
        Me.Panel2.Location = New System.Drawing.Point(181, 99)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(272, 37)
        Me.Panel2.TabIndex = 4
        '
        'opt2_3
        '
        Me.opt2_3.AutoSize = True
        Me.opt2_3.Location = New System.Drawing.Point(72, 14)
        Me.opt2_3.Name = "opt2_3"
        Me.opt2_3.Size = New System.Drawing.Size(184, 21)
        Me.opt2_3.TabIndex = 2
        Me.opt2_3.Text = "ผลล่าช้า ส่งเพื่อประเมิน/รักษาต่อ"
        Me.opt2_3.UseVisualStyleBackColor = True
        '
        'opt2_1
        '
        Me.opt2_1.AutoSize = True
        Me.opt2_1.Location = New System.Drawing.Point(16, 14)
        Me.opt2_1.Name = "opt2_1"
        Me.opt2_1.Size = New System.Drawing.Size(47, 21)
        Me.opt2_1.TabIndex = 0
        Me.opt2_1.Text = "ปกติ"
        Me.opt2_1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(2, 113)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(171, 17)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "ด้านกล้ามเนื้อมัดเล็กและสติปัญญา"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.opt1_3)
        Me.Panel1.Controls.Add(Me.opt1_1)
        Me.Panel1.Location = New System.Drawing.Point(181, 61)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(272, 37)
        Me.Panel1.TabIndex = 1
        '
        'opt1_3
        '
        Me.opt1_3.AutoSize = True
        Me.opt1_3.Location = New System.Drawing.Point(72, 14)
        Me.opt1_3.Name = "opt1_3"
        Me.opt1_3.Size = New System.Drawing.Size(184, 21)
        Me.opt1_3.TabIndex = 2
        Me.opt1_3.Text = "ผลล่าช้า ส่งเพื่อประเมิน/รักษาต่อ"
        Me.opt1_3.UseVisualStyleBackColor = True
        '
        'opt1_1
        '
        Me.opt1_1.AutoSize = True
        Me.opt1_1.Location = New System.Drawing.Point(16, 14)
        Me.opt1_1.Name = "opt1_1"
        Me.opt1_1.Size = New System.Drawing.Size(47, 21)
        Me.opt1_1.TabIndex = 0
        Me.opt1_1.Text = "ปกติ"
        Me.opt1_1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(76, 77)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ด้านการเคลื่อนไหว"
        '
        'cmdSAVE
        '
        Me.cmdSAVE.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSAVE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSAVE.Image = My.Resources.Resources.a_save
        Me.cmdSAVE.Location = New System.Drawing.Point(761, 493)
        Me.cmdSAVE.Name = "cmdSAVE"
        Me.cmdSAVE.Size = New System.Drawing.Size(119, 31)
        Me.cmdSAVE.TabIndex = 834
        Me.cmdSAVE.Text = "บันทึก"
        Me.cmdSAVE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSAVE.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSAVE.UseVisualStyleBackColor = True
        '
        'ListView2
        '
        Me.ListView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView2.FullRowSelect = True
        Me.ListView2.Location = New System.Drawing.Point(11, 530)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(869, 153)
        Me.ListView2.TabIndex = 836
        Me.ListView2.UseCompatibleStateImageBehavior = False
        '
        'Timer1
        '
        '
        'frmNutriDIAM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(893, 695)
        Me.Controls.Add(Me.ListView2)
        Me.Controls.Add(Me.cmdSAVE)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmNutriDIAM"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "การประเมินแบบ  DAIM"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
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
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmdSAVE As System.Windows.Forms.Button
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdDrugAdd As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents opt3 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents opt4_3 As System.Windows.Forms.RadioButton
    Friend WithEvents opt4_1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents opt3_3 As System.Windows.Forms.RadioButton
    Friend WithEvents opt3_1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents opt2_3 As System.Windows.Forms.RadioButton
    Friend WithEvents opt2_1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents opt1_3 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1_1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optB10 As System.Windows.Forms.RadioButton
    Friend WithEvents optB9 As System.Windows.Forms.RadioButton
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents optB8 As System.Windows.Forms.RadioButton
    Friend WithEvents optB7 As System.Windows.Forms.RadioButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents optB6 As System.Windows.Forms.RadioButton
    Friend WithEvents optB5 As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents optB4 As System.Windows.Forms.RadioButton
    Friend WithEvents optB3 As System.Windows.Forms.RadioButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents optB2 As System.Windows.Forms.RadioButton
    Friend WithEvents optB1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents opt5_3 As System.Windows.Forms.RadioButton
    Friend WithEvents opt5_1 As System.Windows.Forms.RadioButton
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
