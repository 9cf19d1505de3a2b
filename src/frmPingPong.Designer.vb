Partial Class frmPingPong
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPingPong))
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.optSex = New System.Windows.Forms.RadioButton()
        Me.optAll = New System.Windows.Forms.RadioButton()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.optTYPEALL = New System.Windows.Forms.RadioButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkType7 = New System.Windows.Forms.CheckBox()
        Me.chkType6 = New System.Windows.Forms.CheckBox()
        Me.chkType5 = New System.Windows.Forms.CheckBox()
        Me.chkType4 = New System.Windows.Forms.CheckBox()
        Me.chkType3 = New System.Windows.Forms.CheckBox()
        Me.chkType2 = New System.Windows.Forms.CheckBox()
        Me.chkType1 = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.optDM = New System.Windows.Forms.RadioButton()
        Me.optNCDall = New System.Windows.Forms.RadioButton()
        Me.optHT = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optDMHT = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.cmdGIS = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdPrintReport2 = New System.Windows.Forms.Button()
        Me.cmdPrintReport1 = New System.Windows.Forms.Button()
        Me.cmdConfig = New System.Windows.Forms.Button()
        Me.cmdProcess = New System.Windows.Forms.Button()
        Me.chkVill = New System.Windows.Forms.CheckBox()
        Me.cboVillage = New System.Windows.Forms.ComboBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(14, 75)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(824, 256)
        Me.ListView1.TabIndex = 750
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'ListView2
        '
        Me.ListView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ListView2.FullRowSelect = True
        Me.ListView2.Location = New System.Drawing.Point(14, 368)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(824, 240)
        Me.ListView2.TabIndex = 751
        Me.ListView2.UseCompatibleStateImageBehavior = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(322, 17)
        Me.Label2.TabIndex = 753
        Me.Label2.Text = "รายงานจำนวนประชากกรแยกตามกลุ่มเสี่ยงและกลุ่มที่เป็นโรคเรื้อรัง"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label3.Location = New System.Drawing.Point(14, 341)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(188, 17)
        Me.Label3.TabIndex = 754
        Me.Label3.Text = "รายชื่อประชากรที่อยู่ในกลุ่มเสี่ยงต่างๆ"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.DateTimePicker2)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.DateTimePicker1)
        Me.Panel2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel2.Location = New System.Drawing.Point(424, 20)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(414, 33)
        Me.Panel2.TabIndex = 818
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(215, 9)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(42, 17)
        Me.Label11.TabIndex = 814
        Me.Label11.Text = "ถึงวันที่"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(263, 3)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(138, 25)
        Me.DateTimePicker2.TabIndex = 815
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(3, 9)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(55, 17)
        Me.Label12.TabIndex = 812
        Me.Label12.Text = "ตั้งแต่วันที่"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(65, 3)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(138, 25)
        Me.DateTimePicker1.TabIndex = 813
        '
        'optSex
        '
        Me.optSex.AutoSize = True
        Me.optSex.Location = New System.Drawing.Point(6, 45)
        Me.optSex.Name = "optSex"
        Me.optSex.Size = New System.Drawing.Size(65, 21)
        Me.optSex.TabIndex = 1
        Me.optSex.Text = "แยกเพศ"
        Me.optSex.UseVisualStyleBackColor = True
        '
        'optAll
        '
        Me.optAll.AutoSize = True
        Me.optAll.Checked = True
        Me.optAll.Location = New System.Drawing.Point(6, 21)
        Me.optAll.Name = "optAll"
        Me.optAll.Size = New System.Drawing.Size(77, 21)
        Me.optAll.TabIndex = 0
        Me.optAll.TabStop = True
        Me.optAll.Text = "ไม่แยกเพศ"
        Me.optAll.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "1-Ball.png")
        Me.ImageList1.Images.SetKeyName(1, "bal2.png")
        Me.ImageList1.Images.SetKeyName(2, "ba3.png")
        Me.ImageList1.Images.SetKeyName(3, "ba4.png")
        Me.ImageList1.Images.SetKeyName(4, "ba5.png")
        Me.ImageList1.Images.SetKeyName(5, "ba6.png")
        Me.ImageList1.Images.SetKeyName(6, "ba7.png")
        '
        'optTYPEALL
        '
        Me.optTYPEALL.AutoSize = True
        Me.optTYPEALL.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.optTYPEALL.Location = New System.Drawing.Point(219, 339)
        Me.optTYPEALL.Name = "optTYPEALL"
        Me.optTYPEALL.Size = New System.Drawing.Size(61, 21)
        Me.optTYPEALL.TabIndex = 876
        Me.optTYPEALL.TabStop = True
        Me.optTYPEALL.Text = "ทั้งหมด"
        Me.optTYPEALL.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'chkType7
        '
        Me.chkType7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkType7.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkType7.Image = My.Resources.Resources.ba7
        Me.chkType7.Location = New System.Drawing.Point(714, 334)
        Me.chkType7.Name = "chkType7"
        Me.chkType7.Size = New System.Drawing.Size(55, 30)
        Me.chkType7.TabIndex = 887
        Me.chkType7.Text = "        "
        Me.ToolTip1.SetToolTip(Me.chkType7, "กลุ่มป่วย มีโรคแทรกซ้อน")
        Me.chkType7.UseVisualStyleBackColor = True
        '
        'chkType6
        '
        Me.chkType6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkType6.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkType6.Image = My.Resources.Resources.ba6
        Me.chkType6.Location = New System.Drawing.Point(641, 334)
        Me.chkType6.Name = "chkType6"
        Me.chkType6.Size = New System.Drawing.Size(55, 30)
        Me.chkType6.TabIndex = 886
        Me.chkType6.Text = "        "
        Me.ToolTip1.SetToolTip(Me.chkType6, "กลุ่มป่วย ระดับ 3")
        Me.chkType6.UseVisualStyleBackColor = True
        '
        'chkType5
        '
        Me.chkType5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkType5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkType5.Image = My.Resources.Resources.ba5
        Me.chkType5.Location = New System.Drawing.Point(565, 334)
        Me.chkType5.Name = "chkType5"
        Me.chkType5.Size = New System.Drawing.Size(55, 30)
        Me.chkType5.TabIndex = 885
        Me.chkType5.Text = "        "
        Me.ToolTip1.SetToolTip(Me.chkType5, "กลุ่มป่วย ระดับ 2")
        Me.chkType5.UseVisualStyleBackColor = True
        '
        'chkType4
        '
        Me.chkType4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkType4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkType4.Image = My.Resources.Resources.ba4
        Me.chkType4.Location = New System.Drawing.Point(495, 334)
        Me.chkType4.Name = "chkType4"
        Me.chkType4.Size = New System.Drawing.Size(55, 30)
        Me.chkType4.TabIndex = 884
        Me.chkType4.Text = "        "
        Me.ToolTip1.SetToolTip(Me.chkType4, "กลุ่มป่วย ระดับ 1")
        Me.chkType4.UseVisualStyleBackColor = True
        '
        'chkType3
        '
        Me.chkType3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkType3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkType3.Image = My.Resources.Resources.ba3
        Me.chkType3.Location = New System.Drawing.Point(424, 334)
        Me.chkType3.Name = "chkType3"
        Me.chkType3.Size = New System.Drawing.Size(55, 30)
        Me.chkType3.TabIndex = 883
        Me.chkType3.Text = "        "
        Me.ToolTip1.SetToolTip(Me.chkType3, "กลุ่มป่วย ระดับ 0")
        Me.chkType3.UseVisualStyleBackColor = True
        '
        'chkType2
        '
        Me.chkType2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkType2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkType2.Image = My.Resources.Resources.bal2
        Me.chkType2.Location = New System.Drawing.Point(355, 332)
        Me.chkType2.Name = "chkType2"
        Me.chkType2.Size = New System.Drawing.Size(55, 33)
        Me.chkType2.TabIndex = 882
        Me.chkType2.Text = "        "
        Me.ToolTip1.SetToolTip(Me.chkType2, "กลุ่มเสี่ยง")
        Me.chkType2.UseVisualStyleBackColor = True
        '
        'chkType1
        '
        Me.chkType1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkType1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkType1.Image = My.Resources.Resources.ball1
        Me.chkType1.Location = New System.Drawing.Point(286, 331)
        Me.chkType1.Name = "chkType1"
        Me.chkType1.Size = New System.Drawing.Size(55, 35)
        Me.chkType1.TabIndex = 881
        Me.chkType1.Text = "        "
        Me.ToolTip1.SetToolTip(Me.chkType1, "กลุ่มปกติ")
        Me.chkType1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.Location = New System.Drawing.Point(344, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(107, 17)
        Me.Label1.TabIndex = 877
        Me.Label1.Text = "ประมวลผลตั้งแต่วันที่"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(452, 55)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(107, 17)
        Me.Label4.TabIndex = 878
        Me.Label4.Text = "ประมวลผลตั้งแต่วันที่"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(611, 55)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(107, 17)
        Me.Label5.TabIndex = 880
        Me.Label5.Text = "ประมวลผลตั้งแต่วันที่"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label6.Location = New System.Drawing.Point(563, 55)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 17)
        Me.Label6.TabIndex = 879
        Me.Label6.Text = "ถึงวันที่"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label7.Location = New System.Drawing.Point(14, 611)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(43, 17)
        Me.Label7.TabIndex = 803
        Me.Label7.Text = "จำนวน"
        '
        'optDM
        '
        Me.optDM.AutoSize = True
        Me.optDM.Location = New System.Drawing.Point(6, 42)
        Me.optDM.Name = "optDM"
        Me.optDM.Size = New System.Drawing.Size(100, 21)
        Me.optDM.TabIndex = 1
        Me.optDM.Text = "เฉพาะเบาหวาน"
        Me.optDM.UseVisualStyleBackColor = True
        '
        'optNCDall
        '
        Me.optNCDall.AutoSize = True
        Me.optNCDall.Checked = True
        Me.optNCDall.Location = New System.Drawing.Point(6, 21)
        Me.optNCDall.Name = "optNCDall"
        Me.optNCDall.Size = New System.Drawing.Size(65, 21)
        Me.optNCDall.TabIndex = 0
        Me.optNCDall.TabStop = True
        Me.optNCDall.Text = "ทั้งหมด "
        Me.optNCDall.UseVisualStyleBackColor = True
        '
        'optHT
        '
        Me.optHT.AutoSize = True
        Me.optHT.Location = New System.Drawing.Point(6, 64)
        Me.optHT.Name = "optHT"
        Me.optHT.Size = New System.Drawing.Size(104, 21)
        Me.optHT.TabIndex = 2
        Me.optHT.Text = "เฉพาะความดันฯ"
        Me.optHT.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.optDMHT)
        Me.GroupBox1.Controls.Add(Me.optHT)
        Me.GroupBox1.Controls.Add(Me.optNCDall)
        Me.GroupBox1.Controls.Add(Me.optDM)
        Me.GroupBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(844, 60)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(149, 112)
        Me.GroupBox1.TabIndex = 889
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ประเภทการคัดกรอง"
        '
        'optDMHT
        '
        Me.optDMHT.AutoSize = True
        Me.optDMHT.Location = New System.Drawing.Point(7, 88)
        Me.optDMHT.Name = "optDMHT"
        Me.optDMHT.Size = New System.Drawing.Size(127, 21)
        Me.optDMHT.TabIndex = 3
        Me.optDMHT.Text = "เบาหวาน+ความดันฯ"
        Me.optDMHT.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.optSex)
        Me.GroupBox2.Controls.Add(Me.optAll)
        Me.GroupBox2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(844, 178)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(150, 67)
        Me.GroupBox2.TabIndex = 890
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "แสดงแยกเพศ"
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.Location = New System.Drawing.Point(621, 611)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(222, 17)
        Me.Label8.TabIndex = 893
        Me.Label8.Text = "ดับเบิ้ลคลิกเพื่อดูรายละเอียดแฟ้ม CHRONIC"
        '
        'cmdGIS
        '
        Me.cmdGIS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGIS.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdGIS.Image = My.Resources.Resources.a_location
        Me.cmdGIS.Location = New System.Drawing.Point(855, 504)
        Me.cmdGIS.Name = "cmdGIS"
        Me.cmdGIS.Size = New System.Drawing.Size(121, 37)
        Me.cmdGIS.TabIndex = 894
        Me.cmdGIS.Text = "GIS"
        Me.cmdGIS.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdGIS.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdAdd.Image = My.Resources.Resources.a_play3
        Me.cmdAdd.Location = New System.Drawing.Point(854, 420)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(121, 35)
        Me.cmdAdd.TabIndex = 888
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'cmdPrintReport2
        '
        Me.cmdPrintReport2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrintReport2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdPrintReport2.Image = My.Resources.Resources.a_print
        Me.cmdPrintReport2.Location = New System.Drawing.Point(855, 461)
        Me.cmdPrintReport2.Name = "cmdPrintReport2"
        Me.cmdPrintReport2.Size = New System.Drawing.Size(121, 37)
        Me.cmdPrintReport2.TabIndex = 875
        Me.cmdPrintReport2.Text = "พิมพ์รายชื่อ"
        Me.cmdPrintReport2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPrintReport2.UseVisualStyleBackColor = True
        '
        'cmdPrintReport1
        '
        Me.cmdPrintReport1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrintReport1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdPrintReport1.Image = My.Resources.Resources.a_print
        Me.cmdPrintReport1.Location = New System.Drawing.Point(854, 251)
        Me.cmdPrintReport1.Name = "cmdPrintReport1"
        Me.cmdPrintReport1.Size = New System.Drawing.Size(121, 37)
        Me.cmdPrintReport1.TabIndex = 874
        Me.cmdPrintReport1.Text = "พิมพ์รายงาน"
        Me.cmdPrintReport1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPrintReport1.UseVisualStyleBackColor = True
        '
        'cmdConfig
        '
        Me.cmdConfig.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdConfig.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdConfig.Image = My.Resources.Resources.a_config3
        Me.cmdConfig.Location = New System.Drawing.Point(854, 294)
        Me.cmdConfig.Name = "cmdConfig"
        Me.cmdConfig.Size = New System.Drawing.Size(121, 37)
        Me.cmdConfig.TabIndex = 858
        Me.cmdConfig.Text = "กำหนดค่า"
        Me.cmdConfig.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdConfig.UseVisualStyleBackColor = True
        '
        'cmdProcess
        '
        Me.cmdProcess.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdProcess.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdProcess.Image = My.Resources.Resources.a_process
        Me.cmdProcess.Location = New System.Drawing.Point(854, 12)
        Me.cmdProcess.Name = "cmdProcess"
        Me.cmdProcess.Size = New System.Drawing.Size(121, 41)
        Me.cmdProcess.TabIndex = 857
        Me.cmdProcess.Text = "ประมวลผล"
        Me.cmdProcess.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdProcess.UseVisualStyleBackColor = True
        '
        'chkVill
        '
        Me.chkVill.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkVill.AutoSize = True
        Me.chkVill.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkVill.Location = New System.Drawing.Point(856, 368)
        Me.chkVill.Name = "chkVill"
        Me.chkVill.Size = New System.Drawing.Size(74, 21)
        Me.chkVill.TabIndex = 891
        Me.chkVill.Text = "เลือกหมู่ที่"
        Me.chkVill.UseVisualStyleBackColor = True
        '
        'cboVillage
        '
        Me.cboVillage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboVillage.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboVillage.FormattingEnabled = True
        Me.cboVillage.Location = New System.Drawing.Point(855, 392)
        Me.cboVillage.Name = "cboVillage"
        Me.cboVillage.Size = New System.Drawing.Size(121, 25)
        Me.cboVillage.TabIndex = 892
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(15, 25)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(85, 21)
        Me.CheckBox1.TabIndex = 895
        Me.CheckBox1.Text = "เฉพาะ อสม."
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'frmPingPong
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 632)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.cmdGIS)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cboVillage)
        Me.Controls.Add(Me.chkVill)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.chkType7)
        Me.Controls.Add(Me.chkType6)
        Me.Controls.Add(Me.chkType5)
        Me.Controls.Add(Me.chkType4)
        Me.Controls.Add(Me.chkType3)
        Me.Controls.Add(Me.chkType2)
        Me.Controls.Add(Me.chkType1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.optTYPEALL)
        Me.Controls.Add(Me.cmdPrintReport2)
        Me.Controls.Add(Me.cmdPrintReport1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.cmdConfig)
        Me.Controls.Add(Me.cmdProcess)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ListView2)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPingPong"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "รายงานผลการคัดกรองและจำแนกกลุ่มผู้ป่วยโรคเบาหวาและความดัน (ปิงปอง 7 สี)"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
